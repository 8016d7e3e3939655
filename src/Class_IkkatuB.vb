' Requests the measurement log with "/Z". The reply starts with a 2-character block count, after
' which 300-character blocks led by code 0 are dropped and 750-character blocks are collected
' until that many blocks have been handled.
Option Explicit On
Imports System
Imports System.Management

Public Class Class_IkkatuB

	Dim strBuffer As String

	Public Function Ikkatu_Start(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean) As Collection

		Dim nData As Long
		Dim geCollection As New Collection
		Dim strSend As String
		Dim geCollection_Temp As New Collection
		Dim strRead As String
		Dim nCount As Long

		'一括送信要求
		strSend = "?MEASURELOG /U /Z" & Chr(&H1A)
		If objCommunication.Communication_Write(strSend) = False Then

			Ikkatu_Start = Nothing
			Exit Function
		End If

		'一括データの取得



		nCount = 0

		strBuffer = ""

		bSyoriFlag = True

		Do While bSyoriFlag = True

			DoEvents()
			strRead = objCommunication.Communication_ReadB()


			strBuffer = strBuffer & strRead

			' The count is read as soon as two characters exist, and those two are removed from
			' the buffer; a count of 0 clears bSyoriFlag, so the block loop is skipped and an
			' empty Collection is returned.
			If Len(strBuffer) >= 2 Then
				nData = get_Int(MidB(strBuffer, 1, 2))
				strBuffer = MidB(strBuffer, 3, Len(strBuffer) - 2)
				If nData = 0 Then
					bSyoriFlag = False
				End If
				Exit Do
			End If
		Loop

		Do While bSyoriFlag = True

			DoEvents()
			strRead = objCommunication.Communication_ReadB()


			strBuffer = strBuffer & strRead

			If Len(strBuffer) >= 1 Then

				If AscW(MidB(strBuffer, 1, 1)) = 0 Then
					If Len(strBuffer) >= 300 Then
						strBuffer = MidB(strBuffer, 301, Len(strBuffer) - 300)
						nCount = nCount + 1
					End If
				Else
					If Len(strBuffer) >= 750 Then
						geCollection.Add(LeftB(strBuffer, 750))
						strBuffer = MidB(strBuffer, 751, Len(strBuffer) - 750)
						nCount = nCount + 1
					End If
				End If
				' Dropped and kept blocks both count toward nData; for example, nData 3 with one
				' zero-led block yields two entries.
				If nCount >= nData Then
					bSyoriFlag = False
				End If

			End If
		Loop

		Ikkatu_Start = geCollection
	End Function


End Class
