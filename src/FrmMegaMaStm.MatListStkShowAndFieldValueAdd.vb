' Fills on-screen rows for a material list and builds per-row text cells for a grid, all driven by
' form-level state. The three Show routines share one paging pattern. Each writes column headings
' into TxtR0 and positions recordset Rs1 on PageBeginItem, or on its first record when BeginShow
' is "Y". It then copies that record into TxtR1 and steps forward to set PageEndItem, setting CC
' to 16 once Rs1 runs out. FieldValueAdd creates Txt0 to Txt16 and fills them from Rs1 or Rs10
' according to Para, TxtR1Show and GG, while the grid click handler copies the clicked cell into
' entry fields or passes the row's item number to MatDesListItemSeek.
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows the record at PageBeginItem with its safety-stock, minimum-order and preset fields. CC
    ''' is reset to 1 here, so after this call it reads 16 only when the move past the shown record
    ''' hit the end of Rs1.
    ''' </summary>
    Public Sub MatListSfLpqSetShow()

        TxtR0(0).Text = "分件編號"
        TxtR0(1).Text = "分件品名 1 行"
        TxtR0(2).Text = "分件品名 2 行"
        TxtR0(3).Text = "安全庫存"
        TxtR0(4).Text = "最低訂量"
        TxtR0(5).Text = "預置"

        CC = 1

        '//當變更頁面時
        If BeginShow = "Y" Then
            ' On a first display BeginShow is "Y": start at the first record and clear the flag so
            ' later calls resume from PageBeginItem instead.
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("MATNBR").Value
            BeginShow = "N"
        Else
            ' If the key in PageBeginItem cannot be found, the recordset ends up at EOF, so the
            ' display falls back to the first record rather than reading fields past the end.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("MATNBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("MATNBR").Value
            End If
        End If

        ' The TxtR1 value cells line up index for index with the headings written to TxtR0 above.
        TxtR1(0).Text = Rs1.Fields("MATNBR").Value
        TxtR1(1).Text = Rs1.Fields("MATNME01").Value
        TxtR1(2).Text = Rs1.Fields("MATNME02").Value
        TxtR1(3).Text = Rs1.Fields("LSTKQ").Value
        TxtR1(4).Text = Rs1.Fields("LPHQ").Value
        TxtR1(5).Text = Rs1.Fields("STEP").Value

        ' Stepping past the shown record lets PageEndItem capture the key of the record that
        ' follows it; Rs1 is left positioned on that record or at EOF.
        Rs1.MoveNext()

        If Rs1.EOF Then
            ' At EOF there is no next key, so back up one record to take the last key as
            ' PageEndItem, then move forward again so Rs1 is left at EOF; CC is set to 16 only in
            ' this end-of-data case.
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("MATNBR").Value
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("MATNBR").Value
        End If

    End Sub

    ''' <summary>
    ''' Shows the current material's demand, stock, order, return and loss figures plus an attribute
    ''' code. Unlike MatListSfLpqSetShow it does not reset CC, so CC keeps its previous value unless
    ''' the end of Rs1 is reached.
    ''' </summary>
    Public Sub MatListChkMaStkShow()

        TxtR0(0).Text = "分件/製程編號"
        TxtR0(1).Text = "屬性"
        TxtR0(2).Text = "分件品名01行"
        TxtR0(3).Text = "總需求"
        TxtR0(4).Text = "目前庫存"
        TxtR0(5).Text = "已訂未交"
        TxtR0(6).Text = "可用庫存"
        TxtR0(7).Text = "工廠"
        TxtR0(8).Text = "總退貨"
        TxtR0(9).Text = "總損耗"

        '//當變更頁面時
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("MATNBR").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("MATNBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("MATNBR").Value
            End If
        End If

        TxtR1(0).Text = Rs1.Fields("MATNBR").Value
        TxtR1(2).Text = Rs1.Fields("MATNME01").Value

        ' ACQ, STKQ, ODRQ, RTNQ and BADQ all follow the same rule: a value of exactly 0 shows an
        ' empty cell, and anything else shows the number.
        If Rs1.Fields("ACQ").Value = 0 Then
            TxtR1(3).Text = ""
        Else
            TxtR1(3).Text = Rs1.Fields("ACQ").Value
        End If

        If Rs1.Fields("STKQ").Value = 0 Then
            TxtR1(4).Text = ""
        Else
            TxtR1(4).Text = Rs1.Fields("STKQ").Value
        End If

        If Rs1.Fields("ODRQ").Value = 0 Then
            TxtR1(5).Text = ""
        Else
            TxtR1(5).Text = Rs1.Fields("ODRQ").Value
        End If

        ' Available stock is STKQ minus ACQ, each first formatted to at most four decimals, with
        ' any result of zero or below shown as 0. For example STKQ 30 and ACQ 12.25 give 17.75,
        ' while STKQ 12.5 and ACQ 20 give -7.5, which is shown as 0. The formatted strings are
        ' turned back into numbers for the subtraction, and the difference is computed once for
        ' the test and again for display.
        If CDbl(Format(Format(Rs1.Fields("STKQ").Value, "####0.####") - Format(Rs1.Fields("ACQ").Value, "####0.####"), "####0.####")) <= CDbl(Format(0, "####0.####")) Then
            TxtR1(6).Text = 0
        Else
            TxtR1(6).Text = CDbl(Format(Format(Rs1.Fields("STKQ").Value, "####0.####") - Format(Rs1.Fields("ACQ").Value, "####0.####"), "####0.####"))
        End If

        ' The factory code is shown as stored, with no blanking of empty or zero values.
        TxtR1(7).Text = Rs1.Fields("SFCTY").Value

        If Rs1.Fields("RTNQ").Value = 0 Then
            TxtR1(8).Text = ""
        Else
            TxtR1(8).Text = Rs1.Fields("RTNQ").Value
        End If

        If Rs1.Fields("BADQ").Value = 0 Then
            TxtR1(9).Text = ""
        Else
            TxtR1(9).Text = Rs1.Fields("BADQ").Value
        End If

        ' A blank GMAKENBR means a first-level BOM material (B1). Otherwise an MSTEP1 of "1" gives
        ' 製M0 and any other step gives M. FieldValueAdd applies the same test with longer labels.
        If Trim(Rs1.Fields("GMAKENBR").Value) <> "" Then
            If Trim(Rs1.Fields("MSTEP1").Value) = "1" Then
                TxtR1(1).Text = "製M0"
            Else
                TxtR1(1).Text = "M"
            End If
        Else
            TxtR1(1).Text = "B1"
        End If

        ' Same end-of-page handling as in MatListSfLpqSetShow: PageEndItem becomes the next
        ' record's key, or the last key with CC set to 16 when Rs1 is exhausted.
        Rs1.MoveNext()
        If Rs1.EOF Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("MATNBR").Value
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("MATNBR").Value
        End If

    End Sub

    ''' <summary>
    ''' Shows only the current stock figure for each material. The headings and value cells for
    ''' positions 4 and 5 are overwritten with blanks (value cell 4 with a single space), so earlier
    ''' contents of those cells are replaced.
    ''' </summary>
    Public Sub MatListRealStkShow()
        TxtR0(0).Text = "分件編號"
        TxtR0(1).Text = "分件品名 1 行"
        TxtR0(2).Text = "分件品名 2 行"
        TxtR0(3).Text = "目前庫存"
        TxtR0(4).Text = ""
        TxtR0(5).Text = ""

        '//當變更頁面時
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("MATNBR").Value
            BeginShow = "N"
        Else
            ' Same resume-or-restart positioning as the other Show routines.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("MATNBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("MATNBR").Value
            End If
        End If
        TxtR1(0).Text = Rs1.Fields("MATNBR").Value
        TxtR1(1).Text = Rs1.Fields("MATNME01").Value
        TxtR1(2).Text = Rs1.Fields("MATNME02").Value
        ' STKQ is shown as stored, including zero, unlike MatListChkMaStkShow, which blanks zeros.
        TxtR1(3).Text = Rs1.Fields("STKQ").Value
        TxtR1(4).Text = " "
        TxtR1(5).Text = ""
        Rs1.MoveNext()
        If Rs1.EOF Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("MATNBR").Value
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("MATNBR").Value
        End If
    End Sub

    ''' <summary>
    ''' In parts-name mode, when Para2 is AD or AM, a click on columns 1 to 4 copies that cell into
    ''' the matching Text1 field and refreshes the two summary labels. In any other mode, column 0
    ''' of the clicked row is taken as the item number and handed to MatDesListItemSeek.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        If TxtR1Show = "PARTSNAME" Then
            GG1 = DGd1.CurrentCell.ColumnIndex '//代表按下具體一欄的欄號

            ' In parts-name mode with any other Para2 value, the click does nothing.
            If Para2 = "AD" Or Para2 = "AM" Then

                ' Columns 0 and 5 pass this test but copy nothing; they only rewrite the labels
                ' from the current Text1 values.
                If GG1 = 0 Or GG1 = 1 Or GG1 = 2 Or GG1 = 3 Or GG1 = 4 Or GG1 = 5 Then   '//只能選文字欄

                    If GG1 = 1 Then Text1(5).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value '//廠牌
                    If GG1 = 2 Then Text1(11).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value '//生產車型
                    If GG1 = 3 Then Text1(9).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value '//零件英文
                    If GG1 = 4 Then '//生產品名
                        Text1(12).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value
                        ' Column 4 also takes the cell two columns to its right, column 6 of the
                        ' same row, into Text1(29).
                        Text1(29).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex + 2, DGd1.CurrentRow.Index).Value       '//零件編號
                    End If

                    ' The labels are rebuilt from Text1 on every accepted click, so they show the
                    ' latest value of each choice made so far.
                    LblExp(1).Text = "目前選用之  1. 廠牌:  " & Text1(5).Text & "   生產車型:  " & Text1(11).Text
                    LblExp(2).Text = "目前選用之  3. 英文:  " & Text1(9).Text & "   生產品名:  " & Text1(12).Text
                End If
            End If
        Else
            ' Column 0 is used no matter which column was clicked.
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            Call MatDesListItemSeek()
        End If
    End Sub


    '//增加欄位物件在這個程式
    Public Sub FieldValueAdd()


        ' Each call builds 17 new text boxes, Txt0 to Txt16, with the font size scaled by ScrRate2
        ' and the height by ScrRate, so no text carries over from a previous call. For example,
        ' with ScrRate2 = 1.5 the font is 18 points.
        Txt0 = New System.Windows.Forms.TextBox
        Txt0.Font = New Font("細明體", 12 * ScrRate2)
        Txt0.Height = ScrRate * 400      '//高度

        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New Font("細明體", 12 * ScrRate2)
        Txt1.Height = ScrRate * 400      '//高度


        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New Font("細明體", 12 * ScrRate2)
        Txt2.Height = ScrRate * 400      '//高度


        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New Font("細明體", 12 * ScrRate2)
        Txt3.Height = ScrRate * 400      '//高度

        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New Font("細明體", 12 * ScrRate2)
        Txt4.Height = ScrRate * 400      '//高度


        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New Font("細明體", 12 * ScrRate2)
        Txt5.Height = ScrRate * 400      '//高度

        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New Font("細明體", 12 * ScrRate2)
        Txt6.Height = ScrRate * 400      '//高度

        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New Font("細明體", 12 * ScrRate2)
        Txt7.Height = ScrRate * 400      '//高度

        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New Font("細明體", 12 * ScrRate2)
        Txt8.Height = ScrRate * 400      '//高度

        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New Font("細明體", 12 * ScrRate2)
        Txt9.Height = ScrRate * 400      '//高度

        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New Font("細明體", 12 * ScrRate2)
        Txt10.Height = ScrRate * 400      '//高度

        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New Font("細明體", 12 * ScrRate2)
        Txt11.Height = ScrRate * 400      '//高度

        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New Font("細明體", 12 * ScrRate2)
        Txt12.Height = ScrRate * 400      '//高度

        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New Font("細明體", 12 * ScrRate2)
        Txt13.Height = ScrRate * 400      '//高度

        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New Font("細明體", 12 * ScrRate2)
        Txt14.Height = ScrRate * 400      '//高度

        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New Font("細明體", 12 * ScrRate2)
        Txt15.Height = ScrRate * 400      '//高度

        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New Font("細明體", 12 * ScrRate2)
        Txt16.Height = ScrRate * 400      '//高度

        ' Two independent blocks set the text: the MATLIST block reads Rs1 and the PARTSNAME block
        ' reads Rs10. When both Para and TxtR1Show match, the PARTSNAME values are written last
        ' and replace the MATLIST ones. GG "1" fills from the current record, GG "0" blanks every
        ' box, and any other GG leaves the new boxes empty.
        If Para = "MATLIST" Then
            If GG = "1" Then

                Txt0.Text = Rs1.Fields("MATNBR").Value          '//分件編號
                Txt1.Text = Rs1.Fields("GMAKENBR").Value        '//成品編號
                Txt2.Text = Rs1.Fields("MSTEP1").Value          '//成品/BOM/製程
                Txt3.Text = Rs1.Fields("MATNME01").Value        '//分件品名 1 行

                ' Same attribute test as in MatListChkMaStkShow, written out with full labels.
                If Trim(Rs1.Fields("GMAKENBR").Value) <> "" Then
                    If Trim(Rs1.Fields("MSTEP1").Value) = "1" Then
                        Txt4.Text = "製程1階 M0"       '//分件屬性
                    Else
                        Txt4.Text = "某階製程 M"
                    End If
                Else
                    Txt4.Text = "BOM 1階物料 B1"
                End If

                ' Txt5 takes CHO1 when Para2 is PR and CHKOK for every other Para2.
                If Para2 = "PR" Then
                    Txt5.Text = Rs1.Fields("CHO1").Value      '//分件尺寸數量

                Else
                    Txt5.Text = Rs1.Fields("CHKOK").Value      '//分件尺寸數量

                End If

                ' Only Txt0 to Txt5 carry material data; the remaining boxes are blanked.
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            If GG = "0" Then

                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

        End If

        If TxtR1Show = "PARTSNAME" Then '//顯示零件組成
            If GG = "1" Then
                ' Only Txt0 to Txt6 carry parts data; the remaining boxes are blanked.
                Txt0.Text = Rs10.Fields("ITMREC").Value            '//零件編號
                Txt1.Text = Rs10.Fields("BRAND").Value             '//廠牌
                Txt2.Text = Rs10.Fields("PROMDL").Value            '//生產車型
                Txt3.Text = Rs10.Fields("DES").Value               '//零件英文
                Txt4.Text = Rs10.Fields("PRODES").Value            '//生產品名
                Txt5.Text = Rs10.Fields("MATDES").Value            '//物料說明
                Txt6.Text = Rs10.Fields("AOB").Value               '//自組/外購
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""          '//零件編號
                Txt1.Text = ""          '//廠牌
                Txt2.Text = ""          '//生產車型
                Txt3.Text = ""           '//零件英文
                Txt4.Text = ""           '//生產品名
                Txt5.Text = ""           '//物料說明
                Txt6.Text = ""           '//自組/外購
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

    End Sub

End Class
