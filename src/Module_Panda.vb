Option Strict Off
Option Explicit On
Imports ADODB
Module Module_Panda

    ''' <summary>
    ''' Maps a rice mode and a detail number to a Japanese grain-category label. Modes 0, 1 and 2
    ''' each use their own numbering, so the same number gives different labels in different modes.
    ''' </summary>
    Public Function GetDatailName(ByVal nRiceMode As Short, ByVal nDetailNo As Short) As String

        ' This preset means a mode outside 0 to 2, which matches no branch, still returns an empty
        ' string rather than Nothing.
        GetDatailName = ""

        If nRiceMode = 0 Then
            Select Case nDetailNo
                ' In mode 0 the numbers 0 to 3 all give the same label, so several detail numbers
                ' can share one name. Number 24 is not listed and falls to Case Else.
                Case 0, 1, 2, 3
                    GetDatailName = "整粒"
                Case 10
                    GetDatailName = "胴割粒"
                Case 4
                    GetDatailName = "乳白粒"
                Case 5
                    GetDatailName = "基部未熟粒"
                Case 6
                    GetDatailName = "腹白未熟粒"
                ' Both 7 and 25 give the same label, so the numbering is not contiguous per label.
                Case 7, 25
                    GetDatailName = "青未熟粒"
                Case 8
                    GetDatailName = "その他未熟粒"
                Case 9
                    GetDatailName = "砕粒"
                Case 11
                    GetDatailName = "発芽粒"
                Case 12
                    GetDatailName = "芽くされ粒"
                Case 13
                    GetDatailName = "茶　米"
                Case 14
                    GetDatailName = "斑点粒"
                Case 15
                    GetDatailName = "虫害粒"
                Case 16
                    GetDatailName = "病害粒"
                Case 17
                    GetDatailName = "奇形粒"
                Case 18
                    GetDatailName = "その他被害粒"
                Case 19
                    GetDatailName = "青死米"
                Case 20
                    GetDatailName = "白死米"
                Case 21
                    GetDatailName = "全面着色粒"
                Case 22
                    GetDatailName = "部分着色粒"
                Case 23
                    GetDatailName = "赤　米"
                Case Else
                    GetDatailName = ""
            End Select
        ElseIf nRiceMode = 1 Then
            ' Mode 1 has a shorter table covering 0 to 13. For example, 11 gives the label that
            ' mode 0 gives for 9.
            Select Case nDetailNo
                Case 0, 1
                    GetDatailName = "完全粒"
                Case 2
                    GetDatailName = "胴割粒"
                Case 11
                    GetDatailName = "砕粒"
                Case 3
                    GetDatailName = "全粉状質粒"
                Case 4
                    GetDatailName = "半粉状質粒"
                Case 5
                    GetDatailName = "背腹白粒"
                Case 6
                    GetDatailName = "損傷粒"
                Case 7
                    GetDatailName = "その他被害粒"
                Case 8
                    GetDatailName = "カメムシ"
                Case 9
                    GetDatailName = "イネシン"
                Case 10
                    GetDatailName = "全面着色粒"
                Case 12
                    GetDatailName = "異種"
                Case 13
                    GetDatailName = "異物"
                Case Else
                    GetDatailName = ""
            End Select
        ElseIf nRiceMode = 2 Then
            ' Mode 2 splits whole grains into two labels: 0 and 5 share one, and 1 to 4 share the
            ' other.
            Select Case nDetailNo
                Case 0, 5
                    GetDatailName = "心白整粒"
                Case 1, 2, 3, 4
                    GetDatailName = "無心白整粒"

                Case 8
                    GetDatailName = "青未熟粒"
                ' 6, 7 and 9 share a label while 8 has its own, so the case order does not follow
                ' the numbers.
                Case 6, 7, 9
                    GetDatailName = "心白その他未熟"

                Case 10
                    GetDatailName = "無心白その他未熟"

                Case 11
                    GetDatailName = "砕粒"
                Case 12
                    GetDatailName = "胴割粒"
                Case 13
                    GetDatailName = "発芽粒"
                Case 14
                    GetDatailName = "芽くされ粒"
                Case 15
                    GetDatailName = "茶　米"
                Case 16
                    GetDatailName = "斑点粒"
                Case 17
                    GetDatailName = "虫害粒"
                Case 18
                    GetDatailName = "病害粒"
                Case 19
                    GetDatailName = "奇形粒"
                Case 20
                    GetDatailName = "その他被害粒"
                Case 21
                    GetDatailName = "青死米"
                Case 22
                    GetDatailName = "白死米"
                Case 23
                    GetDatailName = "全面着色粒"
                Case 24
                    GetDatailName = "部分着色粒"
                Case 25
                    GetDatailName = "赤　米"
                Case Else
                    GetDatailName = ""
            End Select
        End If


    End Function

    ''' <summary>
    ''' Builds the per-sample folder path as filePath5 followed by both numbers, each zero-padded to
    ''' eight digits and joined by an underscore. For example, soft 12 and sample 345 give filePath5
    ''' &amp; "00000012_00000345". No separator is added after filePath5.
    ''' </summary>
    Public Function GetDatailPath(ByVal nSoftNo As Integer, ByVal nSampleNo As Integer) As String

        Dim sPath As String

        sPath = filePath5 & Format(nSoftNo, "00000000")
        sPath = sPath & "_" & Format(nSampleNo, "00000000")

        GetDatailPath = sPath

    End Function

    'サンプル№とモードから画像パスを返す
    Public Function GetGazouPath(ByVal nSoftNo As Integer, ByVal nSampleNo As Integer, _
                                    ByVal nRiceMode As Short, ByVal nSyurui As Short) As String

        Dim sPath As String
        sPath = GetDatailPath(nSoftNo, nSampleNo)

        ' Mode 0 selects the B_ prefix and mode 1 selects W_. Every other mode, including values
        ' out of range, falls to J_.
        If nRiceMode = 0 Then
            sPath = sPath & "\B_"
        ElseIf nRiceMode = 1 Then
            sPath = sPath & "\W_"
        Else
            sPath = sPath & "\J_"
        End If

        ' The file name is the prefix, then nSyurui in decimal, then .jpg. For example, mode 1
        ' with nSyurui 3 gives "...\W_3.jpg".
        GetGazouPath = sPath & CStr(nSyurui) & ".jpg"

    End Function

    'サンプルとテーブル名から画像パスを返す
    Public Function GetGazouPathTypeName(ByVal nSoftNo As Integer, ByVal nSampleNo As Integer, _
                                            ByVal sTypeName As String, ByVal nSyurui As Short) As String

        Dim sPath As String

        sPath = GetDatailPath(nSoftNo, nSampleNo)

        ' Uses the same layout as GetGazouPath but chooses the prefix from the table name. The
        ' match is exact, so "tdb" matches no case.
        Select Case sTypeName
            Case "TDB"
                sPath = sPath & "\B_"
            Case "TDW"
                sPath = sPath & "\W_"
            Case "TDJ"
                sPath = sPath & "\J_"
            Case Else
                ' An unrecognised table name returns Nothing instead of a path, so callers must
                ' check the result before using it.
                GetGazouPathTypeName = Nothing
                Exit Function
        End Select

        sPath = sPath & CStr(nSyurui) & ".jpg"

        GetGazouPathTypeName = sPath

    End Function

    Public Function mm(ByVal nNum As Double) As String

        ' CStr formats the number with the current culture and no fixed decimal count, so 2.5 may
        ' become "2.5mm" or "2,5mm".
        mm = CStr(nNum) & "mm"

    End Function

    Public Function Proc_Round(ByVal dNum As Decimal, ByVal nKeta As Short) As Decimal

        ' Decimal.Round uses banker's rounding here. For example, 2.345 rounded to 2 places gives
        ' 2.34, not 2.35.
        Proc_Round = Decimal.Round(dNum, nKeta)

    End Function

    ''' <summary>
    ''' Probes the database by selecting the Sort column of TDB_Main. True means the query ran;
    ''' False means it raised an error.
    ''' </summary>
    Public Function db_ver_proc() As Boolean
        Dim rs As ADODB.Recordset
        db_ver_proc = False
        On Error GoTo db_err
        rs = mCn4.Execute("select Sort from TDB_Main")
        rs.Close()
        On Error GoTo 0
        db_ver_proc = True
        Exit Function
db_err:
        ' This specific error number returns False with no message. Any other error shows its
        ' number and description, then also returns False.
        If Err.Number = &H80040E10 Then
            Exit Function
        End If
        MsgBox(CStr(Err.Number) & Err.Description)
    End Function

    Public Function get_Int(ByVal buf As String) As Integer
        ' Reads the first two characters as a big-endian 16-bit value: the first character code
        ' times 256, plus the second. For example, codes 1 and 2 give 258. The input must have at
        ' least two characters.
        get_Int = AscW(Mid(buf, 1, 1)) * 256L + AscW(Mid(buf, 2, 1))
    End Function
    Public Function get_Dbl(ByVal buf As String) As Double
        ' Uses the same two-character big-endian computation as get_Int, returned as a Double.
        get_Dbl = AscW(Mid(buf, 1, 1)) * 256L + AscW(Mid(buf, 2, 1))
    End Function
    Public Function get_Long(ByVal buf As String) As Decimal
        ' Combines four character codes big-endian as c1×16777216 + c2×65536 + c3×256 + c4, in
        ' Decimal so the sum cannot overflow. For example, codes 0, 1, 0, 2 give 65538.
        get_Long = CDec(AscW(Mid(buf, 1, 1))) * CDec(16777216) _
                    + CDec(AscW(Mid(buf, 2, 1))) * CDec(65536) _
                    + CDec(AscW(Mid(buf, 3, 1))) * CDec(256) _
                    + CDec(AscW(Mid(buf, 4, 1)))

    End Function

    Public Sub LogFile(ByVal strMessage() As Byte, ByVal nReadBytes As Integer)
        Dim Filenbr As Short
        Dim i, size As Integer

        ' Opens log.dat in the working directory in binary mode and takes its current length from
        ' LOF. Each byte is written at 1-based position size+i+1, so new bytes are appended after
        ' existing content. nReadBytes must not exceed the array length.
        Filenbr = FreeFile()
        FileOpen(Filenbr, "log.dat", OpenMode.Binary)
        size = LOF(Filenbr)
        For i = 0 To nReadBytes - 1
            FilePut(Filenbr, strMessage(i), size + i + 1)
        Next i
        FileClose(Filenbr)

    End Sub

    Function Proc_Input_Number(ByVal KeyAscii As Short)
        ' Passes digits, minus, period, Ctrl+V (22) and backspace (8) through unchanged, and turns
        ' every other key into 0. The "0" To "9" range compares single characters, so it admits
        ' only digits.
        Select Case Chr(KeyAscii)
            Case "0" To "9", "-", "."
                Proc_Input_Number = KeyAscii
            Case Chr(22)
                Proc_Input_Number = KeyAscii
            Case Chr(8)
                Proc_Input_Number = KeyAscii
            Case Else
                Proc_Input_Number = 0
        End Select
    End Function

    ''' <summary>
    ''' Char version of the key filter: allows digits, Ctrl+V, backspace and Enter (13), and returns
    ''' ChrW(0) for anything else.
    ''' </summary>
    Function Proc_Input_Number_Only(ByVal KeyAscii As Char) As Char
        Dim nKey As Integer
        nKey = Val(KeyAscii)
        If IsNumeric(KeyAscii) Then
            nKey = Val(KeyAscii)
            ' If this test fails, the return value is never assigned and defaults to ChrW(0), the
            ' same result as the reject branch.
            If nKey >= 0 And nKey <= 9 Then
                Proc_Input_Number_Only = KeyAscii
            End If
        ElseIf KeyAscii = Chr(22) Then
            Proc_Input_Number_Only = KeyAscii
        ElseIf KeyAscii = Chr(8) Then
            Proc_Input_Number_Only = KeyAscii
        ElseIf KeyAscii = Chr(13) Then
            Proc_Input_Number_Only = KeyAscii
        Else
            Proc_Input_Number_Only = ChrW(0)
        End If
    End Function
End Module
