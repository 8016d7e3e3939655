' Requests a selected set of images from a device through the communication object, waits until a
' length-prefixed reply has fully arrived, and unpacks it into the public per-image fields.
' Get_Gazou builds and sends the request, then appends every read to the class-level strBuffer
' until the length given by its first four characters is reached; only then does it call
' Analyze_Gazou, which walks that same buffer. If m_bCancel becomes True first, the loop ends
' without parsing and the fields keep their earlier values.
Option Explicit On
Imports System.Management
Imports System

Public Class Class_Gazou


	''' <summary>
	''' Image 1 slot, filled by Analyze_Gazou: flag 1 means the record carried Line, Dot and
	''' Line*Dot*3 data characters; any other flag sets Line and Dot to 0 and Data to empty.
	''' </summary>
	Public m_nGazou1_Flag As Long
	Public m_nGazou1_Line As Long
	Public m_nGazou1_Dot As Long
	Public m_bufGazou1_Data As String

	''' <summary>
	''' Images 2 to 4 follow the image 1 pattern, but their data length is Line*Dot without the
	''' factor of 3.
	''' </summary>
	Public m_nGazou2_Flag As Long
	Public m_nGazou2_Line As Long
	Public m_nGazou2_Dot As Long
	Public m_bufGazou2_Data As String

	Public m_nGazou3_Flag As Long
	Public m_nGazou3_Line As Long
	Public m_nGazou3_Dot As Long
	Public m_bufGazou3_Data As String

	Public m_nGazou4_Flag As Long
	Public m_nGazou4_Line As Long
	Public m_nGazou4_Dot As Long
	Public m_bufGazou4_Data As String

	'ダミー画像（デコード時に黒を出力する為の黒画像）
	Public m_nGazou_Dummy_Flag As Long
	Public m_nGazou_Dummy_Line As Long
	Public m_nGazou_Dummy_Dot As Long

	Public m_nGazou_Syubetu As String


	''' <summary>
	''' Reply accumulator shared by Get_Gazou and Analyze_Gazou; cleared at the start of each
	''' request.
	''' </summary>
	Dim strBuffer As String

	Public Function Get_Gazou(ByRef objCommunication As Object, ByVal nNumber As Integer, ByVal bGazou1 As Boolean, ByVal bGazou2 As Boolean, ByVal bGazou3 As Boolean, ByVal bGazou4 As Boolean) As Boolean

		Dim nLength As Long

		Dim nGazouBin, nAnalyze As Integer

		Dim strSend As String
		Dim strRead As String

		Dim nTimer1 As Object

		Get_Gazou = True
		strBuffer = ""

		' Selection mask: images 1 to 4 add 1, 2, 4 and 16, so requesting images 1 and 3 gives 5
		' and the command carries "/C5".
		nGazouBin = 0
		If bGazou1 = True Then nGazouBin += 1
		If bGazou2 = True Then nGazouBin += 2
		If bGazou3 = True Then nGazouBin += 4
		If bGazou4 = True Then nGazouBin += 16
		strSend = "*GAZOUSEL /A" & CStr(nNumber) & " /C" & CStr(nGazouBin) & " " & Chr(&H1A)

		If objCommunication.Communication_Write(strSend) = False Then
			Get_Gazou = False
			Exit Function
		End If

		nTimer1 = Now()


		' Runs until a complete reply has been parsed or m_bCancel is set; DoEvents lets other
		' events run between reads.
		m_bUSBFlag = True
		With System.Text.Encoding.Default
			Do While m_bUSBFlag = True And m_bCancel = False
				strRead = objCommunication.Communication_ReadB()

				strBuffer = strBuffer & strRead
				If Len(strBuffer) >= 4 Then
					' The value from the first four characters is compared with the whole buffer
					' length, header included.
					nLength = get_Long(MidB(strBuffer, 1, 4))

					If Len(strBuffer) >= nLength Then
						Call Analyze_Gazou()
						m_bUSBFlag = False
					End If
				Else
					' The request is resent every five seconds only while fewer than four
					' characters have arrived; once the length header is in, the loop waits
					' without resending. A failed resend makes the function return False.
					If DateDiff("s", nTimer1, Now()) > 5 Then
						nTimer1 = Now()
						If objCommunication.Communication_Write(strSend) = False Then
							Get_Gazou = False
							Exit Do
						End If

					End If

				End If
				DoEvents()
			Loop
		End With

	End Function

	''' <summary>
	''' Expects strBuffer as a 4-character length, a type character at position 5, then records for
	''' images 1, 2, 3, the dummy and 4 in that order, each starting with a flag. Flag 1 is followed
	''' by a 2-character line count, a 1-character dot count and, except for the dummy, the pixel
	''' data; any other flag takes one character.
	''' </summary>
	Private Sub Analyze_Gazou()

		Dim nPos As Long
		Dim nResult As Integer

		With System.Text.Encoding.Default
			'--------------------------------------------
			' 画像データ解析
			m_nGazou_Syubetu = AscW(MidB(strBuffer, 5, 1))

			nPos = 6

			'画像1情報-----------------------------------
			m_nGazou1_Flag = AscW(MidB(strBuffer, nPos, 1))
			If m_nGazou1_Flag = 1 Then
				m_nGazou1_Line = get_Int(MidB(strBuffer, nPos + 1, 2))
				m_nGazou1_Dot = AscW(MidB(strBuffer, nPos + 3, 1))
				nResult = m_nGazou1_Line * m_nGazou1_Dot * 3
				m_bufGazou1_Data = MidB(strBuffer, nPos + 4, nResult)
				nResult = nResult + 4
			Else
				m_nGazou1_Line = 0
				m_nGazou1_Dot = 0
				nResult = 1
				m_bufGazou1_Data = ""
			End If

			nPos = nPos + nResult

			'画像2情報-----------------------------------
			m_nGazou2_Flag = AscW(MidB(strBuffer, nPos, 1))
			If m_nGazou2_Flag = 1 Then
				m_nGazou2_Line = get_Int(MidB(strBuffer, nPos + 1, 2))
				m_nGazou2_Dot = AscW(MidB(strBuffer, nPos + 3, 1))
				nResult = m_nGazou2_Line * m_nGazou2_Dot
				m_bufGazou2_Data = MidB(strBuffer, nPos + 4, nResult)
				nResult = nResult + 4
			Else
				m_nGazou2_Line = 0
				m_nGazou2_Dot = 0
				nResult = 1
				m_bufGazou2_Data = ""
			End If

			nPos = nPos + nResult

			'画像3情報-----------------------------------
			m_nGazou3_Flag = AscW(MidB(strBuffer, nPos, 1))
			If m_nGazou3_Flag = 1 Then
				m_nGazou3_Line = get_Int(MidB(strBuffer, nPos + 1, 2))
				m_nGazou3_Dot = AscW(MidB(strBuffer, nPos + 3, 1))
				nResult = m_nGazou3_Line * m_nGazou3_Dot
				m_bufGazou3_Data = MidB(strBuffer, nPos + 4, nResult)
				nResult = nResult + 4
			Else
				m_nGazou3_Line = 0
				m_nGazou3_Dot = 0
				nResult = 1
				m_bufGazou3_Data = ""
			End If

			nPos = nPos + nResult

			'ダミー画像情報-----------------------------------
			m_nGazou_Dummy_Flag = AscW(MidB(strBuffer, nPos, 1))
			If m_nGazou_Dummy_Flag = 1 Then
				m_nGazou_Dummy_Line = get_Int(MidB(strBuffer, nPos + 1, 2))
				m_nGazou_Dummy_Dot = AscW(MidB(strBuffer, nPos + 3, 1))
				' Only the four header characters are skipped because this record carries no data.
				nResult = 4
			Else
				m_nGazou_Dummy_Line = 0
				m_nGazou_Dummy_Dot = 0
				nResult = 1
			End If

			nPos = nPos + nResult


			'画像4情報-----------------------------------
			m_nGazou4_Flag = AscW(MidB(strBuffer, nPos, 1))
			If m_nGazou4_Flag = 1 Then
				m_nGazou4_Line = get_Int(MidB(strBuffer, nPos + 1, 2))
				m_nGazou4_Dot = AscW(MidB(strBuffer, nPos + 3, 1))
				nResult = m_nGazou4_Line * m_nGazou4_Dot
				m_bufGazou4_Data = MidB(strBuffer, nPos + 4, nResult)
				nResult = nResult + 4
			Else
				m_nGazou4_Line = 0
				m_nGazou4_Dot = 0
				nResult = 1
				m_bufGazou4_Data = ""
			End If

		End With


	End Sub


End Class
