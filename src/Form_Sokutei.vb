' Drives one grain-discriminator measurement session from a window that runs it once and then
' closes itself. Load reads the feature-data setting and starts Timer1, whose one-shot tick opens
' communication, runs Sokutei_Proc and closes the form. Sokutei_Proc walks m_objSokutei through
' parameter fetch, measurement, result and detail download, database saves and image handling,
' skipping every later step once the shared m_bCancel flag is set. The cancel button, the F2 key
' and FormClosing all choose between Sokutei_Cancel and Cancel using m_bSokutei and m_bReal.
' Timer2 animates a four-frame picture independently of the measurement.
Option Strict Off
Option Explicit On

Public Class Form_Sokutei
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Measurement object that every step calls into; it must be assigned before Load fires, since
    ''' Timer1_Tick and the cancel paths use it without a Nothing check.
    ''' </summary>
    Public m_objSokutei As Class_Sokutei
    ''' <summary>
    ''' When True, Timer1_Tick skips communication and measurement entirely and the form just
    ''' closes.
    ''' </summary>
    Public m_bAuto As Boolean

    '測定実行中または画像取込中(画像を取込んでいない場合、PCにだけはデータがある)の場合、キャンセルボタンは画面を閉じない～測定及び画像受信後
    Private m_bSokutei As Boolean
    ''' <summary>
    ''' Loaded from the 特徴量受信 column in Load; when True, Sokutei_Proc also runs Detail2_Save.
    ''' </summary>
    Private m_bTokuchouryou As Boolean
    ''' <summary>
    ''' Holds a Boolean; True once Sokutei_Start returns one of 129 to 132, which switches result
    ''' retrieval to Get_Result_Real and skips the per-grain image download.
    ''' </summary>
    Private m_bReal As Object
    ''' <summary>
    ''' Frame index for Timer2, cycling 0, 1, 2, 3, 0.
    ''' </summary>
    Dim count As Short = 0
    ''' <summary>
    ''' Kind code reported by the device; compared with m_nRiceMode before measuring.
    ''' </summary>
    Dim Kome As Integer

    Private Sub Form_Sokutei_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset here so a cancel left over from an earlier session does not stop this one before
        ' it starts.
        m_bCancel = False
        flgKokuryuOpen = True
        Dim Rs As ADODB.Recordset
        '２０１０－０５－２６特徴量データ受信追加
        Rs = mCn1.Execute("select 特徴量受信 from 初期値")
        ' Reads the first row only; the 初期値 table is expected to hold at least one row, or this
        ' line fails.
        m_bTokuchouryou = Rs.Fields("特徴量受信").Value
        Rs.Close()

        ' Measurement is started from a timer tick rather than from Load, so the form is already
        ' shown when the work begins.
        Timer1.Enabled = True
    End Sub

    Private Sub Form_Sokutei_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim bRtn As Boolean
        ' Disabled first so the tick runs only once.
        Timer1.Enabled = False

        SSRibbon_Cancel.Visible = True
        If Not m_bAuto Then
            ' Sokutei_Proc and Communication_End run only when the connection opens; otherwise the
            ' form goes straight to Close.
            bRtn = m_objSokutei.Communication_Start()

            If bRtn Then
                SSRibbon_Cancel.Enabled = True

                Sokutei_Proc()

                m_objSokutei.Communication_End()
            End If
        End If

        ' Close raises FormClosing, which vetoes the close unless m_bCancel is already True and no
        ' non-real measurement is running. A finished Sokutei_Proc sets m_bCancel for exactly this
        ' reason.
        Close()
        Dispose() '2017-11-21追加
        System.GC.Collect() '2017-11-21追加
    End Sub

    ''' <summary>
    ''' Each stage runs only while m_bCancel is False, so one failure or cancel skips every later
    ''' stage but still reaches the Finally block. Any exception is reported with the generic
    ''' device-error message and turns into a cancel.
    ''' </summary>
    Private Sub Sokutei_Proc()
        Dim bRtn As Boolean
        Dim strErr As String
        Dim nSample As Long
        Dim nFlg As Boolean


        Dim objSokutei As Class_Sokutei
        Dim nHanbetsu() As Integer
        Dim i As Integer
        Dim nTMax As Long '20100525

        Try

            nFlg = False
            m_bSokutei = False
            m_bReal = False
            m_bCancel = False 'キャンセル
            ' The value -99 ends the session silently. Any other value that differs from
            ' m_nRiceMode means this screen does not match the device's current mode.
            Kome = m_objSokutei.Get_Kind()


            If Kome = -99 Then
                m_bCancel = True
                Exit Sub
            ElseIf Kome <> m_objSokutei.m_nRiceMode Then
                If Not (m_bCancel) Then
                    Call setMessage(1, "測定画面が穀粒判別器本体と異なります。" & vbCrLf & "処理を中止します。")
                End If
                m_bCancel = True
                Exit Sub
            End If
            objSokutei = m_objSokutei


            If Not (m_bCancel) Then
                ' パラメーターを送信する
                ' パラメータを受信中の処理
                Label1.Text = "パラメータの受信中!!"
                ' Update repaints the label right away, so the status text shows while the
                ' blocking call that follows is running.
                Me.Update()

                bRtn = objSokutei.Get_Param()

                If Not (bRtn) Then
                    strErr = "判別器にエラーが発生しました。"
                    Call setMessage(1, strErr)
                    m_bCancel = True
                End If
            End If
            ' While m_bSokutei is True, the cancel paths send Sokutei_Cancel instead of Cancel. It
            ' is set even when parameter fetch failed, because only the next block checks
            ' m_bCancel.
            m_bSokutei = True

            If Not (m_bCancel) Then
                ' 測定スタート
                ' 測定中の処理
                Label1.Text = "測定中!!"
                Me.Update()

                nSample = objSokutei.Sokutei_Start()

                ' Codes 129 to 132 mark real-time mode. Get_Result_Real then gives a fresh status
                ' code, which goes through the same zero-or-error check below.
                If nSample = 129 Or nSample = 130 Or nSample = 131 Or nSample = 132 Then
                    m_bReal = True
                    nSample = objSokutei.Get_Result_Real(nSample)
                End If

                If nSample <> 0 And Not (m_bCancel) Then
                    ' Zero means success. For example, 17 shows the too-few-samples message, and
                    ' any code not listed falls back to the generic device-error message.
                    Select Case nSample
                        Case 1
                            strErr = "判別器にエラーが発生しました。"
                        Case 2
                            strErr = "測定が中止されました。"
                        Case 16
                            strErr = "サンプルがありません。"
                        Case 17
                            strErr = "サンプルが不足しています。"
                        Case 18
                            strErr = "サンプルが多すぎます。"
                        Case 32
                            strErr = "画像ライン数エラーです。"
                        Case 33
                            strErr = "パラメーターが破壊されました。"
                        Case 255
                            strErr = "測定が中断されました。"
                        Case Else
                            strErr = "判別器にエラーが発生しました。"
                    End Select
                    If Not (m_bCancel) Then
                        Call setMessage(1, strErr)
                    End If
                    m_bCancel = True
                End If
            End If
            m_bSokutei = False

            ' In real-time mode the results came from Get_Result_Real, so the separate Get_Result
            ' and Get_Detail downloads are skipped.
            If m_bReal = False Then
                If Not (m_bCancel) Then
                    ' 測定結果を受信中
                    ' 測定結果の受信中の処理
                    Label1.Text = "測定結果の受信中!!"
                    Me.Update()
                    objSokutei.Get_Result()
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            SSRibbon_Cancel.Visible = True

            If Not (m_bCancel) Then
                'データベースへ保存する
                'データを保存中の処理
                Label1.Text = "測定結果の保存中!!"
                Me.Update()
                objSokutei.Data_Save()
            End If

            If m_bReal = False Then
                If Not (m_bCancel) Then
                    ' 測定結果の詳細を受信中
                    ' 測定結果の詳細の受信中の処理
                    Label1.Text = "測定結果・特徴量の受信中!!"
                    Me.Update()
                    objSokutei.Get_Detail()
                End If
            End If

            If Not (m_bCancel) Then
                ' 測定結果の詳細をDBに保存中
                ' 測定結果の詳細の保存中の処理
                Label1.Text = "測定結果・特徴量の保存中!!"
                Me.Update()
                objSokutei.Detail_Save()
                ' Graph data is refreshed only after the detail rows are saved.
                m_objSokutei.fncGetGraphData() '2014-12-30
            End If

            If m_bTokuchouryou And Not (m_bCancel) Then
                Label1.Text = "測定結果・全特徴量の保存中!!"
                Me.Update()
                objSokutei.Detail2_Save()
            End If

            If Not (m_bCancel) Then

                ' cmdsw1 = 0 takes the grain total from m_nTotalTubu2, any other value from
                ' m_nTotalTubu.
                If cmdsw1 = 0 Then '胴割
                    nTMax = m_objSokutei.m_nTotalTubu2
                Else
                    nTMax = m_objSokutei.m_nTotalTubu
                End If

                ' The image count is capped at 1000 when Class_LAN.mActive is 0 and at 2000
                ' otherwise. A total of 1500 becomes 1000 in the first case and stays 1500 in the
                ' second.
                If Class_LAN.mActive = 0 Then
                    If nTMax > 1000 Then nTMax = 1000
                Else
                    If nTMax > 2000 Then nTMax = 2000  '20100525
                End If
                ' All five image kinds are deleted before the flags are checked, so files from an
                ' earlier run are cleared even when no image kind is enabled.
                objSokutei.Del_GazouFile(1)
                objSokutei.Del_GazouFile(2)
                objSokutei.Del_GazouFile(3)
                objSokutei.Del_GazouFile(4)
                objSokutei.Del_GazouFile(5)

                ' Image work happens only if at least one of the five image kinds is enabled.
                If objSokutei.m_bSokuteiGazou1 Or objSokutei.m_bSokuteiGazou2 Or objSokutei.m_bSokuteiGazou3 Or objSokutei.m_bSokuteiGazou4 Or objSokutei.m_bSokuteiGazou5 Then
                    If Class_LAN.mActive = 0 Then
                        ' 測定結果の画像を受信中
                        ' 測定結果の画像受信中の処理
                        Label1.Text = "画像データの受信中!!"
                        Me.Update()

                        Me.Cursor = Cursors.Default
                        SSRibbon_Cancel.Visible = True

                        If m_bReal = False Then
                            ' Images are fetched one grain at a time, from 1 to nTMax. The cancel
                            ' flag is checked after each fetch, so a cancel stops the loop at that
                            ' grain.
                            For i = 1 To nTMax
                                If Not (m_bCancel) Then
                                    Label1.Text = "画像データの受信中!! (" & i & "/" & nTMax & ")"
                                    Me.Update()
                                    objSokutei.Get_Gazou(i)
                                End If
                                If m_bCancel Then
                                    Exit For
                                End If
                            Next
                        End If

                        Me.Cursor = Cursors.WaitCursor
                        SSRibbon_Cancel.Visible = False

                        Label1.Text = "画像データの保存中!!"
                        Me.Update()
                    End If

                    ' ReDim gives indices 0 to nTMax. The fill loops below use 0 to nTMax - 1, so
                    ' the last element keeps its default value.
                    ReDim nHanbetsu(nTMax)

                    If Not (m_bCancel) Then
                        If objSokutei.m_bSokuteiGazou1 Then
                            Label1.Text = "画像データの保存中(表反射)"
                            Me.Update()
                            If Class_LAN.mActive = 0 Then
                                ' With mActive = 0, a fresh 1320 x 3300 bitmap is created for each
                                ' kind. Gazou_Create draws into it through this form, and
                                ' Gazou_Save_Jpeg writes it out. The previous bitmap is disposed
                                ' first so that it is released.
                                PicResult.Width = 1320
                                PicResult.Height = 3300
                                If PicResult.Image IsNot Nothing Then PicResult.Image.Dispose()
                                PicResult.Image = New Bitmap(1320, 3300, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                Call objSokutei.Gazou_Create(Me, 1, nTMax)
                                Call objSokutei.Gazou_Save_Jpeg(Me, 1)
                            Else
                                ' Otherwise the image is passed to Gazou_Save_Jpeg_ByURI as it
                                ' currently stands, with no drawing done here.
                                If nFlg Then
                                    nFlg = False
                                    System.Threading.Thread.Sleep(5000)
                                End If
                                objSokutei.Gazou_Save_Jpeg_ByURI(1, PicResult.Image)
                            End If
                        End If

                        If objSokutei.m_bSokuteiGazou2 Then
                            Label1.Text = "画像データの保存中(表透過)"
                            Me.Update()
                            If Class_LAN.mActive = 0 Then
                                PicResult.Width = 1320
                                PicResult.Height = 3300
                                If PicResult.Image IsNot Nothing Then PicResult.Image.Dispose()
                                PicResult.Image = New Bitmap(1320, 3300, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                Call objSokutei.Gazou_Create(Me, 2, nTMax)
                                Call objSokutei.Gazou_Save_Jpeg(Me, 2)
                            Else
                                If nFlg Then
                                    nFlg = False
                                    System.Threading.Thread.Sleep(5000)
                                End If
                                objSokutei.Gazou_Save_Jpeg_ByURI(2, PicResult.Image)
                            End If
                        End If

                        If objSokutei.m_bSokuteiGazou3 Then
                            Label1.Text = "画像データの保存中(胴割)"
                            Me.Update()
                            If Class_LAN.mActive = 0 Then
                                PicResult.Width = 1320
                                PicResult.Height = 3300
                                If PicResult.Image IsNot Nothing Then PicResult.Image.Dispose()
                                PicResult.Image = New Bitmap(1320, 3300, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                Call objSokutei.Gazou_Create(Me, 3, nTMax)
                                Call objSokutei.Gazou_Save_Jpeg(Me, 3)
                            Else
                                If nFlg Then
                                    nFlg = False
                                    System.Threading.Thread.Sleep(5000)
                                End If
                                objSokutei.Gazou_Save_Jpeg_ByURI(3, PicResult.Image)
                            End If
                        End If

                        If objSokutei.m_bSokuteiGazou4 Then
                            Label1.Text = "画像データの保存中(厚み)"
                            Me.Update()
                            If Class_LAN.mActive = 0 Then
                                PicResult.Width = 1320
                                PicResult.Height = 3300
                                If PicResult.Image IsNot Nothing Then PicResult.Image.Dispose()
                                PicResult.Image = New Bitmap(1320, 3300, System.Drawing.Imaging.PixelFormat.Format32bppRgb)
                                Call objSokutei.Gazou_Create(Me, 4, nTMax)
                                Call objSokutei.Gazou_Save_Jpeg(Me, 4)
                            Else
                                If nFlg Then
                                    nFlg = False
                                    System.Threading.Thread.Sleep(5000)
                                End If
                                objSokutei.Gazou_Save_Jpeg_ByURI(4, PicResult.Image)
                            End If
                        End If

                        ' Kind 5 is saved only when mActive is non-zero; with mActive = 0 it has
                        ' no Gazou_Create branch.
                        If objSokutei.m_bSokuteiGazou5 Then
                            Label1.Text = "画像データの保存中(裏)"
                            Me.Update()
                            If Class_LAN.mActive <> 0 Then
                                If nFlg Then
                                    nFlg = False
                                    System.Threading.Thread.Sleep(5000)
                                End If
                                objSokutei.Gazou_Save_Jpeg_ByURI(5, PicResult.Image)
                            End If
                        End If
                        ' PicResult is shrunk back to 1 x 1 once all kinds are handled.
                        PicResult.Width = 1
                        PicResult.Height = 1

                        ' The per-grain discrimination codes come from m_objGazou for a non-real
                        ' run with mActive = 0. In every other case they come from the m_Detail
                        ' entries named Hanbetsu1 to HanbetsuN.
                        If Class_LAN.mActive = 0 Then
                            If m_bReal = True Then
                                For i = 1 To nTMax
                                    nHanbetsu(i - 1) = objSokutei.m_Detail("Hanbetsu" & i)
                                Next
                            Else
                                For i = 1 To nTMax
                                    nHanbetsu(i - 1) = objSokutei.m_objGazou(CStr(i)).m_nGazou_Syubetu
                                Next
                            End If
                        Else
                            For i = 1 To nTMax
                                nHanbetsu(i - 1) = objSokutei.m_Detail("Hanbetsu" & i)
                            Next
                        End If

                        objSokutei.Gazou_DB_Save(nHanbetsu)
                    End If
                End If
            End If

            If Not (m_bCancel) Then
                Label1.Text = "測定終了!!"
                Me.Update()
                ' Marking a finished run as cancelled lets the Close in Timer1_Tick pass
                ' FormClosing without calling Cancel or vetoing the close.
                m_bCancel = True
            End If

            objSokutei = Nothing

        Catch ex As Exception
            Call setMessage(1, "判別器にエラーが発生しました。")
            m_bCancel = True
        Finally
            ' Runs on success, error and cancel alike, so the cursor is always restored.
            Me.Cursor = Cursors.Default
            SSRibbon_Cancel.Visible = True
        End Try
    End Sub

    Private Sub SSRibbon_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Cancel.Click
        ' キャンセル中の処理
        Label1.Text = "キャンセル中!!"
        Me.Update()

        m_bCancel = True 'キャンセル

        ' Sokutei_Cancel is used only while a non-real measurement is in progress. Every other
        ' stage gets Cancel.
        If (m_bSokutei = True) And (m_bReal = False) Then
            m_objSokutei.Sokutei_Cancel()
        Else
            m_objSokutei.Cancel()
        End If

        ' In real-time mode the message asks the user to also stop the measurement on the device
        ' itself. Otherwise it asks the user to wait until the device has finished.
        If m_bReal = True Then
            Call setMessage(3, "キャンセルされました。" & vbCrLf & "判別器側でも測定中止の操作を行ってください。")
        Else
            Call setMessage(3, "キャンセルされました。" & vbCrLf & "判別器の動作終了を確認してから次の操作を行ってください。")
        End If

        ' m_bCancel is already True here, so FormClosing vetoes this close only while a non-real
        ' measurement is running.
        Me.Close()
        Me.Dispose() '2017-11-21追加
        System.GC.Collect() '2017-11-21追加
    End Sub

    Private Sub Form_Sokutei_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Label1.Text = "キャンセル中!!"
        'キャンセル中の処理
        If (m_bSokutei = True) And (m_bReal = False) Then
            m_objSokutei.Sokutei_Cancel()
            m_bCancel = True 'キャンセル
            e.Cancel = True
        Else
            If Not (m_bCancel) Then
                m_objSokutei.Cancel()
                m_bCancel = True 'キャンセル
                e.Cancel = True
            End If
        End If
        ' Runs on every closing attempt, including ones vetoed above: frmS001 is unlocked, the
        ' open flag is cleared and focus returns to frmS001.
        frmS001.UnLock_Kokuryu_Proc()
        flgKokuryuOpen = False
        frmS001.Activate()
    End Sub
    Private Sub Form_Sokutei_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case (e.KeyCode)
            ' F2 cancels this measurement. F5 cancels the other measurement screen, but only when
            ' flgSyokumiOpen shows that screen is open.
            Case Windows.Forms.Keys.F2
                Call KokuryuSokutei_Cancel()
            Case Windows.Forms.Keys.F5
                If flgSyokumiOpen = True Then
                    Call Form_SokuteiS.SyokumiSokutei_Cancel()
                End If
        End Select
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Each My.Resources image property returns a new Image object, so the frame being replaced
        ' is disposed after the swap to avoid piling up bitmaps.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        Select Case count
            Case 0
                PictureBox1.Image = My.Resources.kokuryu1
            Case 1
                PictureBox1.Image = My.Resources.kokuryu2
            Case 2
                PictureBox1.Image = My.Resources.kokuryu3
            Case 3
                PictureBox1.Image = My.Resources.kokuryu4
        End Select
        If oldImage IsNot Nothing AndAlso oldImage IsNot PictureBox1.Image Then
            oldImage.Dispose()
        End If
        count = count + 1
        If count > 3 Then
            count = 0
        End If
    End Sub

    ''' <summary>
    ''' Same cancel sequence as the button click, but it acts only while the cancel button is
    ''' visible, and it sets m_bCancel after the device call instead of before.
    ''' </summary>
    Public Sub KokuryuSokutei_Cancel()
        If SSRibbon_Cancel.Visible = True Then
            ' キャンセル中の処理
            Label1.Text = "キャンセル中!!"
            Me.Update()
            'キャンセル中の処理
            If (m_bSokutei = True) And (m_bReal = False) Then
                m_objSokutei.Sokutei_Cancel()
            Else
                m_objSokutei.Cancel()
            End If
            m_bCancel = True 'キャンセル
            If m_bReal = True Then
                Call setMessage(3, "キャンセルされました。" & vbCrLf & "判別器側でも測定中止の操作を行ってください。")
            Else
                Call setMessage(3, "キャンセルされました。" & vbCrLf & "判別器の動作終了を確認してから次の操作を行ってください。")
            End If
            Me.Close()
            Me.Dispose() '2017-11-21追加
            System.GC.Collect() '2017-11-21追加
        End If
    End Sub
End Class
