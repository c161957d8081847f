' Adds one packing-list line to the Rs1 recordset from the form's entry boxes, or, when every
' description box is blank, re-marks and renumbers the existing lines instead. The numeric boxes
' Text10 to Text15 are first normalised to numbers. The carton range in Text10 (from) and Text11
' (to) then drives the row's carton count, its weight and measurement totals, and the running form
' totals TTPKG, TTGW and TTMEA shown in Label1100. When ProSinMdl01.Para3 is "IN", later rows are
' shifted up so the new row lands at PKREC + 1, and PKREC then advances so a following insert
' lands after it. Text1ReShow runs last to refresh the display.
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Sub PkItemAddForParts()

        Dim I As Integer
        I = 1
        '按增加

        If ProSinMdl01.NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
            If PkItemTrn <= 14 Then Call PkaddItemValue()
        End If

        ' Either branch turns a blank box into 0 and rewrites a filled box as its CDbl value, so
        ' every later CDbl on these boxes sees a number; text that is not numeric makes CDbl throw
        ' here before any record is touched.
        If (MORE = "N" And TXT1SHOW = "2") Then
            '字段一
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 keeps the typed starting carton number and is left unchanged when the box
                ' is blank.
                IPK1 = CDbl(Text10.Text)

            End If
            '字段二
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)

            End If
            '字段三
            If Trim(Text12.Text) = "" Then
                Text12.Text = 0

            Else
                Text12.Text = CDbl(Text12.Text)

            End If
            '字段四
            If Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)


            End If
            '字段五
            If Trim(Text14.Text) = "" Then

                Text14.Text = 0

            Else
                Text14.Text = CDbl(Text14.Text)


            End If
            '字段六
            If Trim(Text15.Text) = "" Then

                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)

            End If
        Else

            '字段一
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)

            End If
            '字段二
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)

            End If
            '字段三
            If Trim(Text12.Text) = "" Then
                Text12.Text = 0

            Else
                Text12.Text = CDbl(Text12.Text)

            End If
            '字段四
            If Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)

            End If
            '字段五
            If Trim(Text14.Text) = "" Then
                Text14.Text = 0

            Else
                Text14.Text = CDbl(Text14.Text)

            End If
            '字段六
            If Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)

            End If
        End If
        ' In mode "1" the boxes are only normalised and nothing is written to Rs1.
        If TXT1SHOW = "1" Then Exit Sub

        ' With no description text at all, no row is added. Instead, under "IN" mode, the existing
        ' rows are re-marked and renumbered, and the method exits at the end of this branch.
        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
            If ProSinMdl01.Para3 = "IN" Then

                ' The row at PKREC gets its NMK from the row after it: "L" if that next row has a
                ' nonzero RCN or there is no next row, otherwise "Y" when the next row's NMK is
                ' "L" or "Y".
                If OptItem8.Checked = True Then
                    ' Requery picks up earlier updates, and the Index must be set before Seek can
                    ' search on ITMREC; a failed Seek leaves Rs1 at EOF, so nothing is marked.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek((PKREC))
                    If Not Rs1.EOF Then

                        Rs1.MoveNext()
                        If Not Rs1.EOF Then

                            If Rs1!RCN <> 0 Then

                                Rs1.MovePrevious()
                                Rs1!NMK = "L"
                                Rs1.Update()
                            Else
                                If Trim(Rs1!NMK) = "L" Then
                                    Rs1.MovePrevious()
                                    Rs1!NMK = "Y"
                                    Rs1.Update()
                                ElseIf Trim(Rs1!NMK) = "Y" Then
                                    Rs1.MovePrevious()
                                    Rs1!NMK = "Y"
                                    Rs1.Update()
                                End If
                            End If
                        Else
                            Rs1.MovePrevious()
                            Rs1!NMK = "L"
                            Rs1.Update()
                        End If

                        Rs1.Update()

                    End If
                End If
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ' The walk runs backwards from the last row and numbers rows RecordCount down to
                ' 1, closing gaps; with five rows they become 5, 4, 3, 2, 1 in index order.
                Rs1.MoveLast()

                II = Rs1.RecordCount


                Do While Not Rs1.BOF

                    Rs1!ITMREC = II
                    Rs1.Update()
                    II = II - 1
                    Rs1.MovePrevious()
                Loop
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKREC)
                ' PageBeginItem takes the renumbered ITMREC of the row at PKREC, and Para3 is
                ' cleared so the insert mode ends here.
                PageBeginItem = Rs1!ITMREC


                ProSinMdl01.Para3 = ""
                PkItemChoose()

            End If
            Exit Sub
        Else
            ' This opens slot PKREC + 1 by moving every later row up one position, starting from
            ' the end. For example, with PKREC 3 and rows 1 to 5, row 5 becomes 6 and row 4
            ' becomes 5, and the walk stops at row 3.
            If ProSinMdl01.Para3 = "IN" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()

                Do While Rs1!ITMREC > PKREC

                    Rs1!ITMREC = Rs1!ITMREC + 1
                    Rs1!CTNIDX = Rs1!ITMREC
                    Rs1.Update()
                    Rs1.MovePrevious()
                Loop
            End If
            Rs1.AddNew()

        End If
        ' Every field of the new row starts as "" if it is adVarWChar and 0 for any other type, so
        ' fields not set below are never left empty.
        For b As Integer = 0 To Rs1.Fields.Count - 1
            If Rs1.Fields(b).Type = DataTypeEnum.adVarWChar Then
                Rs1.Fields(b).Value = ""
            Else
                Rs1.Fields(b).Value = 0
            End If
        Next


        If CDbl(Text10.Text) <> 0 Then
            Rs1!PK1 = Text10.Text
            Rs1!S1 = "NO."

            ' A single carton with no end number becomes the last carton number, and the label
            ' shows it with the old total until the TTPKG increment below rewrites it.
            If CDbl(Text11.Text) = 0 Then

                LASTPKG = CDbl(Text10.Text)

                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
            End If

        Else

            Rs1!PK1 = 0
            Rs1!S1 = ""
        End If
        If CDbl(Text11.Text) <> 0 Then

            Rs1!PK2 = Text11.Text
            Rs1!S2 = "-"
            Rs1!A1 = "@"
            ' A range with only an end number is treated as that single carton, so Text10 is set
            ' to Text11 and the count below is 1.
            If CDbl(Text10.Text) = 0 Then
                Rs1!PK1 = Text11.Text
                Text10.Text = Text11.Text
            End If
            ' Cartons in the range are inclusive: from 11 to 20 gives CTN1 = 10 and adds 10 to
            ' TTPKG.
            Rs1!CTN1 = CDbl(Text11.Text) - CDbl(Text10.Text) + 1

            TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
            LASTPKG = CDbl(Text11.Text)

            Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
        Else
            Rs1!PK2 = 0
            Rs1!S2 = ""
            Rs1!A1 = ""

            If CDbl(Text10.Text) <> 0 Then
                Rs1!CTN1 = 1
                TTPKG = TTPKG + 1
                Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
            End If

        End If
        Rs1!CTN = "5PDES"

        Rs1!Q = 0
        Rs1!SQ = 0

        ' Net weight is per carton. TNW is the weight times the carton count, or the weight itself
        ' for a single carton, and no running net total is kept here.
        If CDbl(Text13.Text) <> 0 Then

            Rs1!NW = Text13.Text

            If CDbl(Text11.Text) <> 0 Then
                Rs1!TNW = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
            Else
                Rs1!TNW = Text13.Text

            End If

        Else
            Rs1!NW = 0
            Rs1!TNW = 0


        End If
        ' Gross weight follows the same per-carton rule, and it also adds to the running TTGW.
        If CDbl(Text14.Text) <> 0 Then
            Rs1!GW = Text14.Text
            If CDbl(Text11.Text) <> 0 Then
                TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)

                Rs1!TGW = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)

            Else
                TTGW = TTGW + CDbl(Text14.Text)

                Rs1!TGW = Text14.Text

            End If

        Else

            Rs1!GW = 0
            Rs1!TGW = 0

        End If
        If CDbl(Text15.Text) <> 0 Then

            ' The rounding is applied to the per-carton measurement before it is multiplied. For
            ' cartons 1 to 4 with 0.12345, FRTCAC "2" gives 0.1235 × 4 = 0.494, and any other
            ' setting gives 0.12 × 4 = 0.48.
            If ExpTableStru.FRTCAC = "2" Then
                Rs1!MEA = Math.Round(CDbl(Text15.Text), 4)

                If CDbl(Text11.Text) <> 0 Then
                    Rs1!TMEA = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 4))

                    TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 4))
                Else

                    Rs1!TMEA = Math.Round(CDbl(Text15.Text), 4)
                    TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                End If
            Else
                Rs1!MEA = Math.Round(CDbl(Text15.Text), 2)
                If CDbl(Text11.Text) <> 0 Then
                    Rs1!TMEA = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 2))
                    TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * (Math.Round(CDbl(Text15.Text), 2))
                Else

                    Rs1!TMEA = Math.Round(CDbl(Text15.Text), 2)
                    TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                End If
            End If
        Else
            Rs1!MEA = 0
            Rs1!TMEA = 0
        End If


Ext1:

        If Trim(Text16.Text) <> "" Then

            Rs1!PKTL = Text16.Text

        Else

            Rs1!PKTL = ""

        End If
        ' PkTailChr keeps the raw box text, including whitespace, whereas PKTL stores "" for a
        ' blank box.
        PkTailChr = Text16.Text


Ext200:
        ' HSCODE is written only for case type "RT"; otherwise it keeps its initial "".
        If ProSinMdl01.CaseType = "RT" Then
            Rs1!HSCODE = Text17.Text
        End If
        ' The same ten description lines are copied into four parallel field sets: DES, DESP, DESC
        ' and DESE.
        Rs1!DES1 = Text18.Text
        Rs1!DES2 = Text19.Text
        Rs1!DES3 = Text110.Text
        Rs1!DES4 = Text111.Text
        Rs1!DES5 = Text112.Text
        Rs1!DES6 = Text113.Text
        Rs1!DES7 = Text114.Text
        Rs1!DES8 = Text115.Text
        Rs1!DES9 = Text116.Text
        Rs1!DES10 = Text117.Text

        Rs1!DESP1 = Text18.Text
        Rs1!DESP2 = Text19.Text
        Rs1!DESP3 = Text110.Text
        Rs1!DESP4 = Text111.Text
        Rs1!DESP5 = Text112.Text
        Rs1!DESP6 = Text113.Text
        Rs1!DESP7 = Text114.Text
        Rs1!DESP8 = Text115.Text
        Rs1!DESP9 = Text116.Text
        Rs1!DESP10 = Text117.Text

        Rs1!DESC1 = Text18.Text
        Rs1!DESC2 = Text19.Text
        Rs1!DESC3 = Text110.Text
        Rs1!DESC4 = Text111.Text
        Rs1!DESC5 = Text112.Text
        Rs1!DESC6 = Text113.Text
        Rs1!DESC7 = Text114.Text
        Rs1!DESC8 = Text115.Text
        Rs1!DESC9 = Text116.Text
        Rs1!DESC10 = Text117.Text

        Rs1!DESE1 = Text18.Text
        Rs1!DESE2 = Text19.Text
        Rs1!DESE3 = Text110.Text
        Rs1!DESE4 = Text111.Text
        Rs1!DESE5 = Text112.Text
        Rs1!DESE6 = Text113.Text
        Rs1!DESE7 = Text114.Text
        Rs1!DESE8 = Text115.Text
        Rs1!DESE9 = Text116.Text
        Rs1!DESE10 = Text117.Text

        If OptItem8.Checked = True Then
            Rs1!NMK = "Y"
        Else
            Rs1!NMK = "L"
        End If
        Rs1!ITMREC = PKREC + I

        Rs1!CTNIDX = PKREC + I
        I = I + 1

        Rs1.Update()


Ext100:
        ' Advancing PKREC makes a later insert in "IN" mode go after this row; Para3 stays "IN" on
        ' this path.
        If ProSinMdl01.Para3 = "IN" Then
            PKREC = PKREC + 1
        End If


        If ProSinMdl01.NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then PkItemTrn = PkItemTrn + 1

        Text1ReShow()

    End Sub
End Class
