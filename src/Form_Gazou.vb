' Shows the tiled images of one sample and lets the user filter them by classification, switch
' between up to five image files, zoom and scroll. fnc_GazouChk prepares the state. It reads the
' sample's detail database into per-image class arrays, enables the image-file radio buttons whose
' JPEG exists, and fills the class list. Gazou_Load then cuts the checked JPEG into a flat array
' of tiles in Img2. The class list, image buttons, zoom buttons and scroll bar each update the
' shared fields nSelectGazou, nStartNo, nZoom or Img2, then call Gazou_View or Form_Resize. The
' connection opened by fnc_GazouChk stays open until the form closes.
Imports ADODB
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Win.Buttons
Partial Public Class Form_Gazou
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "

    Friend WithEvents Option_Zoom_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Option_Zoom_2 As System.Windows.Forms.RadioButton
    Friend WithEvents Option_Zoom_1 As System.Windows.Forms.RadioButton
    Friend WithEvents ListHanbetu As System.Windows.Forms.ListBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pdc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Option_Gazou_4 As System.Windows.Forms.RadioButton
    Private WithEvents SSRibbon_Right_1 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon1 As GrapeCity.Win.Buttons.GcShapeButton
    Private WithEvents SSRibbon_Right_0 As GrapeCity.Win.Buttons.GcShapeButton

#End Region

    ''' <summary>
    ''' Selects the file set: 0 uses BDetail.mdb, BGazou and B_ images, 1 the W set, and 2 the J
    ''' set. Any other value makes fnc_GazouChk return False and makes Gazou_Load do nothing.
    ''' </summary>
    Public nRiceMode As Integer
    Public nSoftNo As Long
    Public nSampleNo As Long
    ''' <summary>
    ''' Image count supplied by the caller. fnc_GazouChk clamps it to nMaxCount and sets it to 0 on
    ''' the two database errors it handles.
    ''' </summary>
    Public nGazouMax As Integer
    ''' <summary>
    ''' Number of entries currently packed into nSelectGazou after class filtering.
    ''' ListHanbetu_Click1 derives the scroll range from it.
    ''' </summary>
    Private nViewGazouMax As Integer
    ''' <summary>
    ''' Connection to the detail database, opened in fnc_GazouChk and closed either in its error
    ''' handler or when the form closes.
    ''' </summary>
    Private cn As ADODB.Connection

    ''' <summary>
    ''' 1-based position in nSelectGazou of the first image shown. VScroll1_Scroll recomputes it
    ''' from the scroll row.
    ''' </summary>
    Private nStartNo As Integer
    ''' <summary>
    ''' Zoom percentage: 75, 100, 150 or 200. fnc_GazouChk resets it to 100.
    ''' </summary>
    Private nZoom As Long

    ''' <summary>
    ''' Maps a ListHanbetu item position to the class index it stands for, because only classes with
    ''' a nonzero count are listed.
    ''' </summary>
    Private ListItemData As Integer()

    ''' <summary>
    ''' Holds the tiles cut by Gazou_Load, in top-to-bottom order of the source image: 50 entries
    ''' for an image up to 5940 rows tall, 100 otherwise.
    ''' </summary>
    Public Img2 As System.Drawing.Image()
    Private nColumn As Long

    ''' <summary>
    ''' Set True as soon as fnc_GazouChk finds at least one of the five image files.
    ''' </summary>
    Public bGazou As Boolean

    Private c1 As String
    Private c2 As String
    Private c3 As String
    Private c4 As String


    ''' <summary>
    ''' Gazou_Load picks its file from whichever Option_Gazou button is already checked, so the
    ''' buttons set by fnc_GazouChk decide which image appears when the form opens.
    ''' </summary>
    Private Sub Form_Gazou_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Gazou_Load()
        Gazou_View()
        Form_Resize()
    End Sub

    Public Function fnc_GazouChk() As Boolean
        ' Any runtime error jumps to dberror, which closes cn and restores the cursor.
        On Error GoTo dberror
        bGazou = False

        Dim i As Integer

        Dim strSQL As String = ""

        strSQL = "SELECT "
        strSQL = strSQL & "    初期値.単票ヘッダー "
        strSQL = strSQL & "    , 初期値.単票フッター "
        strSQL = strSQL & "    , 初期値.帳票ヘッダー "
        strSQL = strSQL & "    , 初期値.帳票フッター "
        strSQL = strSQL & "    , 初期値.自由項目名称１ "
        strSQL = strSQL & "    , 初期値.自由項目名称２ "
        strSQL = strSQL & "    , 初期値.自由項目名称３ "
        strSQL = strSQL & "    , 初期値.自由項目名称４ "
        strSQL = strSQL & "FROM 初期値 "

        ' Reads the four free-item names from the first row of 初期値 through Rs4 on mCn1. Rs4 is
        ' closed straight away so it can be opened again elsewhere.
        Rs4.Open(strSQL, mCn1, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        c1 = Rs4.Fields("自由項目名称１").Value
        c2 = Rs4.Fields("自由項目名称２").Value
        c3 = Rs4.Fields("自由項目名称３").Value
        c4 = Rs4.Fields("自由項目名称４").Value
        Rs4.Close()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Keeps the count within the bound used by the loops below; for example, nGazouMax 500
        ' with nMaxCount 400 becomes 400.
        If Me.nGazouMax > Me.nMaxCount Then
            Me.nGazouMax = Me.nMaxCount
        End If
        Me.nViewGazouMax = Me.nGazouMax

        Dim strPath As String
        Dim strDetailMdb As String
        strDetailMdb = GetDatailPath(Me.nSoftNo, Me.nSampleNo) & "\"
        Dim strTableName As String
        Dim strSQLGazou As String

        Select Case Me.nRiceMode
            Case 0
                strDetailMdb = strDetailMdb & "BDetail.mdb"
                strTableName = "BGazou"
            Case 1
                strDetailMdb = strDetailMdb & "WDetail.mdb"
                strTableName = "WGazou"
            Case 2
                strDetailMdb = strDetailMdb & "JDetail.mdb"
                strTableName = "JGazou"
            Case Else
                Return False
        End Select

        strPath = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strDetailMdb & ";"

        Me.cn = New ADODB.Connection()
        Me.cn.Open(strPath)


        ' Every image starts at class -1, so an image with no database row is excluded by the
        ' class filter in ListHanbetu_Click1. The 25 class counters are then zeroed.
        For i = 1 To Me.nMaxCount
            Me.nHanbetu(i) = -1
        Next i

        For i = 0 To 24
            Me.nHanbetuCount(i) = 0
        Next i

        strSQLGazou = "select * from " & strTableName
        Dim rs As ADODB.Recordset
        rs = Me.cn.Execute(strSQLGazou)
        Dim iTmpHanbetu As Long

        ' Each row writes its GazouNo into nSelectGazou in row order, so the first view lists
        ' images in table order. Rows past nMaxCount are ignored.
        i = 1
        Do Until rs.EOF
            Me.nSelectGazou(i) = rs.Fields("GazouNo").Value

            '情報２:(白米・玄米・発芽玄米用)
            iTmpHanbetu = rs.Fields("Syubetu").Value
            ' The raw Syubetu value is merged into fewer classes depending on cmdsw1. For example,
            ' with cmdsw1 = 1 a value of 25 becomes 7 and 2 becomes 0; with cmdsw1 = 2 a value of
            ' 4 becomes 1. Values not listed, and any cmdsw1 outside 0 to 2, keep the raw value.
            Select Case cmdsw1
                Case 0
                    'ハナエマサリの場合
                    Select Case iTmpHanbetu
                        Case 0, 1
                            iTmpHanbetu = 0
                    End Select
                Case 1
                    'ツヤヒメの場合
                    Select Case iTmpHanbetu
                        Case 0, 1, 2, 3
                            iTmpHanbetu = 0
                        Case 7, 25
                            iTmpHanbetu = 7
                    End Select
                Case 2
                    'ヒメノモチの場合
                    Select Case iTmpHanbetu
                        Case 0, 5
                            iTmpHanbetu = 0
                        Case 1, 2, 3, 4
                            iTmpHanbetu = 1
                        Case 6, 7, 9
                            iTmpHanbetu = 9
                    End Select
            End Select
            ' The class is stored by image number rather than row position. The counter feeds the
            ' class list built below.
            Me.nHanbetu(rs.Fields("GazouNo").Value) = iTmpHanbetu
            Me.nHanbetuCount(iTmpHanbetu) = Me.nHanbetuCount(iTmpHanbetu) + 1

            rs.MoveNext()
            i = i + 1
            If i > Me.nMaxCount Then
                Exit Do
            End If
        Loop
        rs.Close()


        'ファイル存在チェック
        Dim strFile As String

        ' The buttons are probed from file 5 down to file 1, with Option_Gazou_k matching file
        ' k+1. Each existing file enables and checks its button, so when the buttons share a group
        ' the lowest-numbered existing file ends up selected. A missing file disables and unchecks
        ' its button.
        strFile = GetGazouPath(Me.nSoftNo, Me.nSampleNo, Me.nRiceMode, 5)
        If Len(Dir(strFile, FileAttribute.Normal)) = 0 Then
            Option_Gazou_4.Enabled = False
            Option_Gazou_4.Checked = False
        Else
            Option_Gazou_4.Enabled = True
            Option_Gazou_4.Checked = True
            Me.bGazou = True
        End If

        'ファイルの有無をチェック
        strFile = GetGazouPath(Me.nSoftNo, Me.nSampleNo, Me.nRiceMode, 4)
        If Len(Dir(strFile, FileAttribute.Normal)) = 0 Then
            Option_Gazou_3.Enabled = False
            Option_Gazou_3.Checked = False
        Else
            Option_Gazou_3.Enabled = True
            Option_Gazou_3.Checked = True
            Me.bGazou = True
        End If

        'ファイルの有無をチェック
        strFile = GetGazouPath(Me.nSoftNo, Me.nSampleNo, Me.nRiceMode, 3)
        If Len(Dir(strFile, FileAttribute.Normal)) = 0 Then
            Option_Gazou_2.Enabled = False
            Option_Gazou_2.Checked = False
        Else
            Option_Gazou_2.Enabled = True
            Option_Gazou_2.Checked = True
            Me.bGazou = True
        End If

        'ファイルの有無をチェック
        strFile = GetGazouPath(Me.nSoftNo, Me.nSampleNo, Me.nRiceMode, 2)
        If Len(Dir(strFile, FileAttribute.Normal)) = 0 Then
            Option_Gazou_1.Enabled = False
            Option_Gazou_1.Checked = False
        Else
            Option_Gazou_1.Enabled = True
            Option_Gazou_1.Checked = True
            Me.bGazou = True
        End If

        'ファイルの有無をチェック
        strFile = GetGazouPath(Me.nSoftNo, Me.nSampleNo, Me.nRiceMode, 1)
        If Len(Dir(strFile, FileAttribute.Normal)) = 0 Then
            Option_Gazou_0.Enabled = False
            Option_Gazou_0.Checked = False
        Else
            Option_Gazou_0.Enabled = True
            Option_Gazou_0.Checked = True
            Me.bGazou = True
        End If

        ' Only classes with at least one image are listed, each as its name followed by the count.
        ' For example, counts of 12 at class 0 and 3 at class 7 give two items, with
        ' ListItemData(0) = 0 and ListItemData(1) = 7.
        With ListHanbetu
            .Items.Clear()
            .BeginUpdate()
            ReDim ListItemData(0 To 24)
            Dim iCnt As Integer
            iCnt = 0
            For i = 0 To 24
                If Me.nHanbetuCount(i) > 0 Then
                    .Items.Add(GetDatailName(Me.nRiceMode, i) & "(" & Me.nHanbetuCount(i) & ")")
                    ListItemData(iCnt) = i
                    iCnt = iCnt + 1
                End If
            Next
            .EndUpdate()
        End With

        ' Puts the view back at the first image at 100% zoom.
        Me.nStartNo = 1
        Me.nZoom = 100

        If Me.bGazou = False Then
            Call setMessage(1, "画像がありません!!")
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Return True

dberror:
        If (Me.cn IsNot Nothing) Then
            If (Me.cn.State <> ObjectStateEnum.adStateClosed) Then
                Me.cn.Close()
            End If
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' These two error numbers are treated as having no image data: the no-image message is
        ' shown and nGazouMax becomes 0, instead of showing the raw error text.
        If Err.Number = -2147467259 Or Err.Number = -2147217865 Then
            Me.bGazou = False
            Call setMessage(1, "画像がありません!!")
            Me.nStartNo = 1
            Me.nGazouMax = 0
            Return False
        Else
            MsgBox(Err.Number & vbCrLf & Err.Description)
        End If

        Return False

    End Function
    ''' <summary>
    ''' Closes the detail connection if fnc_GazouChk left it open.
    ''' </summary>
    Private Sub Form_Gazou_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (Me.cn IsNot Nothing) Then
            If (Me.cn.State <> ObjectStateEnum.adStateClosed) Then
                Me.cn.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds nSelectGazou from the selected classes. It collects the selected class indices
    ''' through ListItemData, then walks image numbers 1 to nMaxCount and packs those in a selected
    ''' class into positions 1 to k, setting every other position to -1. For example, if images 2, 5
    ''' and 9 qualify, nSelectGazou becomes 2, 5, 9, -1, … and nViewGazouMax is 3. With nothing
    ''' selected, every image from 1 to nGazouMax is shown in order.
    ''' </summary>
    Private Sub ListHanbetu_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListHanbetu.Click
        Dim isHanbetu(30) As Boolean

        Me.nViewGazouMax = 0

        Dim i As Integer
        Dim iViewNo As Integer
        ' 選択項目があれば
        If ListHanbetu.SelectedItems.Count > 0 Then
            With ListHanbetu

                ' 選択されていれば配列に判別番号を入れる
                For i = 0 To .Items.Count - 1
                    If .SelectedItems.Contains(.Items(i)) Then
                        isHanbetu(Me.ListItemData(i)) = True
                    End If
                Next

            End With


            For i = 1 To Me.nMaxCount
                Me.nSelectGazou(i) = -1
            Next i

            iViewNo = 1
            For i = 1 To Me.nMaxCount
                ' The >= 0 test keeps images without a database row (class -1) out, and it avoids
                ' a negative index into isHanbetu.
                If nHanbetu(i) >= 0 AndAlso isHanbetu(nHanbetu(i)) Then
                    Me.nSelectGazou(iViewNo) = i
                    iViewNo = iViewNo + 1
                    Me.nViewGazouMax = Me.nViewGazouMax + 1
                End If
            Next
        Else
            ' 一個もなければ最初のデータ
            For i = 1 To Me.nGazouMax
                Me.nSelectGazou(i) = i
            Next
            Me.nViewGazouMax = Me.nGazouMax
        End If

        ' One scroll step is one row of nColumn images; for example, 23 images in 5 columns give
        ' Int(22 / 5) + 1 = 5 rows.
        With VScroll1
            .Minimum = 1
            .Maximum = Int((Me.nViewGazouMax - 1) / Me.nColumn) + 1
        End With

        ' Returns to the top because the filtered list has changed.
        Me.nStartNo = 1

        Gazou_View()

    End Sub

    ''' <summary>
    ''' One handler serves all five image buttons. It records the chosen index in GazouSelectIndex
    ''' and returns early when that index is unchanged, so clicking the current button again does
    ''' not reload the file.
    ''' </summary>
    Private Sub Option_Gazou_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option_Gazou_0.Click, Option_Gazou_1.Click, Option_Gazou_2.Click, Option_Gazou_3.Click, Option_Gazou_4.Click
        Dim obj As RadioButton = CType(sender, RadioButton)
        Select Case obj.Name
            Case Me.Option_Gazou_0.Name
                If Me.GazouSelectIndex = 0 Then Exit Sub
                Me.GazouSelectIndex = 0
            Case Me.Option_Gazou_1.Name
                If Me.GazouSelectIndex = 1 Then Exit Sub
                Me.GazouSelectIndex = 1
            Case Me.Option_Gazou_2.Name
                If Me.GazouSelectIndex = 2 Then Exit Sub
                Me.GazouSelectIndex = 2
            Case Me.Option_Gazou_3.Name
                If Me.GazouSelectIndex = 3 Then Exit Sub
                Me.GazouSelectIndex = 3
            Case Me.Option_Gazou_4.Name
                If Me.GazouSelectIndex = 4 Then Exit Sub
                Me.GazouSelectIndex = 4
        End Select

        ' The message form is shown and painted before the slicing, which runs on the UI thread
        ' and blocks repainting until it finishes.
        Call Form_Gazou_Msg.Show(Me)
        Form_Gazou_Msg.Update()

        Gazou_Load()
        Gazou_View()

        Call Form_Gazou_Msg.Close()

    End Sub
    ''' <summary>
    ''' Builds the path of the checked image file (prefix B_, W_ or J_ by nRiceMode, plus the number
    ''' 1 to 5) and slices the image into Img2 in three passes. First it cuts strips of 2970 rows,
    ''' then cuts each strip into five pieces of 594 rows, then cuts each piece into five tiles of
    ''' 119 rows. An image up to 5940 rows tall yields 2 × 5 × 5 = 50 tiles; a taller one yields 4 ×
    ''' 5 × 5 = 100, covering its top 11880 rows.
    ''' </summary>
    Private Sub Gazou_Load()
        Dim strPath As String = ""
        Dim i As Integer
        Dim iCnt As Integer

        Dim strFile As String = ""
        strPath = GetDatailPath(Me.nSoftNo, Me.nSampleNo)
        Select Case Me.nRiceMode
            Case 0
                strPath = strPath & "\" & "B_"
            Case 1
                strPath = strPath & "\" & "W_"
            Case 2
                strPath = strPath & "\" & "J_"
            Case Else
                Exit Sub
        End Select

        'ファイル存在チェック
        If Option_Gazou_0.Checked Then
            strFile = strPath & "1.jpg"
        ElseIf Option_Gazou_1.Checked Then
            strFile = strPath & "2.jpg"
        ElseIf Option_Gazou_2.Checked Then
            strFile = strPath & "3.jpg"
        ElseIf Option_Gazou_3.Checked Then
            strFile = strPath & "4.jpg"
        ElseIf Option_Gazou_4.Checked Then
            strFile = strPath & "5.jpg"
        End If
        On Error GoTo dberror
        Dim Img As System.Drawing.Image

        Dim Grh As System.Drawing.Graphics

        Dim Img3() As System.Drawing.Image

        ' Backslashes are replaced with the platform's directory separator before loading.
        Img = System.Drawing.Image.FromFile(Replace(strFile, "\", IO.Path.DirectorySeparatorChar))
        If Img.Height <= 297 * 20 Then
            ReDim Me.Img2(0 To 1)
            For i = 0 To 1
                Me.Img2(i) = New Bitmap(Img.Width, 297 * 10)
                Grh = Graphics.FromImage(Me.Img2(i))

                Grh.DrawImage(Img, New Rectangle(0, 0, Img.Width, 297 * 10), New Rectangle(0, CLng(297 * 10 * i), Img.Width, 297 * 10), GraphicsUnit.Pixel)
            Next

            ReDim Img3(0 To 9)
            For i = 0 To 4
                Img3(i) = New Bitmap(Img.Width, 297 * 2)
                Grh = Graphics.FromImage(Img3(i))

                Grh.DrawImage(Me.Img2(0), New Rectangle(0, 0, Img.Width, 297 * 2), New Rectangle(0, CLng(297 * 2 * i), Img.Width, 297 * 2), GraphicsUnit.Pixel)
            Next
            For i = 5 To 9
                Img3(i) = New Bitmap(Img.Width, 297 * 2)
                Grh = Graphics.FromImage(Img3(i))

                Grh.DrawImage(Me.Img2(1), New Rectangle(0, 0, Img.Width, 297 * 2), New Rectangle(0, CLng(297 * 2 * (i - 5)), Img.Width, 297 * 2), GraphicsUnit.Pixel)
            Next

            ReDim Me.Img2(0 To (10 * 5 - 1))
            iCnt = 0
            For i = 0 To 9
                For j As Integer = 0 To 4
                    ' CInt(297 * 2 / 5) rounds 118.8 to 119. Tile j starts at CInt(118.8 * j),
                    ' that is at 0, 119, 238, 356 and 475, so the last tile ends exactly at row
                    ' 594.
                    Me.Img2(iCnt) = New Bitmap(Img.Width, CInt(297 * 2 / 5))
                    Grh = Graphics.FromImage(Me.Img2(iCnt))

                    Grh.DrawImage(Img3(i), New Rectangle(0, 0, Img.Width, CInt(297 * 2 / 5)), New Rectangle(0, CInt(297 * 2 / 5 * j), Img.Width, CInt(297 * 2 / 5)), GraphicsUnit.Pixel)

                    iCnt = iCnt + 1
                Next
            Next
        Else
            ReDim Me.Img2(0 To 3)
            For i = 0 To 3
                Me.Img2(i) = New Bitmap(Img.Width, 297 * 10)
                Grh = Graphics.FromImage(Me.Img2(i))

                Grh.DrawImage(Img, New Rectangle(0, 0, Img.Width, 297 * 10), New Rectangle(0, CLng(297 * 10 * i), Img.Width, 297 * 10), GraphicsUnit.Pixel)
            Next

            ReDim Img3(0 To 19)
            For i = 0 To 4
                Img3(i) = New Bitmap(Img.Width, 297 * 2)
                Grh = Graphics.FromImage(Img3(i))

                Grh.DrawImage(Me.Img2(0), New Rectangle(0, 0, Img.Width, 297 * 2), New Rectangle(0, CLng(297 * 2 * i), Img.Width, 297 * 2), GraphicsUnit.Pixel)
            Next
            For i = 5 To 9
                Img3(i) = New Bitmap(Img.Width, 297 * 2)
                Grh = Graphics.FromImage(Img3(i))

                Grh.DrawImage(Me.Img2(1), New Rectangle(0, 0, Img.Width, 297 * 2), New Rectangle(0, CLng(297 * 2 * (i - 5)), Img.Width, 297 * 2), GraphicsUnit.Pixel)
            Next
            For i = 10 To 14
                Img3(i) = New Bitmap(Img.Width, 297 * 2)
                Grh = Graphics.FromImage(Img3(i))

                Grh.DrawImage(Me.Img2(2), New Rectangle(0, 0, Img.Width, 297 * 2), New Rectangle(0, CLng(297 * 2 * (i - 10)), Img.Width, 297 * 2), GraphicsUnit.Pixel)
            Next
            For i = 15 To 19
                Img3(i) = New Bitmap(Img.Width, 297 * 2)
                Grh = Graphics.FromImage(Img3(i))

                Grh.DrawImage(Me.Img2(3), New Rectangle(0, 0, Img.Width, 297 * 2), New Rectangle(0, CLng(297 * 2 * (i - 15)), Img.Width, 297 * 2), GraphicsUnit.Pixel)
            Next

            ReDim Me.Img2(0 To (20 * 5 - 1))
            iCnt = 0
            For i = 0 To 19
                For j As Integer = 0 To 4
                    Me.Img2(iCnt) = New Bitmap(Img.Width, CInt(297 * 2 / 5))
                    Grh = Graphics.FromImage(Me.Img2(iCnt))

                    Grh.DrawImage(Img3(i), New Rectangle(0, 0, Img.Width, CInt(297 * 2 / 5)), New Rectangle(0, CInt(297 * 2 / 5 * j), Img.Width, CInt(297 * 2 / 5)), GraphicsUnit.Pixel)

                    iCnt = iCnt + 1
                Next
            Next
        End If

        ' The full source image is released after slicing, and a garbage collection is forced
        ' afterwards.
        Img.Dispose()
        Img3.Initialize()
        System.GC.Collect()

        Exit Sub

dberror:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' A missing file (error 53) returns without a message. Other errors are reported with
        ' their number and description.
        If Err.Number = 53 Then
            Exit Sub
        Else
            MsgBox(Err.Number & vbCrLf & Err.Description)
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Option_Zoom_1 and any unmatched sender fall through to 100%. The new zoom takes effect
    ''' through Form_Resize, without reloading the image.
    ''' </summary>
    Private Sub Option_Zoom_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option_Zoom_0.Click, Option_Zoom_1.Click, Option_Zoom_2.Click, Option_Zoom_3.Click
        Dim obj As RadioButton = CType(sender, RadioButton)
        Select Case obj.Name
            Case Me.Option_Zoom_0.Name
                Me.nZoom = 75
            Case Me.Option_Zoom_2.Name
                Me.nZoom = 150
            Case Me.Option_Zoom_3.Name
                Me.nZoom = 200
            Case Else
                Me.nZoom = 100
        End Select
        Call Form_Resize()
    End Sub
    Private Sub VScroll1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Dim lngStartNo As Long
        ' Converts the scroll row to the first image position; for example, Value 3 with nColumn 5
        ' gives (3 - 1) × 5 + 1 = 11. The view is redrawn only when the position actually changes.
        lngStartNo = (VScroll1.Value - 1) * Me.nColumn + 1
        If lngStartNo <> Me.nStartNo Then
            Me.nStartNo = lngStartNo
            Gazou_View()
        End If
    End Sub

    ''' <summary>
    ''' Both buttons run Check_USBKEY first. The buttons are told apart by name strings, so renaming
    ''' a control breaks the match.
    ''' </summary>
    Private Sub SSRibbon_Right_0_Click(sender As Object, e As EventArgs) Handles SSRibbon_Right_1.Click, SSRibbon_Right_0.Click
        Call Check_USBKEY()
        Dim obj As GcShapeButton = CType(sender, GcShapeButton)

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        Select Case obj.Name
            Case "SSRibbon_Right_0"
                Call Proc_Save_Jpeg()
            Case "SSRibbon_Right_1"
                ' Clears nHanbetu and closes the form. It exits before the cursor reset below
                ' because the form is closing.
                nHanbetu.Initialize()
                Me.Close()
                Exit Sub
        End Select

        Cursor = System.Windows.Forms.Cursors.Default

    End Sub
End Class
