Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

''' <summary>
''' Statistics dialog of frmS001 (統計): for the current grain type (cmdsw1), the number of samples
''' and the count, mean, minimum and maximum of the taste results, the thousand-grain weight and
''' the large-class weight ratios. It also holds the routines that print the classification table
''' and the taste results on frmS0034's per-sample sheet; they use frmS001's screen drawing.
''' </summary>
Public Class frmS002

    Private Sub frmS002_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As ADODB.Connection
        Dim Rs As ADODB.Recordset
        Dim sName As String
        Dim sDai() As String = {"大整粒", "大胴割粒", "大その他"}
        Dim sSyokumi() As String = {"食味値", "タンパク質", "水分", "アミロース", "脂肪酸度"}
        Dim sTitle() As String = sSyokumi
        Dim i As Integer

        Me.Cursor = Cursors.WaitCursor
        Select Case cmdsw1
            Case 0
                ' No fatty acid is measured for polished rice.
                cn = mCn2 : sName = "TDW" : Label1.Text = "精米"
                sDai = New String() {"大完全粒", "大砕粒", "大その他"}
                sSyokumi = New String() {"食味値", "タンパク質", "水分", "アミロース"}
                sTitle = sSyokumi
            Case 1
                cn = mCn4 : sName = "TDB" : Label1.Text = "玄米"
            Case 2
                cn = mCn6 : sName = "TDJ" : Label1.Text = "醸造用玄米"
            Case Else
                ' The other type has taste results only, under the names set in the master.
                cn = mCn8 : sName = "TDO" : Label1.Text = "その他"
                sDai = New String() {}
                sTitle = New String() {MasName_Syokumi, MasName_Tanpaku, MasName_Suibun, MasName_Amylose, MasName_Shibousando}
        End Select

        Rs = cn.Execute("SELECT COUNT(*) FROM " & sName & "_Main")
        Label1.Text = Label1.Text & "　サンプル数 " & Format(fncNullDataL(Rs.Fields(0).Value), "#,##0")
        Rs.Close()

        For i = 0 To UBound(sSyokumi)
            AddStat(cn, sName & "_食味判定", sSyokumi(i), sTitle(i))
        Next
        If sDai.Length > 0 Then
            AddStat(cn, sName & "_Main", "千粒重", "千粒重")
            For i = 0 To UBound(sDai)
                AddStat(cn, sName & "_重比測定値", sDai(i) & "重比", sDai(i) & " 重量比")
            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one row: the number of samples holding the column, then its mean, minimum and maximum
    ''' (blank when none holds it).
    ''' </summary>
    Private Sub AddStat(ByVal cn As ADODB.Connection, ByVal sTable As String, ByVal sCol As String, ByVal sTitle As String)
        Dim Rs As ADODB.Recordset
        Dim vData As Object
        Dim i As Integer

        Rs = cn.Execute("SELECT COUNT(" & sCol & "), AVG(" & sCol & "), MIN(" & sCol & "), MAX(" & sCol & ") FROM " & sTable)
        With ListView1.Items.Add(sTitle)
            .SubItems.Add(Format(fncNullDataL(Rs.Fields(0).Value), "#,##0"))
            For i = 1 To 3
                vData = Rs.Fields(i).Value
                .SubItems.Add(IIf(IsDBNull(vData) OrElse vData Is Nothing, "", Format(fncNullDataD(vData), "#,##0.0")))
            Next
        End With
        Rs.Close()
    End Sub

    Private Sub SSRibbon_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSRibbon_Close.Click
        Me.Close()
    End Sub

#Region "単票印刷（frmS0034）"
    ' Parts of frmS001's screen drawings (screen pixels) that hold the classification tables.
    Private ReadOnly rcDaibun As New Rectangle(0, 86, 334, 250)
    Private ReadOnly rcTyubun As New Rectangle(0, 60, 334, 292)
    Private ReadOnly rcSyobunW As New Rectangle(0, 0, 310, 352)
    Private ReadOnly rcSyobun As New Rectangle(0, 0, 310, 552)

    ''' <summary>
    ''' Prints the part src of a screen drawing, scaled to fit dest (mm on the sheet) at its top left.
    ''' The drawing is made on a bitmap at three pixels per screen pixel, so that it keeps the
    ''' screen's pixel fonts and layout whatever the printer's units.
    ''' </summary>
    Private Sub PrintScreen(ByVal e As PrintPageEventArgs, ByVal draw As Action(Of Graphics), ByVal src As Rectangle, ByVal dest As RectangleF)
        Dim s As Single = Math.Min(dest.Width / src.Width, dest.Height / src.Height)
        Using bmp As New Bitmap(src.Width * 3, src.Height * 3)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.ScaleTransform(3, 3)
                g.TranslateTransform(-src.X, -src.Y)
                draw(g)
            End Using
            e.Graphics.DrawImage(bmp, New RectangleF(dest.X, dest.Y, src.Width * s, src.Height * s))
        End Using
    End Sub

    ''' <summary>
    ''' Prints a classification table with frmS001's screen routine: the screen's value array is
    ''' replaced by values while it draws (both use the same indexes). The table goes in the box
    ''' frmS0034.Migiue draws, x 82 to 196 and y 28 to 113 mm, top mm lower.
    ''' </summary>
    Private Sub PrintBunrui(ByVal e As PrintPageEventArgs, ByRef screen() As String, ByVal values() As String, _
                            ByVal draw As Action(Of Graphics), ByVal src As Rectangle, Optional ByVal top As Single = 0)
        Dim keep() As String = screen
        screen = values
        Try
            PrintScreen(e, draw, src, New RectangleF(84, 30 + top, 110, 81 - top))
        Finally
            screen = keep
        End Try
    End Sub

    Public Sub W_Daibun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtWDbunrui, values, Sub(g) frmS001.Draw_精米大分類(g), rcDaibun)
    End Sub

    Public Sub W_Tyubun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtWTbunrui, values, Sub(g) frmS001.Draw_精米中分類(g), rcTyubun)
    End Sub

    Public Sub W_Syobun(ByVal e As PrintPageEventArgs, ByVal values() As String, ByVal top As Integer)
        PrintBunrui(e, frmS001.txtWSbunrui, values, Sub(g) frmS001.Draw_精米小分類(g, 0), rcSyobunW, top)
    End Sub

    Public Sub B_Daibun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtBDbunrui, values, Sub(g) frmS001.Draw_玄米大分類(g), rcDaibun)
    End Sub

    Public Sub B_Tyubun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtBTbunrui, values, Sub(g) frmS001.Draw_玄米中分類(g), rcTyubun)
    End Sub

    Public Sub B_Syobun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtBSbunrui, values, Sub(g) frmS001.Draw_玄米小分類(g, 0), rcSyobun)
    End Sub

    Public Sub J_Daibun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtJDbunrui, values, Sub(g) frmS001.Draw_醸造大分類(g), rcDaibun)
    End Sub

    Public Sub J_Tyubun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtJTbunrui, values, Sub(g) frmS001.Draw_醸造中分類(g), rcTyubun)
    End Sub

    Public Sub J_Syobun(ByVal e As PrintPageEventArgs, ByVal values() As String)
        PrintBunrui(e, frmS001.txtJSbunrui, values, Sub(g) frmS001.Draw_醸造小分類(g, 0), rcSyobun)
    End Sub

    ''' <summary>
    ''' Prints the taste results that frmS0034.makeSyokumiPrint has put in frmS001, with frmS001's
    ''' 食味判定値_Paint, at 0.2 mm per screen pixel: centred right of the divider (x 196, or 190 for
    ''' the taste-only sheet, to 276.5) and offset mm below the title line at y 28.
    ''' </summary>
    Public Sub DrawSyokumi(ByVal e As PrintPageEventArgs, ByVal offset As Integer)
        Dim x As Single = IIf(cmdsw1 = 3, 190, 196)
        PrintScreen(e, Sub(g) frmS001.食味判定値_Paint(cmdsw1 <> 0, g, -340), New Rectangle(0, 96, 275, 234), _
                    New RectangleF(x + (276.5F - x - 55) / 2, 28 + offset, 55, 46.8F))
    End Sub
#End Region

End Class
