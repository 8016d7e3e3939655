' Requests the stored measurement log and collects it as fixed-size blocks. A block whose first
' character has code 0 is 300 characters long and is dropped; any other block is 750 characters
' long and is added to the returned Collection.
Option Explicit On
Imports System
Imports System.Management
Public Class Class_Ikkatu

	Dim strBuffer As String

	Public Function Ikkatu_Start(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean) As Collection

		Dim geCollection As New Collection
		Dim strSend As String
		Dim geCollection_Temp As New Collection
		Dim strRead As String
		Dim nCount As Long

		'一括送信要求
		strSend = "?MEASURELOG /U" & Chr(&H1A)
		' A failed write returns Nothing rather than an empty Collection.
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

			If Len(strBuffer) >= 1 Then

				' A block is taken only once it has fully arrived; otherwise the loop reads more.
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
				' Dropped and kept blocks both count, so reading stops after 1000 blocks in all;
				' with 10 dropped blocks the result holds 990 entries. The loop also ends early if
				' bSyoriFlag is cleared while events run.
				If nCount >= 1000 Then
					bSyoriFlag = False
				End If

			End If
		Loop

		Ikkatu_Start = geCollection
	End Function


End Class
