' Fills the material list screen with one page of up to 15 records from ProSinMdl01.Rs1, placing
' every control at positions scaled by ScrRate (vertical) and ScrRate2 (horizontal). The mode code
' in ProSinMdl01.Para2 decides which bottom button appears, which three help lines are shown, and
' whether the last column shows CHO1 or CHKOK. Paging state lives in the form fields BeginShow,
' PageBeginItem and PageEndItem. BeginShow = "Y" starts from the first record; otherwise the page
' reopens at the key stored in PageBeginItem through Rs1.Seek, so Rs1 must be open with an index
' that Seek can use. Each loop pass copies the current record into the next row of text boxes and
' advances the cursor.
Imports System.Data.SqlClient
Imports System.Net.Security
Imports System.Net.Sockets
Imports ADODB
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports PROJECTCHT
Imports System.Convert
Imports PELNEREX.ProClsGlobal
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole screen on every call, so paging code can call it again after moving
    ''' PageBeginItem. Rs1 must already hold the material rows, and BeginShow must be set to say
    ''' whether to start from the top.
    ''' </summary>
    Public Sub MatListItemShow() '按 FIND 後, 一開始時
        ' Clears whatever the previous screen left visible; only the controls switched on below
        ' remain.
        ControlHide()
        ' Every mode except PR gets the exit button. Its left edge of 8500 plus width 1100 ends at
        ' 9600, the same right edge as the table columns and the top buttons.
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "CK" Or ProSinMdl01.Para2 = "DL" Or ProSinMdl01.Para2 = "CP" Then
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ScrRate * 6000 : CmdReturn(0).Left = ScrRate2 * 8500
            CmdReturn(0).Height = ScrRate * 500 : CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
        End If
        ' PR gets the print button instead of the exit button. It spans 6500 to 9500, to the right
        ' of the help labels, which run from 500 to 6500.
        If ProSinMdl01.Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6000 : CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500 : CmdPrtA.Width = ScrRate2 * 3000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' The three help lines stack 300 units apart from 6000: tops at 6000, 6300 and 6600 when
        ' ScrRate is 1. Row 15 of the table ends exactly at 6000, so the labels begin right below
        ' the last row.
        For I = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * (I)
            LblExp(I).Left = ScrRate2 * 500 : LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next I
        ' AM and CK share the same edit wording; DL, PR and CP each get their own text below. Any
        ' other Para2 value leaves the labels visible with whatever text they already had.
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "CK" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If ProSinMdl01.Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If ProSinMdl01.Para2 = "PR" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If
        ' Copy mode uses the same third line as the edit modes, pointing to the exit button.
        If ProSinMdl01.Para2 = "CP" Or ProSinMdl01.Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        ' Three equal 3200-wide buttons sit side by side at lefts 0, 3200 and 6400, covering the
        ' same 9600 width as the table.
        For kk = 0 To 2
            Cmd1(kk).Visible = True : Cmd1(kk).Top = ScrRate * 700
            Cmd1(kk).Left = ScrRate2 * 0 + ScrRate2 * kk * 3200
            Cmd1(kk).Height = ScrRate * 500
            Cmd1(kk).Width = ScrRate2 * 3200
        Next kk
        ' Button 0 is previous page, button 1 is next page, and button 2 searches for a typed
        ' material number.
        Cmd1(0).Text = "上一頁 " : Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一物料編號搜尋 "
        ' Hides all 20 data rows first. Only the rows reached by the fill loop come back, so a
        ' short last page shows no leftover rows from the page before. Rows 16 to 20 are never
        ' shown by this method.
        For J = 0 To 3
            TxtR1(J).Visible = False : TxtR2(J).Visible = False : TxtR3(J).Visible = False : TxtR4(J).Visible = False
            TxtR5(J).Visible = False : TxtR6(J).Visible = False : TxtR7(J).Visible = False : TxtR8(J).Visible = False
            TxtR9(J).Visible = False : TxtR10(J).Visible = False : TxtR11(J).Visible = False : TxtR12(J).Visible = False
            TxtR13(J).Visible = False : TxtR14(J).Visible = False : TxtR15(J).Visible = False : TxtR16(J).Visible = False
            TxtR17(J).Visible = False : TxtR18(J).Visible = False : TxtR19(J).Visible = False : TxtR20(J).Visible = False
        Next J

        ' The column widths 2500, 3300, 3300 and 500 are shared by the header row and every data
        ' row, so the columns line up. The data rows repeat these numbers, and changing one column
        ' means changing all 16 rows.
        TxtR0(0).Width = ScrRate2 * 2500 : TxtR0(1).Width = ScrRate2 * 3300
        TxtR0(2).Width = ScrRate2 * 3300 : TxtR0(3).Width = ScrRate2 * 500
        TxtR0(0).Left = 0
        TxtR0(0).Text = "物料編號" : TxtR0(1).Text = "物料品名 1 行" : TxtR0(2).Text = "物料品名 2 行"
        ' The last column holds a selection mark in print mode and a reviewed flag in the other
        ' modes. The data rows make the same choice between CHO1 and CHKOK.
        If ProSinMdl01.Para2 = "PR" Then TxtR0(3).Text = "選" Else TxtR0(3).Text = "審好"
        ' The header is row 0 of the grid, whose row n has its top at 1200 + 300 × n (times
        ' ScrRate).
        For J = 0 To 3
            TxtR0(J).Visible = True : TxtR0(J).BorderStyle = 1 : TxtR0(J).Font = New Font("細明體", FontRate * 9)
            TxtR0(J).Top = ScrRate * 1200 + ScrRate * 300 * 0
            ' Each column starts where the previous one ends, so with ScrRate2 = 1 the lefts are
            ' 0, 2500, 5800 and 9100. This depends on Width being set before the loop.
            If J > 0 Then TxtR0(J).Left = TxtR0(J - 1).Left + TxtR0(J - 1).Width
            TxtR0(J).Height = ScrRate * 300
        Next J
        ' CC counts the row being filled, from 1 to 15. It is kept in ProSinMdl01 rather than
        ' locally, so its value stays there after the method returns.
        ProSinMdl01.CC = 1
        ' The first display after a search starts at the top of Rs1 and records that first key as
        ' the start of the page. Clearing BeginShow makes later calls reopen at PageBeginItem.
        If BeginShow = "Y" Then
            ProSinMdl01.Rs1.MoveFirst() : PageBeginItem = ProSinMdl01.Rs1("MATNBR").Value
            BeginShow = "N"
        Else
            ' Reopens the page at the key stored earlier, which paging code may have changed
            ' before calling again.
            ProSinMdl01.Rs1.Seek(PageBeginItem)
            ' When the seek finds a record, PageBeginItem is reread from the record actually
            ' reached. When it ends at EOF, the page falls back to the first record, so the screen
            ' is never left empty for a stale key.
            If Not ProSinMdl01.Rs1.EOF Then
                PageBeginItem = ProSinMdl01.Rs1("MATNBR").Value
            Else
                ProSinMdl01.Rs1.MoveFirst()
                PageBeginItem = ProSinMdl01.Rs1("MATNBR").Value
            End If
        End If
        ' Fills at most 15 rows; the loop also ends early when the recordset runs out.
        While ProSinMdl01.CC <= 15
            ' Only the block whose number matches CC runs on each pass, so each pass fills exactly
            ' one row from the current record. The 15 blocks differ only in the text box array
            ' used and the multiplier in Top.
            If ProSinMdl01.CC = 1 Then
                TxtR1(0).Width = ScrRate2 * 2500 : TxtR1(1).Width = ScrRate2 * 3300
                TxtR1(2).Width = ScrRate2 * 3300 : TxtR1(3).Width = ScrRate2 * 500
                TxtR1(0).Left = 0 : TxtR1(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR1(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR1(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR1(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR1(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR1(J).Visible = True : TxtR1(J).BorderStyle = 1 : TxtR1(J).Font = New Font("細明體", FontRate * 9)
                    ' Row 1 sits directly under the header: 1200 + 300 × 1 = 1500 when ScrRate is
                    ' 1.
                    TxtR1(J).Top = ScrRate * 1200 + ScrRate * 300 * 1
                    If J > 0 Then TxtR1(J).Left = TxtR1(J - 1).Left + TxtR1(J - 1).Width
                    TxtR1(J).Height = ScrRate * 300
                Next J
            End If

            ' The same layout as row 1, moved down one 300-unit step to a top of 1800.
            If ProSinMdl01.CC = 2 Then
                TxtR2(0).Width = ScrRate2 * 2500 : TxtR2(1).Width = ScrRate2 * 3300
                TxtR2(2).Width = ScrRate2 * 3300 : TxtR2(3).Width = ScrRate2 * 500
                TxtR2(0).Left = 0 : TxtR2(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR2(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR2(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR2(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR2(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR2(J).Visible = True : TxtR2(J).BorderStyle = 1 : TxtR2(J).Font = New Font("細明體", FontRate * 9)
                    TxtR2(J).Top = ScrRate * 1200 + ScrRate * 300 * 2
                    If J > 0 Then TxtR2(J).Left = TxtR2(J - 1).Left + TxtR2(J - 1).Width
                    TxtR2(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 3 Then
                TxtR3(0).Width = ScrRate2 * 2500 : TxtR3(1).Width = ScrRate2 * 3300
                TxtR3(2).Width = ScrRate2 * 3300 : TxtR3(3).Width = ScrRate2 * 500
                TxtR3(0).Left = 0 : TxtR3(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR3(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR3(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR3(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR3(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR3(J).Visible = True : TxtR3(J).BorderStyle = 1 : TxtR3(J).Font = New Font("細明體", FontRate * 9)
                    TxtR3(J).Top = ScrRate * 1200 + ScrRate * 300 * 3
                    If J > 0 Then TxtR3(J).Left = TxtR3(J - 1).Left + TxtR3(J - 1).Width
                    TxtR3(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 4 Then
                TxtR4(0).Width = ScrRate2 * 2500 : TxtR4(1).Width = ScrRate2 * 3300
                TxtR4(2).Width = ScrRate2 * 3300 : TxtR4(3).Width = ScrRate2 * 500
                TxtR4(0).Left = 0 : TxtR4(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR4(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR4(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR4(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR4(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR4(J).Visible = True : TxtR4(J).BorderStyle = 1 : TxtR4(J).Font = New Font("細明體", FontRate * 9)
                    TxtR4(J).Top = ScrRate * 1200 + ScrRate * 300 * 4
                    If J > 0 Then TxtR4(J).Left = TxtR4(J - 1).Left + TxtR4(J - 1).Width
                    TxtR4(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 5 Then
                TxtR5(0).Width = ScrRate2 * 2500 : TxtR5(1).Width = ScrRate2 * 3300
                TxtR5(2).Width = ScrRate2 * 3300 : TxtR5(3).Width = ScrRate2 * 500
                TxtR5(0).Left = 0 : TxtR5(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR5(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR5(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR5(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR5(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR5(J).Visible = True : TxtR5(J).BorderStyle = 1 : TxtR5(J).Font = New Font("細明體", FontRate * 9)
                    TxtR5(J).Top = ScrRate * 1200 + ScrRate * 300 * 5
                    If J > 0 Then TxtR5(J).Left = TxtR5(J - 1).Left + TxtR5(J - 1).Width
                    TxtR5(J).Height = ScrRate * 300
                Next J
            End If
            If ProSinMdl01.CC = 6 Then
                TxtR6(0).Width = ScrRate2 * 2500 : TxtR6(1).Width = ScrRate2 * 3300
                TxtR6(2).Width = ScrRate2 * 3300 : TxtR6(3).Width = ScrRate2 * 500
                TxtR6(0).Left = 0 : TxtR6(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR6(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR6(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR6(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR6(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR6(J).Visible = True : TxtR6(J).BorderStyle = 1 : TxtR6(J).Font = New Font("細明體", FontRate * 9)
                    TxtR6(J).Top = ScrRate * 1200 + ScrRate * 300 * 6
                    If J > 0 Then TxtR6(J).Left = TxtR6(J - 1).Left + TxtR6(J - 1).Width
                    TxtR6(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 7 Then
                TxtR7(0).Width = ScrRate2 * 2500 : TxtR7(1).Width = ScrRate2 * 3300
                TxtR7(2).Width = ScrRate2 * 3300 : TxtR7(3).Width = ScrRate2 * 500
                TxtR7(0).Left = 0 : TxtR7(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR7(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR7(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR7(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR7(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR7(J).Visible = True : TxtR7(J).BorderStyle = 1 : TxtR7(J).Font = New Font("細明體", FontRate * 9)
                    TxtR7(J).Top = ScrRate * 1200 + ScrRate * 300 * 7
                    If J > 0 Then TxtR7(J).Left = TxtR7(J - 1).Left + TxtR7(J - 1).Width
                    TxtR7(J).Height = ScrRate * 300
                Next J
            End If

            ' Row 8 sets its fourth column before the other three; the order makes no difference,
            ' since all four read the same current record.
            If ProSinMdl01.CC = 8 Then
                TxtR8(0).Width = ScrRate2 * 2500 : TxtR8(1).Width = ScrRate2 * 3300
                TxtR8(2).Width = ScrRate2 * 3300 : TxtR8(3).Width = ScrRate2 * 500
                If ProSinMdl01.Para2 = "PR" Then TxtR8(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR8(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                TxtR8(0).Left = 0 : TxtR8(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR8(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR8(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                For J = 0 To 3
                    TxtR8(J).Visible = True : TxtR8(J).BorderStyle = 1 : TxtR8(J).Font = New Font("細明體", FontRate * 9)
                    TxtR8(J).Top = ScrRate * 1200 + ScrRate * 300 * 8
                    If J > 0 Then TxtR8(J).Left = TxtR8(J - 1).Left + TxtR8(J - 1).Width
                    TxtR8(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 9 Then
                TxtR9(0).Width = ScrRate2 * 2500 : TxtR9(1).Width = ScrRate2 * 3300
                TxtR9(2).Width = ScrRate2 * 3300 : TxtR9(3).Width = ScrRate2 * 500
                TxtR9(0).Left = 0 : TxtR9(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR9(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR9(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR9(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR9(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR9(J).Visible = True : TxtR9(J).BorderStyle = 1 : TxtR9(J).Font = New Font("細明體", FontRate * 9)
                    TxtR9(J).Top = ScrRate * 1200 + ScrRate * 300 * 9
                    If J > 0 Then TxtR9(J).Left = TxtR9(J - 1).Left + TxtR9(J - 1).Width
                    TxtR9(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 10 Then
                TxtR10(0).Width = ScrRate2 * 2500 : TxtR10(1).Width = ScrRate2 * 3300
                TxtR10(2).Width = ScrRate2 * 3300 : TxtR10(3).Width = ScrRate2 * 500
                TxtR10(0).Left = 0 : TxtR10(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR10(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR10(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR10(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR10(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR10(J).Visible = True : TxtR10(J).BorderStyle = 1 : TxtR10(J).Font = New Font("細明體", FontRate * 9)
                    TxtR10(J).Top = ScrRate * 1200 + ScrRate * 300 * 10
                    If J > 0 Then TxtR10(J).Left = TxtR10(J - 1).Left + TxtR10(J - 1).Width
                    TxtR10(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 11 Then
                TxtR11(0).Width = ScrRate2 * 2500 : TxtR11(1).Width = ScrRate2 * 3300
                TxtR11(2).Width = ScrRate2 * 3300 : TxtR11(3).Width = ScrRate2 * 500
                TxtR11(0).Left = 0 : TxtR11(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR11(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR11(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR11(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR11(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR11(J).Visible = True : TxtR11(J).BorderStyle = 1 : TxtR11(J).Font = New Font("細明體", FontRate * 9)
                    TxtR11(J).Top = ScrRate * 1200 + ScrRate * 300 * 11
                    If J > 0 Then TxtR11(J).Left = TxtR11(J - 1).Left + TxtR11(J - 1).Width
                    TxtR11(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 12 Then
                TxtR12(0).Width = ScrRate2 * 2500 : TxtR12(1).Width = ScrRate2 * 3300
                TxtR12(2).Width = ScrRate2 * 3300 : TxtR12(3).Width = ScrRate2 * 500
                TxtR12(0).Left = 0 : TxtR12(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR12(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR12(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR12(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR12(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR12(J).Visible = True : TxtR12(J).BorderStyle = 1 : TxtR12(J).Font = New Font("細明體", FontRate * 9)
                    TxtR12(J).Top = ScrRate * 1200 + ScrRate * 300 * 12
                    If J > 0 Then TxtR12(J).Left = TxtR12(J - 1).Left + TxtR12(J - 1).Width
                    TxtR12(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 13 Then
                TxtR13(0).Width = ScrRate2 * 2500 : TxtR13(1).Width = ScrRate2 * 3300
                TxtR13(2).Width = ScrRate2 * 3300 : TxtR13(3).Width = ScrRate2 * 500
                TxtR13(0).Left = 0 : TxtR13(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR13(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR13(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR13(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR13(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR13(J).Visible = True : TxtR13(J).BorderStyle = 1 : TxtR13(J).Font = New Font("細明體", FontRate * 9)
                    TxtR13(J).Top = ScrRate * 1200 + ScrRate * 300 * 13
                    If J > 0 Then TxtR13(J).Left = TxtR13(J - 1).Left + TxtR13(J - 1).Width
                    TxtR13(J).Height = ScrRate * 300
                Next J
            End If

            If ProSinMdl01.CC = 14 Then
                TxtR14(0).Width = ScrRate2 * 2500 : TxtR14(1).Width = ScrRate2 * 3300
                TxtR14(2).Width = ScrRate2 * 3300 : TxtR14(3).Width = ScrRate2 * 500
                TxtR14(0).Left = 0 : TxtR14(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR14(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR14(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR14(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR14(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR14(J).Visible = True : TxtR14(J).BorderStyle = 1 : TxtR14(J).Font = New Font("細明體", FontRate * 9)
                    TxtR14(J).Top = ScrRate * 1200 + ScrRate * 300 * 14
                    If J > 0 Then TxtR14(J).Left = TxtR14(J - 1).Left + TxtR14(J - 1).Width
                    TxtR14(J).Height = ScrRate * 300
                Next J
            End If

            ' Last row: its top is 1200 + 300 × 15 = 5700 and its bottom is 6000, which meets the
            ' help labels.
            If ProSinMdl01.CC = 15 Then
                TxtR15(0).Width = ScrRate2 * 2500 : TxtR15(1).Width = ScrRate2 * 3300
                TxtR15(2).Width = ScrRate2 * 3300 : TxtR15(3).Width = ScrRate2 * 500
                TxtR15(0).Left = 0 : TxtR15(0).Text = ProSinMdl01.Rs1("MATNBR").Value
                TxtR15(1).Text = ProSinMdl01.Rs1("MATNME01").Value : TxtR15(2).Text = ProSinMdl01.Rs1("MATNME02").Value
                If ProSinMdl01.Para2 = "PR" Then TxtR15(3).Text = ProSinMdl01.Rs1("CHO1").Value Else TxtR15(3).Text = ProSinMdl01.Rs1("CHKOK").Value
                For J = 0 To 3
                    TxtR15(J).Visible = True : TxtR15(J).BorderStyle = 1 : TxtR15(J).Font = New Font("細明體", FontRate * 9)
                    TxtR15(J).Top = ScrRate * 1200 + ScrRate * 300 * 15
                    If J > 0 Then TxtR15(J).Left = TxtR15(J - 1).Left + TxtR15(J - 1).Width
                    TxtR15(J).Height = ScrRate * 300
                Next J
            End If

            ' Moves to the next row slot and the next record together, so row n always shows the
            ' nth record from the page start.
            ProSinMdl01.CC = ProSinMdl01.CC + 1
            ProSinMdl01.Rs1.MoveNext()
            ' At EOF there is no current record to read, so the cursor steps back to take the last
            ' shown key as PageEndItem.
            If ProSinMdl01.Rs1.EOF Then
                ProSinMdl01.Rs1.MovePrevious()
                PageEndItem = ProSinMdl01.Rs1("MATNBR").Value
                ' Moves forward again so the cursor is left at EOF, as it would be after a plain
                ' MoveNext. Setting CC to 16 gives the same final value as a full page, where the
                ' loop ends once CC reaches 16.
                ProSinMdl01.Rs1.MoveNext() : ProSinMdl01.CC = 16 : Exit While
            Else
                ' On a full page this runs after row 15 too. PageEndItem then holds the key of the
                ' 16th record, the first one not shown, and the cursor stays on it.
                PageEndItem = ProSinMdl01.Rs1("MATNBR").Value
            End If
        End While
        ' Puts the cursor on the material number of the first row after the page is drawn.
        TxtR1(0).Focus()
    End Sub


End Class
