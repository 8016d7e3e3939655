' Runs one measurement session and then closes itself. A one-shot Timer1 opens communication
' through m_objSyokumi, and Sokutei_Proc then steps through start, result retrieval, saving and
' status updates. m_bSokutei marks an open session, so the close handler can cancel it and end
' communication. The shared m_bCancelS flag gates each stage, and Timer2 animates the picture
' while the form is open.
Option Strict On
Option Explicit On

Public Class Form_SokuteiS
    Public m_objSyokumi As Class_Syokumi
    Private m_bSokutei As Boolean
    ''' <summary>
    ''' Frame index for Timer2, kept between 0 and 7.
    ''' </summary>
    Dim count As Short = 0

    Private Sub Form_SokuteiS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Raised for the form's lifetime; FormClosed lowers it again.
        flgSyokumiOpen = True

        ' Measurement begins on the first tick rather than inside Load, so Load returns before any
        ' communication starts.
        Timer1.Enabled = True
        m_bSokutei = False

    End Sub

    Private Sub Form_SokuteiS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        frmS001.UnLock_Syokumi_Proc()

        ' True only while Timer1_Tick is inside a session, so closing mid-measurement cancels and
        ' ends communication here. After a normal finish the flag is already False and nothing
        ' repeats.
        If m_bSokutei = True Then
            m_objSyokumi.Cancel()
            m_objSyokumi.Communication_End()
        End If

        flgSyokumiOpen = False
        frmS001.Activate()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim ret As Boolean

        ' Disabled first so the session runs only once.
        Timer1.Enabled = False
        SSRibbon_Cancel.Visible = True

        ret = m_objSyokumi.Communication_Start()
        If ret = True Then
            m_bSokutei = True
            Sokutei_Proc()
            m_objSyokumi.Communication_End()
            m_bSokutei = False
        End If

        ' The form closes whether or not communication started.
        Close()
        Dispose()

        GC.Collect()

    End Sub

    Private Sub Sokutei_Proc()

        Dim ret As Boolean

        ' Reset for each session. Each later stage runs only while the flag is still False, and a
        ' failed start or result read exits before saving.
        m_bCancelS = False

        If m_bCancelS = False Then
            Label1.Text = "測定中!!"
            Me.Update()
            ret = m_objSyokumi.Sokutei_Start()
            If ret = False Then Exit Sub
        End If

        If m_bCancelS = False Then
            Label1.Text = "測定結果の受信中!!"
            Me.Update()
            ret = m_objSyokumi.Get_Result()
            If ret = False Then
                setMessage(1, "食味計との通信に失敗しました。")
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        ' Hiding the button makes SyokumiSokutei_Cancel, reached by F5, do nothing while Data_Save
        ' runs.
        SSRibbon_Cancel.Visible = False

        If m_bCancelS = False Then
            Label1.Text = "測定結果の保存中!!"
            Me.Update()
            m_objSyokumi.Data_Save()
        End If

        Cursor.Current = Cursors.Default
        SSRibbon_Cancel.Visible = True

        If m_bCancelS = False Then
            Label1.Text = "測定終了!!"
            Me.Update()
        End If

    End Sub

    Private Sub SSRibbon_Cancel_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Cancel.Click

        Label1.Text = "キャンセル中!!"
        Me.Update()

        ' Closing afterwards raises FormClosed, which cancels again only if m_bSokutei is still
        ' True.
        m_objSyokumi.Cancel()
        m_bCancelS = True

        setMessage(3, "キャンセルされました。" & vbCrLf & "食味計の動作終了を確認してから次の操作を行ってください。")

        Close()
        Dispose()

        GC.Collect()
    End Sub

    Private Sub Form_SokuteiS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F5    '測定終了
                SyokumiSokutei_Cancel()
            Case Keys.F2    '穀粒判別
                ' F2 starts the other measurement on frmS001 only when its button is enabled, or
                ' cancels it if it is already open.
                If flgKokuryuOpen = False Then
                    If frmS001.SSRibbon1_1.Enabled = True Then
                        frmS001.KokuryuSokutei()
                    End If
                Else
                    Form_Sokutei.KokuryuSokutei_Cancel()
                End If
        End Select

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        Select Case count
            Case 0
                PictureBox1.Image = My.Resources.shokumi1
            Case 1
                PictureBox1.Image = My.Resources.shokumi2
            Case 2
                PictureBox1.Image = My.Resources.shokumi3
            Case 3
                PictureBox1.Image = My.Resources.shokumi4
            Case 4
                PictureBox1.Image = My.Resources.shokumi5
            Case 5
                PictureBox1.Image = My.Resources.shokumi6
            Case 6
                PictureBox1.Image = My.Resources.shokumi7
            Case 7
                PictureBox1.Image = My.Resources.shokumi8


        End Select
        ' Only a different, non-null previous frame is disposed, so the image just assigned stays
        ' usable.
        If oldImage IsNot Nothing AndAlso oldImage IsNot PictureBox1.Image Then
            oldImage.Dispose()
        End If

        ' Example: count 7 shows shokumi8, becomes 8, and wraps back to 0.
        count += CShort(1)
        If count > 7 Then
            count = 0
        End If

    End Sub

    Sub SyokumiSokutei_Cancel()

        ' Button visibility acts as the guard, so a cancel request while it is hidden is ignored.
        If SSRibbon_Cancel.Visible Then
            Label1.Text = "キャンセル中!!"
            Me.Update()

            m_bCancelS = True
            m_objSyokumi.Cancel()

            setMessage(3, "キャンセルされました。" & vbCrLf & "食味計の動作終了を確認してから次の操作を行ってください。")

            Close()
            Dispose()

            GC.Collect()
        End If

    End Sub

End Class
