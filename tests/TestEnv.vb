Imports System.IO

' Starts the program behind the USB-key licence check, doing what Form_Main_Load does after it
' (getInifile, setConect, db_ver_proc) on fresh databases made from src/Database, and answers the
' message boxes the program shows.
Friend Module TestEnv
    Public DataDir As String
    Public Messages As New List(Of String)
    Public Const Refusal As String = "USBキーが外れています" & vbNewLine & "USBキーをパソコンに差し込み、OKボタンをクリックするか" & vbNewLine & "そのままOKボタンをクリックして終了してください。"
    ' The licence check refuses here (no key): it shows Refusal and calls App_End, whose Application.Exit
    ' asks every open form to close. This form of the tests, opened before the screens, declines (each
    ' request counted in ExitCalls), so a screen stays open and its handler goes on past the check
    ' with its dialogs shown: the tests begin behind the check through the real buttons.
    Public ExitCalls As Integer
    Private WithEvents keeper As Form
    Private answerWith As DialogResult = DialogResult.OK
    Private WithEvents tmrAnswer As Timer

    Public ReadOnly Property RepoDir As String
        Get
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        End Get
    End Property

    ' Makes the five .mdb files from the shipped SQL, as the README step does.
    Public Sub MakeDatabases(ByVal strDir As String)
        Directory.CreateDirectory(strDir)
        For Each d In {"Master", "WData", "BData", "JData", "OData"}
            File.Delete(Path.Combine(strDir, d & ".mdb"))
            Dim p As New Process
            p.StartInfo = New ProcessStartInfo("sh", "-c ""sqlite3 '" & Path.Combine(strDir, d & ".mdb") & "' < '" & Path.Combine(RepoDir, "src/Database/" & d & ".sql") & "'""")
            p.StartInfo.UseShellExecute = False
            p.Start()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("sqlite3 failed for " & d)
        Next
    End Sub

    Private Sub CloseConnections()
        For Each cn In {mCn1, mCn2, mCn3, mCn4, mCn5, mCn6, mCn7, mCn8, mCn9}
            If cn.State <> 0 Then cn.Close()
        Next
    End Sub

    Public Sub Start(Optional ByVal rice As Integer = 0)
        CloseConnections()
        DataDir = Path.Combine(Path.GetTempPath(), "s001test", Guid.NewGuid.ToString("N"))
        MakeDatabases(DataDir)
        File.WriteAllText(Path.Combine(Application.StartupPath, "alvotec.ini"), _
            "[SaveFolder]" & vbCrLf & "Save=" & DataDir & vbCrLf & "[LAN]" & vbCrLf & "Address=127.0.0.1" & vbCrLf & _
            "[SoftNo]" & vbCrLf & "No=12345" & vbCrLf)     ' what Init_USBKEY keeps there once the USB key gave it
        getInifile()
        setConect()
        If Not db_ver_proc() Then Throw New Exception("db_ver_proc refused the shipped databases")
        cmdsw1 = rice
        If keeper Is Nothing Then
            keeper = New Form With {.ShowInTaskbar = False}
            keeper.Show()
            keeper.Hide()
        End If
        ExitCalls = 0
        Messages.Clear()
        For Each t In dialogTimers : t.Dispose() : Next
        dialogTimers.Clear()
        dialogFailure = Nothing
        Answer(DialogResult.OK)
    End Sub

    Private Sub keeper_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles keeper.FormClosing
        If e.CloseReason = CloseReason.ApplicationExitCall Then ExitCalls += 1
        e.Cancel = True
    End Sub

    ' The menu as the start shows it: a new Form_Main, whose Form_Main_Load (past the licence check's
    ' refusal) opens the connections again.
    Public Function Menu() As Form_Main
        CloseConnections()
        S001.My.MyProject.Forms.Form_Main = Nothing
        S001.My.MyProject.Forms.Form_Main.Show()
        Messages.Clear()
        ExitCalls = 0
        Return S001.My.MyProject.Forms.Form_Main
    End Function

    ' Every message box shown from now on is recorded in Messages and closed with this answer (one
    ' with an OK button alone, with OK).
    Public Sub Answer(ByVal result As DialogResult)
        answerWith = result
        If tmrAnswer Is Nothing Then
            tmrAnswer = New Timer With {.Interval = 50}
            tmrAnswer.Start()
        End If
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                Dim buttons = f.GetType.GetField("msgbox_buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                f.DialogResult = If(CType(buttons, MessageBoxButtons) = MessageBoxButtons.OK, DialogResult.OK, answerWith)
            End If
        Next
    End Sub
    ' Calls a member of the program as its handler does, private ones included.
    Public Function Run(ByVal o As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return o.GetType.GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(o, args)
    End Function

    Public Sub SetField(ByVal o As Object, ByVal name As String, ByVal v As Object)
        o.GetType.GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(o, v)
    End Sub

    ' Runs act on the form shown next that match picks (inside its ShowDialog); a failure closes the
    ' form and is thrown by CheckDialogs.
    Public Sub WhenShown(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        dialogTimers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso match(x))
                               If f Is Nothing Then Exit Sub
                               t.Dispose()
                               Try
                                   act(f)
                               Catch ex As Exception
                                   dialogFailure = If(dialogFailure, ex)
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub
    Private dialogFailure As Exception, dialogTimers As New List(Of Timer)

    Public Sub WhenShown(ByVal f As Form, ByVal act As Action)
        WhenShown(Function(x) x Is f, Sub(x) act())
    End Sub

    Public Sub CheckDialogs()
        If dialogFailure IsNot Nothing Then Throw New Exception("in a dialog", dialogFailure)
    End Sub

    ' The next print dialog is answered OK.
    Public Sub AcceptPrintDialog()
        WhenShown(Function(x) x.GetType.DeclaringType Is GetType(CommonDialog), Sub(x) CType(x.AcceptButton, Button).PerformClick())
    End Sub

    ' The text of the PDF holding marker that the printer (stubs/printer.sh: CUPS to ~/PDF) wrote after
    ' since; the PDF is moved to DataDir/sheet.pdf.
    Public Function Printed(ByVal since As Date, ByVal marker As String) As String
        Dim dir = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF"), sheet = Path.Combine(DataDir, "sheet.pdf")
        For i = 1 To 300
            For Each pdf In If(Directory.Exists(dir), New DirectoryInfo(dir).GetFiles("*.pdf"), {}).Where(Function(x) x.LastWriteTime >= since.AddSeconds(-1) AndAlso x.Length > 0)
                Threading.Thread.Sleep(500)
                Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim s = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                If s.Contains(marker) Then
                    File.Delete(sheet)
                    pdf.MoveTo(sheet)
                    Return s
                End If
            Next
            Threading.Thread.Sleep(100)
        Next
        Throw New Exception("no PDF was printed to " & dir)
    End Function
End Module
