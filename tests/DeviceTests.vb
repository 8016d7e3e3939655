Imports System.IO
Imports System.Reflection
Imports Xunit
Imports S001

' The instrument jobs of frmS001: 穀粒測定 (F2, Form_Sokutei), 食味測定 (F5, Form_SokuteiS), 排出 (F6),
' 放出 (F3, Form_Discharge) and 一括受信 (Form_Ikkatu), against the stand-ins of stubs/Devices started
' here on samples the tests describe. The handlers call Check_USBKEY, which refuses here (no key): the
' tests begin behind it with what each handler runs besides it, and the program's forms then run on
' their timers.
Public Class DeviceTests
    Implements IDisposable
    Private ReadOnly F As S001.My.MyProject.MyForms = S001.My.MyProject.Forms
    Private Shared ReadOnly Xs As String() = {"W", "B", "J", "O"}
    Private ReadOnly Pids As New List(Of Integer)
    Private ReadOnly Home As String = Environment.CurrentDirectory
    Private ReadOnly Port As Integer = FreePort()    ' for the discriminator's web server (--http)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each fm In Application.OpenForms.Cast(Of Form).ToList
            fm.Close()
        Next
        F.frmS001 = Nothing
        For Each p In {F.Form_RS232C.Port1, F.Form_RS232C.Port2}
            If p.IsOpen Then p.Close()
        Next
        For Each id In Pids
            Try
                Process.GetProcessById(id).Kill()
            Catch ex As ArgumentException
            End Try
        Next
        Environment.CurrentDirectory = Home
        Environment.SetEnvironmentVariable("ComSpec", Nothing)
        Class_LAN.mActive = 0
    End Sub

    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ' The discriminator's address made to answer: the shell's ping stand-in named by ComSpec, and the
    ' address of its web server as alvotec.ini's [LAN] Address gives it.
    Private Sub Lan()
        Environment.SetEnvironmentVariable("ComSpec", Path.Combine(RepoDir, "stubs/Devices/cmd"))
        LAN_Address = "127.0.0.1:" & Port
    End Sub

    ' The stand-ins on the samples given (lines split by "|"), in the folder the program then runs in
    ' (its ./COM1 and ./COM2); then the menu's globals and frmS001 shown.
    Private Sub Open(ByVal rice As Integer, ByVal grain As String, ByVal taste As String, Optional ByVal opt As String = "")
        Start(rice)
        Dim work = Path.Combine(DataDir, "work")
        Directory.CreateDirectory(work)
        If grain <> "" Then File.WriteAllText(Path.Combine(work, "grain.txt"), grain.Replace("|", vbLf))
        If taste <> "" Then File.WriteAllText(Path.Combine(work, "taste.txt"), taste.Replace("|", vbLf))
        Dim p = Process.Start(New ProcessStartInfo("sh", String.Format("""{0}"" ""{1}"" --real {2}", Path.Combine(RepoDir, "stubs/Devices/start.sh"), work, opt)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        For Each l In p.StandardOutput.ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Pids.Add(CInt(l.Split(" "c)(1)))
        Next
        p.WaitForExit()
        Environment.CurrentDirectory = work
        cmdsw1 = rice
        F.frmS001.Show()
        Application.DoEvents()
    End Sub

    Private Function Ctl(ByVal name As String) As Object
        Return F.frmS001.Controls.Find(name, True)(0)
    End Function
    Private Shared Function G(ByVal name As String) As Object
        Return GetType(modS001).GetField(name).GetValue(Nothing)
    End Function
    Private Shared Function Q(ByVal sql As String, Optional ByVal cn As ADODB.Connection = Nothing) As String
        Dim rs = If(cn, {mCn2, mCn4, mCn6, mCn8}(cmdsw1)).Execute(sql.Replace("TDx", "TD" & Xs(cmdsw1)))
        Dim l As New List(Of String)
        Do Until rs.EOF
            l.Add(String.Join(",", Enumerable.Range(0, rs.Fields.Count).Select(Function(c) Convert.ToString(rs.Fields(c).Value))))
            rs.MoveNext()
        Loop
        rs.Close()
        Return String.Join("|", l)
    End Function
    Private Shared Sub Wait(ByVal done As Func(Of Boolean), Optional ByVal secs As Integer = 60)
        Dim until = Date.Now.AddSeconds(secs)
        Do Until done()
            If Date.Now > until Then Throw New TimeoutException
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' What the handlers run after the check before their job: the input checks, the record on screen saved.
    Private Function Save() As Boolean
        Dim s = F.frmS001, dna = False
        If s.chkNyuryoku1() <> 0 OrElse s.chkNyuryoku2() <> 0 OrElse Not CBool(Run(s, "chkDNANyuryokuChk", dna)) Then Return False
        s.updSyoki()
        CallByName(s, "updData" & Xs(cmdsw1), CallType.Method, dna)
        getSyokiti()
        Return True
    End Function

    ' 追加 (F11) after its check: a new sample, the list read again and the new one (the first) shown.
    Private Sub Add()
        Dim x = Xs(cmdsw1)
        Assert.True(Save())
        CallByName(F.frmS001, "insData" & x, CallType.Method)
        Dim list = {mRs2, mRs4, mRs104, mRs204}(cmdsw1)
        If list.State Then list.Close()
        If CInt(GetType(modS001).GetMethod("getMeisai" & x).Invoke(Nothing, Nothing)) = 0 Then CallByName(F.frmS001, "dspMeisai" & x, CallType.Method)
    End Sub

    ' 穀粒測定 (SSRibbon1_1, F2): what KokuryuSokutei runs besides its check, then Form_Sokutei measuring
    ' on its timer until it closes; act runs once it is shown.
    Private Sub Kokuryu(Optional ByVal act As Action(Of Form_Sokutei) = Nothing)
        Dim s = F.frmS001, k = 2 * cmdsw1 + 1
        Class_LAN.Communication_CheckExistLAN()
        Run(s, "fncLockUnlock", False, 1S)
        SetField(s, "blnKsokutei", True)
        Gamen = "測定"
        Assert.False(CBool(Run(s, "CheckRecordNull")))
        Assert.True(Save())
        Dim o As New Class_Sokutei With {.m_nRiceMode = {1, 0, 2}(cmdsw1), .m_nSoftNo = G("svKey" & k), .m_nSampleNo = G("svKey" & (k + 1))}
        If Ctl("optSmode_0").Checked Then
            o.m_nSokuteiMode = 1 : o.m_nSokuteiTime = CLng(s.txtSokuteitm.Value)
        ElseIf Ctl("optSmode_1").Checked Then
            o.m_nSokuteiMode = 2 : o.m_nSokuteiKazu = CLng(s.txtTubust.Value)
        Else
            o.m_nSokuteiMode = 3
        End If
        o.m_bSokuteiGazou1 = Ctl("chkOmote").Checked : o.m_bSokuteiGazou3 = Ctl("chkOmote2").Checked : o.m_bSokuteiGazou2 = Ctl("chkDoukatu").Checked
        o.m_bSokuteiGazou4 = Ctl("chkAtumi").Checked : o.m_bSokuteiGazou5 = Ctl("chkUra").Checked
        Dim fm = F.Form_Sokutei
        fm.m_objSokutei = o
        fm.m_bAuto = False
        fm.Show(s)
        If act IsNot Nothing Then act(fm)
        Wait(Function() fm.IsDisposed)
        Assert.True(s.SSRibbon1_1.Enabled)
    End Sub

    ' What a grain measurement saved for sample no: counts, receipt, length mean; the detail rows (count,
    ' mean length, class sum), the image table and feature rows (count, class sum); the image sizes.
    Private Function Saved(ByVal no As Integer) As String
        Dim x = Xs(cmdsw1), dir = GetDatailPath(SOFTNO, no) & "\"
        Dim r = Q("SELECT 測定粒数, 受付番号, 胴割粒, 砕粒, 長さ平均値 FROM TDx_Main, TDx_粒測定値, TDx_長さ分布 WHERE TDx_Main.サンプルNo = " & no & " AND TDx_粒測定値.サンプルNo = " & no & " AND TDx_長さ分布.サンプルNo = " & no)
        Dim cn As New ADODB.Connection
        cn.Open("provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dir & x & "Detail.mdb;")
        r &= " " & Q("SELECT COUNT(*), ROUND(AVG(Length), 2), SUM(Hanbetsu) FROM " & x & "Detail", cn) & " " & Q("SELECT COUNT(*), SUM(Syubetu) FROM " & x & "Gazou", cn)
        cn.Close()
        If File.Exists(dir.Replace("\", "/") & x & "Feature.mdb") Then
            cn.Open("provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dir & x & "Feature.mdb;")
            r &= " " & Q("SELECT COUNT(*), SUM(FDname15) FROM TD_Source", cn)
            cn.Close()
        End If
        For i = 1 To 5
            Dim jpg = (dir & x & "_" & i & ".jpg").Replace("\", "/")
            If File.Exists(jpg) Then
                Using b As New Bitmap(jpg)
                    r &= " " & i & ":" & b.Width & "x" & b.Height
                End Using
            End If
        Next
        Return r
    End Function

    ' The discriminator's grain kind for each screen (1 for 精米, 0 for 玄米, 2 for 醸造用玄米).
    Private Shared Function Kind(ByVal rice As Integer) As String
        Return " --kind " & {1, 0, 2}(rice)
    End Function

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2)>
    Public Sub Grain_measurement_saves_results_details_features_and_images(ByVal rice As Integer)
        Dim crack = {3, 11, 13}(rice), broken = {12, 10, 12}(rice)
        Open(rice, String.Format("counts=1:30,{0}:3,{1}:2 length=5.1 width=2.85 thick=2.05 white=41.5 receipt=12|counts=1:20,{1}:5 length=4.9 receipt=13", crack, broken), "", Kind(rice))
        mCn1.Execute("UPDATE 初期値 SET 特徴量受信 = -1")     ' as the settings screen stores it
        Ctl("optSmode_2").Checked = True
        For Each n In {"chkOmote", "chkDoukatu", "chkOmote2", "chkAtumi"}
            Ctl(n).Checked = n <> "chkDoukatu"
        Next
        Add()
        Kokuryu()
        Add()
        Kokuryu()
        Assert.Empty(Messages)
        Assert.Equal("25", {F.frmS001.txtWDbunrui(13), F.frmS001.txtBDbunrui(10), F.frmS001.txtJDbunrui(19)}(rice))
        Dim c1 = 30 + 3 * crack + 2 * broken, c2 = 20 + 5 * broken, jpg = " 1:1320x5940 3:1320x5940 4:1320x5940"
        Assert.Equal(String.Format("35,12,3,2,5.1 35,5.1,{0} 35,{0} 35,{0}", c1) & jpg, Saved(1))
        Assert.Equal(String.Format("25,13,0,5,4.9 25,4.9,{0} 25,{0} 25,{0}", c2) & jpg, Saved(2))
    End Sub

    ' In transmissive mode (玄米) the damaged-grain group 中被害粒 counts その他被害粒 (class 19) too.
    <Fact>
    Public Sub Transmissive_damaged_grain_group_counts_other_damaged_grains()
        Open(1, "counts=1:30,10:2,19:4 receipt=12", "", Kind(1))
        Ctl("optSmode_2").Checked = True
        Add()
        Kokuryu()
        Assert.Equal("6,4", Q("SELECT 中被害粒, その他被害粒 FROM TDx_粒測定値 WHERE サンプルNo = 1"))
    End Sub

    ' The five pictures of a measurement over LAN, 20 grains a row.
    Private Shared Function Jpegs(ByVal height As Integer) As String
        Return String.Concat(Enumerable.Range(1, 5).Select(Function(i) " " & i & ":1320x" & height))
    End Function

    ' With its address answering, the images come from the discriminator's web server, the rear one too.
    <Fact>
    Public Sub Grain_measurement_takes_the_images_over_LAN_when_the_address_answers()
        Open(0, "counts=1:30,3:3,12:2 length=5.1 receipt=12|counts=1:20,12:5 length=4.9 receipt=13", "", Kind(0) & " --http " & Port)
        Lan()
        Ctl("optSmode_2").Checked = True
        For Each n In {"chkOmote", "chkDoukatu", "chkOmote2", "chkAtumi", "chkUra"}
            Ctl(n).Checked = True
        Next
        Add()
        Kokuryu()
        Add()
        Kokuryu()
        Assert.Empty(Messages)
        Assert.Equal("*", F.frmS001.Label_NewMachine.Text)
        Assert.Equal("35,12,3,2,5.1 35,5.1,63 35,63" & Jpegs(238), Saved(1))
        Assert.Equal("25,13,0,5,4.9 25,4.9,80 25,80" & Jpegs(238), Saved(2))
    End Sub

    ' A counted run for more grains than the sample holds is refused by the device and reported; one
    ' for fewer saves that many; a measurement cancelled while the device sends saves nothing.
    <Fact>
    Public Sub Counted_grain_measurement_reports_a_short_sample_and_cancel_saves_nothing()
        Open(0, "counts=1:30,3:3,12:2 receipt=12|counts=1:15,12:10 length=4.9 receipt=13", "", Kind(0))
        Ctl("optSmode_1").Checked = True
        Add()
        F.frmS001.txtTubust.Value = 50
        Kokuryu()
        Assert.Equal({"サンプルが不足しています。"}, Messages)
        Assert.Equal("0,0", Q("SELECT 測定粒数, 受付番号 FROM TDx_Main"))
        F.frmS001.txtTubust.Value = 20
        Kokuryu()
        Assert.StartsWith("20,13,0,5,4.9 20,4.9,75 20,75 1:1320x5940", Saved(1))
        Add()
        Ctl("optSmode_2").Checked = True
        Kokuryu(Sub(fm)
                    Dim t As New Timer With {.Interval = 10}
                    AddHandler t.Tick, Sub()
                                           If Not fm.Label1.Text.Contains("画像受信中") Then Exit Sub
                                           t.Stop()
                                           fm.SSRibbon_Cancel.PerformClick()
                                       End Sub
                    t.Start()
                End Sub)
        Assert.Equal("キャンセルされました。" & vbCrLf & "判別器側でも測定中止の操作を行ってください。", Messages.Last)
        Assert.Equal("0,0|20,13", Q("SELECT 測定粒数, 受付番号 FROM TDx_Main ORDER BY サンプルNo DESC"))
    End Sub

    ' 食味測定 (Ssokuteibutton, F5): what Ssokutei runs besides its check, then Form_SokuteiS measuring
    ' on its timer until it closes.
    Private Sub Syokumi()
        Dim s = F.frmS001
        Run(s, "fncLockUnlock", False, 2S)
        SetField(s, "blnSsokutei", True)
        Gamen = "測定"
        Assert.False(CBool(Run(s, "CheckRecordNull")))
        Assert.True(Save())
        Dim fm = F.Form_SokuteiS
        fm.m_objSyokumi = New Class_Syokumi With {.m_nSoftNo = SOFTNO, .m_nSampleNo = CInt(s.txtSampleno.Text)}
        fm.Show(s)
        Wait(Function() fm.IsDisposed)
        Assert.True(Ctl("Ssokuteibutton").Enabled)
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2), InlineData(3)>
    Public Sub Taste_measurement_saves_what_the_analyser_sent(ByVal rice As Integer)
        Open(rice, "", "p=3 receipt=34 amylose=19.5 protein=6.8 dw=A moisture=15.0 fat=12.0 score=75|p=4 receipt=35 amylose=20.1 protein=7.2 dw=B moisture=14.8 fat=13.5 score=68")
        Add()
        Syokumi()
        Add()
        Syokumi()
        Assert.Empty(Messages)
        Dim fat = Function(v As String) If(rice = 0, "0", v)
        Assert.Equal("1,34,75,19.5,6.8,15,A," & fat("12") & "|2,35,68,20.1,7.2,14.8,B," & fat("13.5"),
                     Q("SELECT サンプルNo, 食味測定受付番号, 食味値, アミロース, タンパク質, 水分, DWA区分, 脂肪酸度 FROM TDx_食味判定 ORDER BY サンプルNo"))
        Assert.Equal("2", F.frmS001.txtSampleno.Text)
    End Sub

    ' With no analyser on its port the measurement is refused with a message and nothing is saved.
    <Fact>
    Public Sub Taste_measurement_without_the_analyser_reports_it()
        Open(1, "", "")
        Add()
        Syokumi()
        Assert.Equal({"RS232Cケーブルが接続されていません。" & vbCrLf & "または食味計の電源がオフになっています。"}, Messages)
        Assert.Equal("1,0,0", Q("SELECT サンプルNo, 食味値, 食味測定受付番号 FROM TDx_食味判定"))
    End Sub

    ' The stand-in's log once it holds text (it writes each command it takes).
    Private Function Log(ByVal dev As String, ByVal text As String) As String
        Dim f = Path.Combine(DataDir, "work", dev & ".log")
        Wait(Function() File.ReadAllText(f).Contains(text), 10)
        Return File.ReadAllText(f)
    End Function

    ' 排出 (F6, no check) discharges the taste analyser; 放出 (F3) after its check opens Form_Discharge,
    ' whose Start and Stop drive the discriminator and whose closing stops a running discharge.
    <Fact>
    Public Sub Discharge_of_both_instruments()
        Open(0, "counts=1:10", "score=70")
        Add()
        Run(F.frmS001, "OnKeyDown", New KeyEventArgs(Keys.F6))
        Assert.Equal({"粒食味計の排出を行います。"}, Messages)
        Assert.Contains("taste: sample discharged", Log("taste", "discharged"))
        Assert.True(Save())
        Dim d = F.Form_Discharge
        d.m_objSokutei = New Class_Sokutei
        WhenShown(Function(x) x Is d, Sub(x)
                                          d.SSRibbon_Start.PerformClick()
                                          d.SSRibbon_Stop.PerformClick()
                                          d.SSRibbon_Start.PerformClick()
                                          d.SSRibbon_Close.PerformClick()
                                      End Sub)
        d.ShowDialog(F.frmS001)
        CheckDialogs()
        d.Close()
        d.Dispose()
        Dim cmds = Log("grain", "stopped").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains("DISCHARGE"))
        Assert.Equal({"grain: >DISCHARGE /1", "grain: >DISCHARGE /0", "grain: >DISCHARGE /1", "grain: >DISCHARGE /0"}, cmds)
        Assert.Empty(Messages.Skip(1))
    End Sub

    ' 一括受信 (optSokutei2, no check): Form_Ikkatu started; its report is returned once it is closed.
    Private Function Ikkatu() As String
        Dim text = ""
        WhenShown(Function(x) TypeOf x Is Form_Ikkatu, Sub(x)
                                                           Dim fi = CType(x, Form_Ikkatu)
                                                           fi.SSRibbon_Start.PerformClick()
                                                           text = fi.Label1.Text
                                                           fi.SSRibbon_Close.PerformClick()
                                                       End Sub)
        Ctl("optSokutei2").PerformClick()
        CheckDialogs()
        Return text
    End Function

    ' The measurements kept in the discriminator are saved as new samples, except one already measured
    ' into a sample; over serial, or with the address answering (a device keeping 10000, /H 512), from its
    ' web server.
    <Theory>
    <InlineData(0, False), InlineData(1, False), InlineData(2, False), InlineData(0, True)>
    Public Sub Batch_receive_saves_new_measurements_and_skips_saved_ones(ByVal rice As Integer, ByVal web As Boolean)
        Dim crack = {3, 11, 13}(rice)
        Open(rice, "counts=1:30,{0}:3 receipt=21|counts=1:20,{0}:5 receipt=22|counts=1:10 receipt=23".Replace("{0}", CStr(crack)), "", Kind(rice) & " --logged" & If(web, " --http " & Port & " --flags 512", ""))
        If web Then Lan()
        Add()
        Kokuryu()
        Assert.Equal("一括受信完了しました。", Ikkatu())
        Assert.Empty(Messages)
        Assert.Equal("1,21,33,3|2,21,33,3|3,22,25,5|4,23,10,0", Q("SELECT TDx_Main.サンプルNo, 受付番号, 測定粒数, 胴割粒 FROM TDx_Main, TDx_粒測定値 WHERE TDx_Main.サンプルNo = TDx_粒測定値.サンプルNo ORDER BY TDx_Main.サンプルNo"))
        If web Then Assert.Equal("25,22,5,0,5 25,0,35 25,35" & Jpegs(238), Saved(3))
    End Sub

    ' From a device with the CF card (/H 256) each new measurement's images (/H 1, 4, 8: pictures 1, 3, 4)
    ' and features come by ?CFFILE: the images are saved, the features land in BDetail.mdb, and the first
    ' grain is drawn in the colour the device took it in.
    <Fact>
    Public Sub Batch_receive_takes_images_and_features_from_the_CF_card()
        Open(1, "counts=1:30,11:3 length=5.1 width=2.85 white=41.5 spread=0 receipt=21|counts=1:20 receipt=22", "", Kind(1) & " --logged --flags 269")
        Add()
        Assert.Equal("一括受信完了しました。", Ikkatu())
        Assert.Empty(Messages)
        Dim jpg = " 1:1320x5940 3:1320x5940 4:1320x5940"
        Assert.Equal("33,21,3,0,5.1 33,5.1,63 33,63" & jpg, Saved(2))
        Assert.Equal("20,22,0,0,5 20,5,20 20,20" & jpg, Saved(3))
        Using b As New Bitmap((GetDatailPath(SOFTNO, 2) & "\B_1.jpg").Replace("\", "/"))
            Dim c = b.GetPixel(12, 38)      ' the first grain's middle: whiteness 41.5 taken as R, G 166 and B 141
            Assert.True(Math.Abs(c.R - 166) + Math.Abs(c.G - 166) + Math.Abs(c.B - 141) <= 12, c.ToString)
        End Using
    End Sub
End Class
