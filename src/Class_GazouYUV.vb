' Reads up to four image records from the caller's buffer in the same incremental way as the RGB
' reader, except that image 1 arrives as three size-prefixed blocks kept in separate Y, U and V
' buffers. Get_Gazou_Sub waits until enough characters are buffered before each field, Get_Gazou
' slices the fields out, and the consumed part is finally removed so strBuffer keeps only unread
' data. bSyoriFlag is set True on entry and the waits stop when it turns False.
Option Explicit On
Imports System.Management
Imports System

Public Class Class_GazouYUV

	Public m_nGazou1_Flag As Long
	Public m_nGazou1_Line As Long
	Public m_nGazou1_Dot As Long
	Public m_bufGazou1Y_Data As String
	Public m_bufGazou1U_Data As String
	Public m_bufGazou1V_Data As String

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


	Public m_nGazou_Syubetu As String

	''' <summary>
	''' Record layout is a flag, then for present records a 2-character line count, a 1-character
	''' dot count and size-prefixed blocks. Always returns True.
	''' </summary>
	Public Function Get_Gazou(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean, ByRef strBuffer As String) As Boolean

		Dim nLength As Long

		Dim nCount As Long

		Get_Gazou = True

		nCount = 1

		bSyoriFlag = True

		'--------------------------------------
		'GazouFlag1
		Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 1)
		m_nGazou1_Flag = Get_Char(strBuffer, nCount)
		nCount = nCount + 1

		' Any flag greater than 0 marks a present record, so values other than 1 and 128 are
		' parsed too; a flag of 0 skips the record and leaves its fields as they were from the
		' previous call.
		If m_nGazou1_Flag > 0 Then
			'-------------------------------------
			'Gazou1Line,Dot,Size,Data
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 5)

			'Gazou1Line
			m_nGazou1_Line = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'Gazou1Dot
			m_nGazou1_Dot = Get_Char(strBuffer, nCount)
			nCount = nCount + 1

			'Gazou1Size
			nLength = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			' The Y block length comes from the size field just read, not from Line*Dot, and the
			' wait target adds the nCount - 1 characters already consumed.
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + nLength)

			'Gazou1Data(Y)
			m_bufGazou1Y_Data = MidB(strBuffer, nCount, nLength)
			nCount = nCount + nLength


			'-------------------------------------
			'Gazou1Size,Data
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 2)

			'Gazou1Size
			nLength = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			' U and V each repeat the pattern of a 2-character size followed by that many data
			' characters.
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + nLength)

			'Gazou1Data(U)
			m_bufGazou1U_Data = MidB(strBuffer, nCount, nLength)
			nCount = nCount + nLength

			'-------------------------------------
			'Gazou1Size,Data
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 2)

			'Gazou1Size
			nLength = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + nLength)

			'Gazou1Data(V)
			m_bufGazou1V_Data = MidB(strBuffer, nCount, nLength)
			nCount = nCount + nLength


		End If

		'-------------------------------------------------------------------------------------------------------------
		'Gazou2Flag
		Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 1)
		m_nGazou2_Flag = Get_Char(strBuffer, nCount)
		nCount = nCount + 1

		' Images 2 to 4 each carry one size-prefixed block.
		If m_nGazou2_Flag > 0 Then
			'-------------------------------------
			'Gazou2Line,Dot,Size,
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 5)

			'Gazou2Line
			m_nGazou2_Line = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'Gazou2Dot
			m_nGazou2_Dot = Get_Char(strBuffer, nCount)
			nCount = nCount + 1

			'Gazou2Size
			nLength = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'-------------------------------------
			'Gazou2Data
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + nLength)

			'Gazou2Data
			m_bufGazou2_Data = MidB(strBuffer, nCount, nLength)
			nCount = nCount + nLength
		End If

		'-------------------------------------------------------------------------------------------------------------
		'Gazou3Flag
		Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 1)
		m_nGazou3_Flag = Get_Char(strBuffer, nCount)
		nCount = nCount + 1

		If m_nGazou3_Flag > 0 Then
			'-------------------------------------
			'Gazou3Line,Dot,Size,
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 5)

			'Gazou3Line
			m_nGazou3_Line = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'Gazou3Dot
			m_nGazou3_Dot = Get_Char(strBuffer, nCount)
			nCount = nCount + 1

			'Gazou3Size
			nLength = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'-------------------------------------
			'Gazou3Data
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + nLength)

			'Gazou3Data
			m_bufGazou3_Data = MidB(strBuffer, nCount, nLength)
			nCount = nCount + nLength
		End If

		'-------------------------------------------------------------------------------------------------------------
		'Gazou4Flag
		Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 1)
		m_nGazou4_Flag = Get_Char(strBuffer, nCount)
		nCount = nCount + 1

		If m_nGazou4_Flag > 0 Then
			'-------------------------------------
			'Gazou4Line,Dot,Size,
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + 5)


			'Gazou4Line
			m_nGazou4_Line = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'Gazou4Dot
			m_nGazou4_Dot = Get_Char(strBuffer, nCount)
			nCount = nCount + 1

			'Gazou4Size
			nLength = get_Int(MidB(strBuffer, nCount, 2))
			nCount = nCount + 2

			'-------------------------------------
			'Gazou4Data
			Call Get_Gazou_Sub(objCommunication, bSyoriFlag, strBuffer, (nCount - 1) + nLength)

			'Gazou4Data
			m_bufGazou4_Data = MidB(strBuffer, nCount, nLength)
			nCount = nCount + nLength
		End If


		' Keeps only characters after the last parsed record; nCount 51 means 50 were consumed,
		' and the next call starts parsing at position 1 again.
		strBuffer = Mid(strBuffer, nCount)


	End Function

	''' <summary>
	''' Wait target counts from the start of strBuffer; returns immediately when already satisfied,
	''' otherwise reads and appends until the length is reached or bSyoriFlag is False, running
	''' pending events between reads.
	''' </summary>
	Private Sub Get_Gazou_Sub(ByRef objCommunication As Object, ByRef bSyoriFlag As Boolean, ByRef strBuffer As String, ByVal nLength As Long)

		Dim strRead As String

		If Len(strBuffer) >= nLength Then
			Exit Sub
		End If

		Do While bSyoriFlag = True

			strRead = objCommunication.Communication_ReadB()

			strBuffer = strBuffer & strRead
			If Len(strBuffer) >= nLength Then
				Exit Sub
			End If

			DoEvents()
		Loop


	End Sub

End Class
