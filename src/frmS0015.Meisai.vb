' Writes one record's values into the spread sheet of frmS0014, at row iRow, starting at column
' iCol, for the display item named by sKoumoku. The major, middle and minor classification items
' expand into one column per code taken from the lists stored in Hash under keys 0, 1000 and 1040.
' The shape items fill four adjacent cells. Every other item fills a single cell. The method moves
' the caller's ByRef iCol to the next free column, so calling it once per item in display order
' lays a row out left to right. Name lookups read the module-level MenuData arrays and their
' intRsw flags, and the variety purity item reads mRs6 instead of Rs1.
Option Strict Off
Option Explicit On

Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmS0015
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' データセット
    ''' </summary>
    Public Sub dspMeisai(ByRef sTableName As String, _
                         ByRef sKoumoku As String, _
                         ByRef iRow As Long, _
                         ByRef iCol As Long, _
                         ByRef Rs1 As ADODB.Recordset, _
                         ByRef Rs2 As ADODB.Recordset, _
                         ByRef Hash As Hashtable)

        ' Index for the linear searches over the MenuData code/name arrays in the lookup cases
        ' below.
        Dim L_Index As Long
        ' A single TextCellType instance is assigned to every cell in this call that must hold its
        ' value as left-aligned text, such as codes, lot numbers and memo text.
        Dim cellObj As New TextCellType
        Dim sCodeL As String
        Dim sCodeM As String
        Dim sCodeS1 As String


        ' The grid written to belongs to frmS0014, not to this form, so that form's sheet must
        ' exist and be sized to hold iRow and the columns reached from iCol.
        Dim objspread As SheetView
        objspread = frmS0014.vaSpread1_Sheet1

        ' The first level handles the classification items, which write a variable number of
        ' columns. Everything else falls to the inner Select, which writes one cell or four and
        ' then advances iCol once more at the end.
        Select Case sKoumoku

            ' Hash key 0 holds the major classification codes, and each code prefixes a field
            ' name. A hypothetical code "A01" reads the field "A01重比" here.
            Case "大分類重量比"
                For Each sCodeL In Hash.Item(0)
                    ' "#0.0" keeps one decimal and at least one integer digit. For example, 3.456
                    ' is shown as "3.5" and 0.25 as "0.3".
                    objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeL & "重比").Value, "0.0"), "#0.0")
                    ' iCol is ByRef, so after the loop the caller's column points just past the
                    ' last code written. An empty code list writes nothing and leaves iCol
                    ' unchanged.
                    iCol = iCol + 1
                Next
            Case "大分類粒数比"
                For Each sCodeL In Hash.Item(0)
                    ' Only the TDJ table names its grain-count ratio columns with the bare suffix
                    ' "比". Other tables use "粒比", so code "A01" reads "A01比" for TDJ and "A01粒比"
                    ' otherwise.
                    If sTableName = "TDJ" Then
                        objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeL & "比").Value, "0.0"), "#0.0")
                    Else
                        objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeL & "粒比").Value, "0.0"), "#0.0")
                    End If
                    iCol = iCol + 1
                Next
            Case "大分類粒数"
                ' The raw grain count column is named by the code alone, with no suffix.
                For Each sCodeL In Hash.Item(0)
                    objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataL(Rs1.Fields(sCodeL).Value, "0"), "#,##0")
                    iCol = iCol + 1
                Next

            Case "中分類重量比"
                ' Hash key 1000 holds the middle classification codes, and the three middle cases
                ' follow the same field-name pattern as the major ones.
                For Each sCodeM In Hash.Item(1000)
                    objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeM & "重比").Value, "0.0"), "#0.0")
                    iCol = iCol + 1
                Next
            Case "中分類粒数比"
                For Each sCodeM In Hash.Item(1000)
                    ' The same TDJ versus other-table suffix rule applies to middle classification
                    ' ratios.
                    If sTableName = "TDJ" Then
                        objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeM & "比").Value, "0.0"), "#0.0")
                    Else
                        objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeM & "粒比").Value, "0.0"), "#0.0")
                    End If
                    iCol = iCol + 1
                Next
            Case "中分類粒数"
                For Each sCodeM In Hash.Item(1000)
                    objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataL(Rs1.Fields(sCodeM).Value, "0"), "#,##0")
                    iCol = iCol + 1
                Next

            Case "小分類重量比"
                ' Hash key 1040 holds the minor classification codes, and the three minor cases
                ' reuse the same suffix scheme.
                For Each sCodeS1 In Hash.Item(1040)
                    objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeS1 & "重比").Value, "0.0"), "#0.0")
                    iCol = iCol + 1
                Next
            Case "小分類粒数比"
                For Each sCodeS1 In Hash.Item(1040)
                    ' The same TDJ versus other-table suffix rule applies to minor classification
                    ' ratios.
                    If sTableName = "TDJ" Then
                        objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeS1 & "比").Value, "0.0"), "#0.0")
                    Else
                        objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataD(Rs1.Fields(sCodeS1 & "粒比").Value, "0.0"), "#0.0")
                    End If
                    iCol = iCol + 1
                Next
            Case "小分類粒数"
                For Each sCodeS1 In Hash.Item(1040)
                    objspread.Cells(iRow, iCol).Text = _
                            Format(fncNullDataL(Rs1.Fields(sCodeS1).Value, "0"), "#,##0")
                    iCol = iCol + 1
                Next

            Case Else
                ' Cases in this inner Select write at the current iCol, and the shared increment
                ' after End Select advances past them. The multi-cell shape cases move iCol
                ' themselves before that final step.
                Select Case sKoumoku

                    Case "サンプルNo"
                        ' The sample number is read through a name qualified with sTableName and
                        ' "_Main.", for example "TDJ_Main.サンプルNo" when sTableName is "TDJ".
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields(sTableName & "_Main.サンプルNo").Value, "")

                    Case "穀粒判別器受付番号"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("受付番号").Value, "")

                    Case "食味計測定No"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("食味測定受付番号").Value, "")

                    Case "受付コード"
                        ' Reception codes are forced to the shared text cell type and left
                        ' alignment, so the value is shown as text rather than as a number.
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("受付コード").Value, "")

                    Case "穀粒判別器測定日付"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullDateS(Rs1.Fields("測定日付").Value, "yyyy/MM/dd", "")

                    Case "食味計測定日付"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullDateS(Rs1.Fields("食味値測定日").Value, "yyyy/MM/dd", "")

                    Case "受付日付"
                        ' A value whose string form is exactly "0:00:00" is shown as an empty
                        ' cell. Any other value goes through the date formatter as yyyy/MM/dd.
                        objspread.Cells(iRow, iCol).Text = _
                            IIf(fncNullString(Rs1.Fields("受付日付").Value, "") = "0:00:00", _
                                "", _
                                fncNullDateS(Rs1.Fields("受付日付").Value, "yyyy/MM/dd", ""))

                    Case "年産"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("年産").Value, "")

                    Case "ロットNo"
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("ロットNo").Value, "")

                    Case "品位"
                        ' The grade name is looked up only while intRsw is 0. If no entry matches
                        ' the record's code, the cell is left as it was, but iCol still advances
                        ' below.
                        If intRsw = 0 Then
                            For L_Index = 0 To UBound(MenuData1)
                                ' The record's numeric grade code is compared with each entry's
                                ' lngCode, and the first match supplies strMeisyou as the cell
                                ' text.
                                If MenuData1(L_Index).lngCode = fncNullDataL(Rs1.Fields("品位コード").Value, "0") Then
                                    objspread.Cells(iRow, iCol).CellType = cellObj
                                    objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                    objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                    objspread.Cells(iRow, iCol).Text = MenuData1(L_Index).strMeisyou
                                    Exit For
                                End If
                            Next L_Index
                        End If

                    Case "品種名"
                        ' The variety name lookup works like the grade lookup, gated by intRsw2
                        ' and searching MenuData2 by the 品種コード field.
                        If intRsw2 = 0 Then
                            For L_Index = 0 To UBound(MenuData2)
                                If MenuData2(L_Index).lngCode = fncNullDataL(Rs1.Fields("品種コード").Value, "0") Then
                                    objspread.Cells(iRow, iCol).CellType = cellObj
                                    objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                    objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                    objspread.Cells(iRow, iCol).Text = MenuData2(L_Index).strMeisyou
                                    Exit For
                                End If
                            Next L_Index
                        End If

                    Case "自由項目 日付"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullDateS(Rs1.Fields("自由日付").Value, "yyyy/MM/dd", "")

                    Case "自由項目 小数点１"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("自由項目小数点１").Value, "")

                    Case "自由項目 小数点２"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("自由項目小数点２").Value, "")

                    Case "自由項目１"
                        ' Free items 1 to 3 each use their own flag and MenuData array, gated by
                        ' intRsw3 to intRsw5 and searching MenuData3 to MenuData5 by a numeric
                        ' code field.
                        If intRsw3 = 0 Then
                            For L_Index = 0 To UBound(MenuData3)
                                If MenuData3(L_Index).lngCode = fncNullDataL(Rs1.Fields("自由項目１コード").Value, "0") Then
                                    objspread.Cells(iRow, iCol).CellType = cellObj
                                    objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                    objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                    objspread.Cells(iRow, iCol).Text = MenuData3(L_Index).strMeisyou
                                    Exit For
                                End If
                            Next L_Index
                        End If

                    Case "自由項目２"
                        If intRsw4 = 0 Then
                            For L_Index = 0 To UBound(MenuData4)
                                If MenuData4(L_Index).lngCode = fncNullDataL(Rs1.Fields("自由項目２コード").Value, "0") Then
                                    objspread.Cells(iRow, iCol).CellType = cellObj
                                    objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                    objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                    objspread.Cells(iRow, iCol).Text = MenuData4(L_Index).strMeisyou
                                    Exit For
                                End If
                            Next L_Index
                        End If

                    Case "自由項目３"
                        If intRsw5 = 0 Then
                            For L_Index = 0 To UBound(MenuData5)
                                If MenuData5(L_Index).lngCode = fncNullDataL(Rs1.Fields("自由項目３コード").Value, "0") Then
                                    objspread.Cells(iRow, iCol).CellType = cellObj
                                    objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                    objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                    objspread.Cells(iRow, iCol).Text = MenuData5(L_Index).strMeisyou
                                    Exit For
                                End If
                            Next L_Index
                        End If


                    Case "自由項目４"
                        If intRsw6 = 0 Then
                            For L_Index = 0 To UBound(MenuData6)
                                ' Unlike items 1 to 3, free item 4 compares lngCode against the
                                ' field's string value, with the empty string as the fallback
                                ' argument, rather than a numeric code.
                                If MenuData6(L_Index).lngCode = fncNullString(Rs1.Fields("自由項目４コード").Value, "") Then
                                    objspread.Cells(iRow, iCol).CellType = cellObj
                                    objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                                    objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                                    objspread.Cells(iRow, iCol).Text = MenuData6(L_Index).strMeisyou
                                    Exit For
                                End If
                            Next L_Index
                        End If

                    Case "千粒重"
                        ' Thousand-grain weight is shown with one decimal place.
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields("千粒重").Value, "0.0"), "#0.0")

                    Case "食味値"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("食味値").Value, "")

                    Case "アミロース"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("アミロース").Value, "")

                    Case "タンパク質"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("タンパク質").Value, "")

                    Case "水分"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("水分").Value, "")

                    Case "脂肪酸度"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("脂肪酸度").Value, "")

                    Case "D/W/A"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("DWA区分").Value, "")

                    Case "品種純度"
                        ' The purity category comes from mRs6, not from Rs1, and "-1" is passed as
                        ' the fallback. Categories 1, 2 and 3 are turned into range text from the
                        ' thresholds held in MenuData8.
                        Select Case fncNullDataL(mRs6.Fields("品種純度").Value, "-1")
                            Case 1
                                objspread.Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu1, "0") & "%以上"
                            Case 2
                                ' Category 2 prints a range from intHinsyu3 to intHinsyu2. For
                                ' example, thresholds of 90 and 95 give "90～95%".
                                objspread.Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu3, "0") & "～" & Format(MenuData8.intHinsyu2, "0") & "%"
                            Case 3
                                objspread.Cells(iRow, iCol).Text = Format(MenuData8.intHinsyu4, "0") & "%以下"
                            ' Any other category, including the "-1" fallback, leaves the cell
                            ' untouched, while iCol still advances.
                            Case Else

                        End Select

                    Case "全粒 形状（平均）"
                        ' The shape average fills four cells in the order length, width, thickness
                        ' and whiteness, each from its own distribution table prefixed by
                        ' sTableName. Starting at iCol 10, cells 10 to 13 are written and the
                        ' caller sees 14.
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_長さ分布.長さ平均値").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_幅分布.幅平均値").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_厚み分布.厚み平均値").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        ' The whiteness average uses one decimal ("#0.0"), while length, width and
                        ' thickness use two ("#0.00").
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_白度分布.白度平均値").Value, "0.0"), "#0.0")

                    Case "全粒 形状（標準偏差）"
                        ' The standard deviation row uses the same four-column order, with all
                        ' four values formatted to two decimals.
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_長さ分布.長さ標準偏差").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_幅分布.幅標準偏差").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_厚み分布.厚み標準偏差").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_白度分布.白度標準偏差").Value, "0.0"), "#0.00")

                    ' Both labels read the same 整粒 distribution tables, so they show identical
                    ' values.
                    Case "整粒 形状（平均）", "完全粒 形状（平均）"
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒長さ分布.長さ平均値").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒幅分布.幅平均値").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒厚み分布.厚み平均値").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒白度分布.白度平均値").Value, "0.0"), "#0.0")

                    ' Both standard deviation labels also share the 整粒 tables and the same
                    ' four-cell layout.
                    Case "整粒 形状（標準偏差）", "完全粒 形状（標準偏差）"
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒長さ分布.長さ標準偏差").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒幅分布.幅標準偏差").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒厚み分布.厚み標準偏差").Value, "0.0"), "#0.00")
                        iCol = iCol + 1
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataD(Rs1.Fields(sTableName & "_整粒白度分布.白度標準偏差").Value, "0.0"), "#0.00")

                    Case "測定粒数"
                        objspread.Cells(iRow, iCol).Text = _
                                Format(fncNullDataL(Rs1.Fields("測定粒数").Value, "0"), "#,##0")

                    Case "胴割測定有無"
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        ' Only a field value that compares equal to True shows "有". Any other
                        ' value shows "無".
                        objspread.Cells(iRow, iCol).Text = _
                                IIf(Rs1.Fields("胴割測定有無").Value = True, "有", "無")

                    Case "特徴量有無"
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        objspread.Cells(iRow, iCol).Text = _
                                IIf(Rs1.Fields("特徴量有無").Value = True, "有", "無")

                    Case "検量線番号"
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("検量線番号").Value, "")

                    Case "機体番号"
                        ' Machine numbers, memo text and the software number below also use the
                        ' shared text cell type and left alignment.
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("機体番号").Value, "")

                    Case "メモ"
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields("メモ").Value, "")

                    Case "ソフトNo"
                        objspread.Cells(iRow, iCol).CellType = cellObj
                        objspread.Cells(iRow, iCol).HorizontalAlignment = CellHorizontalAlignment.Left
                        objspread.Cells(iRow, iCol).VerticalAlignment = CellVerticalAlignment.Center
                        ' The software number is read through the sTableName-qualified "_Main."
                        ' field name, like the sample number.
                        objspread.Cells(iRow, iCol).Text = _
                                fncNullString(Rs1.Fields(sTableName & "_Main.ソフトNo").Value, "")

                    Case ""
                        ' An empty item name returns at once without writing a cell or advancing
                        ' iCol.
                        Exit Sub

                    Case Else
                        ' An unrecognised item name also returns without advancing iCol, so no
                        ' empty column is left for it.
                        Exit Sub

                End Select
                ' A single shared step advances the caller's column past the cell this inner case
                ' wrote, or past the fourth cell for the shape cases.
                iCol = iCol + 1
                ' The local sheet reference is cleared only on this branch. The classification
                ' cases leave it set until the method returns.
                objspread = Nothing

        End Select

    End Sub


End Class
