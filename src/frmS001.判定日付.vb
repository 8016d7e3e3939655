' Draws the measurement results onto a supplied Graphics or a control's own surface, using fixed
' pixel coordinates. The form field cmdsw1 selects one of four modes. In 食味判定値_Paint, the mode
' picks a flag byte from modS001, and each set bit adds one labelled value row, stacked down from
' a running Y. The two 日付 painters draw a two-row label and boxed-value block at a caller-given
' position. CheckRecordNull uses the same mode numbers to pick which saved-record count to test.
Partial Public Class frmS001
	Inherits System.Windows.Forms.Form

    '画面表示用の変数

    Public Sub 食味判定値_Paint(ByVal bSibousando As Boolean, ByRef g As Graphics, ByVal iOffsetX As Integer)
        With g

            ' Centred horizontally and bottom-aligned. NoClip lets the text spill past its
            ' rectangle. Only the D/W/A value uses this format.
            Dim SF As New StringFormat(StringFormatFlags.NoClip)
            SF.Alignment = StringAlignment.Center
            SF.LineAlignment = StringAlignment.Far

            ' Right- and bottom-aligned, so numeric values sit against the right edge of their
            ' bordered boxes.
            Dim SR As New StringFormat
            SR.Alignment = StringAlignment.Far
            SR.LineAlignment = StringAlignment.Far

            ' Left-aligned and vertically centred. Used for captions and units.
            Dim SN As New StringFormat(StringFormatFlags.NoClip)
            SN.Alignment = StringAlignment.Near
            SN.LineAlignment = StringAlignment.Center

            ' Sizes are given in pixels to match the hard-coded pixel rectangles below.
            Dim font1 As New Font("MS UI Gothic", 16, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim font2 As New Font("MS UI Gothic", 24, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim font3 As New Font("MS UI Gothic", 32, FontStyle.Bold, GraphicsUnit.Pixel)

            Dim X%, Y%
            ' X shifts every rectangle sideways. Y starts at 98 and grows only after a row is
            ' drawn, so rows that are turned off leave no gap.
            X = iOffsetX
            Y = 98

            Dim MasFlags As Byte
            ' Modes 0 to 3 each read their own flag byte. Any other value gives 0, so no row is
            ' drawn and only the drawing objects are created and freed.
            Select Case cmdsw1
                Case 0
                    MasFlags = modS001.MasFlags_W
                Case 1
                    MasFlags = modS001.MasFlags_B
                Case 2
                    MasFlags = modS001.MasFlags_J
                Case 3
                    MasFlags = modS001.MasFlags_O
                Case Else
                    MasFlags = 0
            End Select

            ' The masked Byte is converted to Boolean, so any non-zero result counts as set.
            If (MasFlags And &H1) Then

                ' In mode 3 the caption comes from modS001 and gets a wider box (340, width 100).
                ' Other modes use fixed text at 350 with width 76.
                If cmdsw1 = 3 Then
                    .DrawString(modS001.MasName_Syokumi, font1, Brushes.Black, New Rectangle(340 + X, Y + 12, 100, 18), SN)
                Else
                    .DrawString("食味値", font1, Brushes.Black, New Rectangle(350 + X, Y + 12, 76, 18), SN)
                End If


                ' The value box runs from 432 to 513. The unit caption starts just after it, at
                ' 515.
                .DrawString(txtSyokumiti, font3, Brushes.Black, New Rectangle(432 + X, Y, 82, 37), SR)
                .DrawString("point", font1, Brushes.Black, New Rectangle(515 + X, Y + 13, 58, 21), SN)
                .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 82, 37))
                ' Row height 37 plus a 6-pixel gap. For example, a first row at Y=98 moves the
                ' next row to 141.
                Y = Y + 43

            End If

            ' This row is taller than the others. The D/W/A caption sits at Y, and both value
            ' boxes drop to Y+20 beneath it.
            If (MasFlags And &H2) Then
                If cmdsw1 = 3 Then
                    .DrawString(modS001.MasName_Tanpaku, font1, Brushes.Black, New Rectangle(340 + X, Y + 33, 100, 18), SN)
                Else
                    .DrawString("タンパク質", font1, Brushes.Black, New Rectangle(350 + X, Y + 33, 76, 18), SN)
                End If

                ' Mode 3 draws no % unit and widens the value box from 82 to 97, which fills the
                ' space the unit would take.
                If cmdsw1 <> 3 Then

                    .DrawString(txtTanpaku, font3, Brushes.Black, New Rectangle(432 + X, Y + 20, 82, 37), SR)

                    .DrawString("%", font2, Brushes.Black, New Rectangle(515 + X, Y + 31, 27, 27), SN)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y + 20, 82, 37))
                Else
                    .DrawString(txtTanpaku, font3, Brushes.Black, New Rectangle(432 + X, Y + 20, 97, 37), SR)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y + 20, 97, 37))

                End If

                ' Second box to the right of the main value, from 545 to 585, with its text
                ' centred through SF.
                .DrawString("D/W/A", font1, Brushes.Black, New Rectangle(536 + X, Y, 75, 18), SN)
                .DrawString(txtDWA, font3, Brushes.Black, New Rectangle(545 + X, Y + 20, 41, 37), SF)
                .DrawRectangle(Pens.Black, New Rectangle(545 + X, Y + 20, 41, 37))
                ' 63 = the 20-pixel drop + the 37-pixel box + a 6-pixel gap. For example, Y=141
                ' becomes 204.
                Y = Y + 63
            End If

            If (MasFlags And &H4) Then
                If cmdsw1 = 3 Then
                    .DrawString(modS001.MasName_Suibun, font1, Brushes.Black, New Rectangle(340 + X, Y + 12, 100, 18), SN)
                Else
                    .DrawString("水分", font1, Brushes.Black, New Rectangle(350 + X, Y + 12, 76, 18), SN)
                End If
                ' Same mode-3 rule as the protein row: no % unit and a 97-wide box.
                If cmdsw1 <> 3 Then
                    .DrawString(txtSuibun, font3, Brushes.Black, New Rectangle(432 + X, Y, 82, 37), SR)
                    .DrawString("%", font2, Brushes.Black, New Rectangle(515 + X, Y + 10, 27, 27), SN)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 82, 37))
                Else
                    .DrawString(txtSuibun, font3, Brushes.Black, New Rectangle(432 + X, Y, 97, 37), SR)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 97, 37))
                End If
                Y = Y + 43
            End If


            If (MasFlags And &H8) Then
                If cmdsw1 = 3 Then
                    .DrawString(modS001.MasName_Amylose, font1, Brushes.Black, New Rectangle(340 + X, Y + 11, 100, 18), SN)
                Else
                    .DrawString("アミロース", font1, Brushes.Black, New Rectangle(350 + X, Y + 11, 76, 18), SN)
                End If


                ' Same layout as the water row, with only the caption's vertical offset (11)
                ' differing.
                If cmdsw1 <> 3 Then
                    .DrawString(txtAmirosu, font3, Brushes.Black, New Rectangle(432 + X, Y, 82, 37), SR)
                    .DrawString("%", font2, Brushes.Black, New Rectangle(515 + X, Y + 11, 27, 27), SN)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 82, 37))
                Else
                    .DrawString(txtAmirosu, font3, Brushes.Black, New Rectangle(432 + X, Y, 97, 37), SR)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 97, 37))
                End If
                Y = Y + 43
            End If

            ' The Boolean argument is converted to -1 or 0 in this And. For example, 16 And -1 =
            ' 16, which is set, while 16 And 0 = 0. So the row appears only when bit &H10 is set
            ' and the caller passes True.
            If (MasFlags And &H10) And (bSibousando = True) Then

                If cmdsw1 = 3 Then
                    .DrawString(modS001.MasName_Shibousando, font1, Brushes.Black, New Rectangle(340 + X, Y + 16, 100, 18), SN)
                Else
                    .DrawString("脂肪酸度", font1, Brushes.Black, New Rectangle(350 + X, Y + 16, 76, 18), SN)
                End If

                If cmdsw1 <> 3 Then
                    .DrawString(txtSibousando, font3, Brushes.Black, New Rectangle(432 + X, Y, 82, 37), SR)

                    ' This unit caption is wider (73) than the % captions (27).
                    .DrawString("mg/100g", font1, Brushes.Black, New Rectangle(515 + X, Y + 20, 73, 18), SN)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 82, 37))
                Else
                    .DrawString(txtSibousando, font3, Brushes.Black, New Rectangle(432 + X, Y, 97, 37), SR)
                    .DrawRectangle(Pens.Black, New Rectangle(432 + X, Y, 97, 37))
                End If
            End If

            ' Every drawing object made at the top is freed here on each call, because no branch
            ' leaves the method early.
            font1.Dispose()
            font2.Dispose()
            font3.Dispose()
            SF.Dispose()
            SR.Dispose()
            SN.Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Two rows, each 20 pixels high. Captions sit in a 60-pixel column at x, and values sit in
    ''' 80-pixel bordered boxes starting at x+60.
    ''' </summary>
    Public Sub 穀粒判別器_日付_Paint(ByRef e As Graphics, ByVal x As Integer, ByVal y As Integer)
        With e
            Dim SF As New StringFormat
            SF.Alignment = StringAlignment.Center
            SF.LineAlignment = StringAlignment.Far

            Dim SR As New StringFormat
            SR.Alignment = StringAlignment.Far
            SR.LineAlignment = StringAlignment.Far

            Dim SN As New StringFormat(StringFormatFlags.NoClip)
            SN.Alignment = StringAlignment.Near
            SN.LineAlignment = StringAlignment.Center

            Dim font1 As New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)

            .DrawString("受付番号", font1, Brushes.Black, New Rectangle(x, y, 60, 20), SN)
            .DrawString("測定日付", font1, Brushes.Black, New Rectangle(x, y + 20, 60, 20), SN)

            .DrawRectangle(Pens.Black, New Rectangle(x + 60, y, 80, 20))
            .DrawRectangle(Pens.Black, New Rectangle(x + 60, y + 20, 80, 20))

            ' The value text shares its rectangle with the border drawn above, left-aligned and
            ' vertically centred.
            .DrawString(txtK受付番号, font1, Brushes.Black, New Rectangle(x + 60, y, 80, 20), SN)
            .DrawString(txtK測定日付, font1, Brushes.Black, New Rectangle(x + 60, y + 20, 80, 20), SN)

        End With
    End Sub

    ''' <summary>
    ''' Same grid as 穀粒判別器_日付_Paint. Only the first caption and the two text fields differ.
    ''' </summary>
    Public Sub 食味計_日付_Paint(ByRef e As Graphics, ByVal x As Integer, ByVal y As Integer)
        With e
            Dim SF As New StringFormat
            SF.Alignment = StringAlignment.Center
            SF.LineAlignment = StringAlignment.Far

            Dim SR As New StringFormat
            SR.Alignment = StringAlignment.Far
            SR.LineAlignment = StringAlignment.Far

            Dim SN As New StringFormat(StringFormatFlags.NoClip)
            SN.Alignment = StringAlignment.Near
            SN.LineAlignment = StringAlignment.Center

            Dim font1 As New Font("MS UI Gothic", 12, FontStyle.Bold, GraphicsUnit.Pixel)


            .DrawString("測定No", font1, Brushes.Black, New Rectangle(x, y, 60, 20), SN)
            .DrawString("測定日付", font1, Brushes.Black, New Rectangle(x, y + 20, 60, 20), SN)

            .DrawRectangle(Pens.Black, New Rectangle(x + 60, y, 80, 20))
            .DrawRectangle(Pens.Black, New Rectangle(x + 60, y + 20, 80, 20))

            .DrawString(txtS測定No, font1, Brushes.Black, New Rectangle(x + 60, y, 80, 20), SN)
            .DrawString(txtS測定日付, font1, Brushes.Black, New Rectangle(x + 60, y + 20, 80, 20), SN)
        End With
    End Sub

    ''' <summary>
    ''' Runs on every repaint of Image_SonohokaS and centres modS001.MasName_Sokutei over the
    ''' control's current full size.
    ''' </summary>
    Private Sub Image_SonohokaS_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Image_SonohokaS.Paint

        Dim SF As New StringFormat
        SF.Alignment = StringAlignment.Center
        SF.LineAlignment = StringAlignment.Center

        Dim font1 As New Font("MS UI Gothic", 20, FontStyle.Bold, GraphicsUnit.Pixel)

        e.Graphics.DrawString(modS001.MasName_Sokutei, font1, Brushes.Black, New Rectangle(0, 0, Image_SonohokaS.Width, Image_SonohokaS.Height), SF)
        font1.Dispose()
        SF.Dispose()

    End Sub

    ''' 実行モード毎の保存数が0件かどうか判断する
    Private Function CheckRecordNull() As Boolean

        ' Mode numbers map to counts in the same order as the flag bytes in 食味判定値_Paint: 0 W, 1 B,
        ' 2 J, 3 O. Any other mode returns False, meaning it is never reported as empty.
        Select Case cmdsw1
            Case 0
                If lngWcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case 1
                If lngBcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case 2
                If lngJcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case 3
                If lngOcount = 0 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function

End Class
