' Sizes the columns of a packing printout by measuring each record's text and shrinking the font
' until the columns fit. Each pass rebuilds XFont at FONTSZ, re-runs Rs19, and keeps the widest
' measurement per column in FldLen1 to FldLen21, using g.MeasureString widths multiplied by 15,
' with Text6x boxes holding each single measurement. The widths are summed against a budget of
' 12000; a pass that leaves at least 25 spare ends the loop and sets EaMLen. Otherwise the font
' drops half a point and the pass repeats, until below 8 points the method warns and sets TOOLONG
' to "Y". Results are left in form-level fields, not returned.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.Sql


Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------------------
    '		記錄框高						
    '--------------------------------------------------------------------------------------------
    Public Sub ExcelPkFldLenHks()

        ' 11 is the largest font size tried; later passes only lower it.
        FONTSZ = 11                       '初始印表機列印字體大小

        DifLen = 0

        ' DifLen starts at 0 so the first pass always runs, and passes repeat while the spare
        ' width is under 25 (60 - 35).
        Do While DifLen < (60 - 35)

            ' The font from the previous, rejected size is disposed before the new one replaces
            ' it, so each pass releases the old font handle.
            If XFont IsNot Nothing Then
                XFont.Dispose()
            End If
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)

            ' Widths are reset on every pass because they are maxima for the current font size;
            ' values left from a larger font would never be lowered by the smaller measurements.
            FldLen1 = 0               '最大之品號寬度
            FldLen2 = 0               '最大之品名寬度
            FldLen3 = 0               '最大之規格寬度
            FldLen4 = 0               '最大之產地寬度
            FldLen5 = 0               '箱號
            FldLen6 = 0               '毛重, 度量
            FldLen7 = 0               '淨重, 訂單
            FldLen8 = 0               '體積
            FldLen9 = 0               '英文品名
            FldLen10 = 0              '序號
            FldLen11 = 0              '數量
            FldLen12 = 0              '單位
            FldLen13 = 0              '總計件數
            FldLen14 = 0              '總計淨重
            FldLen15 = 0              '總計毛重
            FldLen16 = 0
            FldLen17 = 0
            FldLen18 = 0
            ' The box-count column starts at its header width, so it is never narrower than the
            ' heading, even when every CTN1 value is shorter or the ADVFA form skips measuring it.
            FldLen19 = g.MeasureString("箱數", XFont).Width * 15   '箱數
            FldLen20 = 0              '材質
            FldLen21 = 0
            FldLen22 = 0
            FldLen23 = 0
            FldLen24 = 0
            FldLen25 = 0

            ' Both branches give 1, so the factor leaves every width unchanged at any font size.
            If (FONTSZ <= 11 And FONTSZ > 9) Then
                LENPCNT = 1
            Else
                LENPCNT = 1
            End If

            TAMT = 0

            PIRECNO = 1

            ' Re-running the query and setting the ITMREC index brings back the full row set, so
            ' every font size is measured against the same rows from the start. On an empty set
            ' the row loop does nothing and widths keep their reset values.
            Rs19.Requery(-1)                      ' 執行查詢産生記錄集
            Rs19.Index = "ITMREC"

            If Not Rs19.EOF Then
                Rs19.MoveFirst()
            End If

            Do While Not Rs19.EOF

                If Trim(Rs19.Fields("PIODNB").Value) <> "" Then
                End If

                ' DBNull fields in the current row are overwritten with "" for adVarWChar fields
                ' and 0 for other types, so the MeasureString and Format calls below always get a
                ' value; the change is made on the record itself.
                For i = 0 To Rs19.Fields.Count - 1
                    If IsDBNull(Rs19.Fields(i).Value) Then
                        If Rs19.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs19.Fields(i).Value = ""
                        Else
                            Rs19.Fields(i).Value = 0
                        End If
                    End If
                Next

                ' **************** 裝箱明細 ****************
                Text61.Text = g.MeasureString(Rs19.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                ' Each width is written to a Text6x box as text and read back with CDbl; the box
                ' ends holding only the last row's width while the FldLen field keeps the largest
                ' seen. PKTL feeds both FldLen2 and FldLen5.
                Text62.Text = g.MeasureString(Rs19.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If
                Text63.Text = g.MeasureString(Rs19.Fields("S2").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If
                Text64.Text = g.MeasureString(Rs19.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                Text65.Text = g.MeasureString(Rs19.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                Text66.Text = g.MeasureString(Rs19.Fields("RCN").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If

                ' OptNbr20 zeroes both number columns on every row; a checked OptNbr option below
                ' measures into them again.
                If OptNbr20.Checked = True Then '代理申請書
                    FldLen7 = 0
                    FldLen8 = 0
                End If

                ' The OptNbr options choose which number fields fill the two number columns:
                ' options 0 to 4 measure one field into FldLen7 and force FldLen8 to 0, while 5,
                ' 6, 8 and 9 also measure a second field into FldLen8.
                If OptNbr0.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr1.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr2.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr3.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr4.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    FldLen8 = 0
                End If
                If OptNbr5.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs19.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr6.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs19.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr8.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs19.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                If OptNbr9.Checked = True Then
                    Text67.Text = g.MeasureString(Rs19.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = g.MeasureString(Rs19.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                End If

                ' Ten description lines are read per record, the field prefix chosen by the OptDes
                ' options; for example i = 3 with OptDes1 gives "DESE3", since Format(i, "##")
                ' adds no leading zero.
                For i = 1 To 10
                    If OptDes0.Checked Then
                        DESVAR1 = "DESP" & Format(i, "##")    '品名
                    ElseIf OptDes1.Checked Then
                        DESVAR1 = "DESE" & Format(i, "##")    '英文品名
                    ElseIf OptDes2.Checked Then
                        DESVAR1 = "DESC" & Format(i, "##")    '海關中文品名
                    Else
                        DESVAR1 = "DES" & Format(i, "##")      '品名
                    End If
                    If Not IsDBNull(Mid(Rs19.Fields(DESVAR1).Value, 1, 22)) Then
                        ' Only the first 22 characters of each line are measured, and the widest
                        ' line across all rows and all ten lines sets FldLen9.
                        Text69.Text = g.MeasureString(Mid(Rs19.Fields(DESVAR1).Value, 1, 22), XFont).Width * 15 * LENPCNT '英文品名
                    Else
                        Text69.Text = 0
                    End If
                    If CDbl(Text69.Text) > FldLen9 Then
                        FldLen9 = CDbl(Text69.Text)
                    End If
                Next

                BndLin = 0

                ' A1 is measured here for FldLen10 and again below for FldLen13, FldLen15 and
                ' FldLen17.
                Text610.Text = g.MeasureString(Rs19.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text610.Text) > FldLen10 Then
                    FldLen10 = CDbl(Text610.Text)
                End If

                Text611.Text = g.MeasureString(Rs19.Fields("Q").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text611.Text) > FldLen11 Then
                    FldLen11 = CDbl(Text611.Text)
                End If
                Text612.Text = g.MeasureString(Rs19.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text612.Text) > FldLen12 Then
                    FldLen12 = CDbl(Text612.Text)
                End If

                ' The ADVFA form skips the total columns, leaving FldLen13 to FldLen18 at 0 and
                ' FldLen19 at its header width.
                If PRTFORM <> "ADVFA" Then
                    Text613.Text = g.MeasureString(Rs19.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text613.Text) > FldLen13 Then
                        FldLen13 = CDbl(Text613.Text)
                    End If

                    ' Totals are measured as formatted with two decimals, so a TNW of 1234.5 is
                    ' measured as "1234.50".
                    Text614.Text = g.MeasureString(Format(Rs19.Fields("TNW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text614.Text) > FldLen14 Then
                        FldLen14 = CDbl(Text614.Text)
                    End If

                    Text615.Text = g.MeasureString(Rs19.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text615.Text) > FldLen15 Then
                        FldLen15 = CDbl(Text615.Text)
                    End If
                    Text616.Text = g.MeasureString(Format(Rs19.Fields("TGW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text616.Text) > FldLen16 Then
                        FldLen16 = CDbl(Text616.Text)
                    End If

                    Text617.Text = g.MeasureString(Rs19.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text617.Text) > FldLen17 Then
                        FldLen17 = CDbl(Text617.Text)
                    End If
                    Text618.Text = g.MeasureString(Format(Rs19.Fields("TMEA").Value, "####0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text618.Text) > FldLen18 Then
                        FldLen18 = CDbl(Text618.Text)
                    End If

                    ' **************** 單位總和 ****************
                    If OptDes0.Checked Then
                        MQUP = Rs19.Fields("QUP").Value
                    ElseIf OptDes1.Checked Then
                        MQUP = Rs19.Fields("UPINV").Value
                    ElseIf OptDes2.Checked Then
                        MQUP = Rs19.Fields("UPCBC").Value
                    Else
                        MQUP = Rs19.Fields("QUP").Value
                    End If

                    ' CTN1 only widens the box-count column when it measures wider than the header
                    ' width set at the start of the pass.
                    Text619.Text = g.MeasureString(Rs19.Fields("CTN1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text619.Text) > FldLen19 Then
                        FldLen19 = CDbl(Text619.Text)
                    End If

                    ' These two columns are set to 0 on each row so they add nothing to the total
                    ' width.
                    FldLen20 = 0   '材質
                    FldLen21 = 0
                End If

                Rs19.MoveNext()

            Loop

            ' Only FldLen1 to FldLen21 are summed; FldLen22 to FldLen25 are reset each pass but
            ' take no part.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13 + FldLen14 + FldLen15 + FldLen16 + FldLen17 + FldLen18 + FldLen19 + FldLen20 + FldLen21

            ' For example TtlWidth 11900 gives DifLen 12000 - 11900 - 24 = 76, enough to end the
            ' loop, while 11960 gives 16, which forces a smaller font.
            DifLen = 12000 - TtlWidth - 24

            If DifLen >= 25 Then
                If PRTFORM <> "ADVFA" Then
                    ' The spare width is split among the columns: with DifLen 76, Int(76 / 10) = 7
                    ' when none of OptNbr0 to OptNbr4 is checked, else Int(76 / 9) = 8.
                    If OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
                        EaMLen = Int(DifLen / 10)
                    Else
                        EaMLen = Int(DifLen / 9)
                    End If

                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    ' On the ADVFA form the divisor is 7 when none of OptNbr20 or OptNbr0 to
                    ' OptNbr5 is checked, else 6, so DifLen 76 gives 10 or 12.
                    If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then '7 個
                        EaMLen = Int(DifLen / 7)
                    Else
                        EaMLen = Int(DifLen / 6)
                    End If

                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                End If
            Else
                ' A pass that leaves too little spare width lowers the font by half a point and
                ' measures everything again.
                FONTSZ = FONTSZ - 0.5

                ' Once the size falls below 8 the method warns, marks TOOLONG as "Y" and leaves
                ' the loop with the widths of the last pass, which still did not fit.
                If FONTSZ < 8 Then
                    MsgBox("欄位太多或太長了 !! 無法印表 !!!")
                    TOOLONG = "Y"
                    Exit Do
                End If
            End If

        Loop

        If TOOLONG = "Y" Then
        End If

        If ExpTableStru.AUTOOPEN = "X" Then
        End If

    End Sub

End Class
