' Builds the combine-record entry screen on this form: nine command buttons in a row across the
' top, and thirty rows of P/I, batch and department boxes set out in two columns of fifteen.
' CmbRcrdAddAmd calls ControlHide and ControlHide2 first, then makes visible and places only the
' controls this screen uses. When Para2 is "CMBRCAD" the boxes are cleared for a new record.
' Otherwise they are filled from the current record of Rs7, whose fields PI01–PI30, BTH01–BTH30
' and DPT01–DPT30 map in row order onto Text10 through Text189. Every position is scaled by
' ScrRate vertically and ScrRate2 horizontally.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Sets the screen up in a fixed order: buttons, then box contents by mode, then length limits,
    ''' then the grid layout, then focus. The layout steps read widths that earlier steps have
    ''' already set.
    ''' </summary>
    Sub CmbRcrdAddAmd()
        Dim I As Integer

        '控制鈕
        Call ControlHide()
        ' Both hide helpers run before anything is shown, so the Visible = True settings below are
        ' the ones in force when the screen appears.
        Call ControlHide2()

        For I = 10 To 18
            Me.Controls.Item("Cmd0" & CStr(I)).Visible = True
            Me.Controls.Item("Cmd0" & CStr(I)).Visible = True
            Me.Controls.Item("Cmd0" & CStr(I)).Top = ScrRate * 0
            Me.Controls.Item("Cmd0" & CStr(I)).Left = ScrRate2 * (I - 10) * 9600 / 9
            Me.Controls.Item("Cmd0" & CStr(I)).Height = ScrRate * 300
            Me.Controls.Item("Cmd0" & CStr(I)).Width = ScrRate2 * 9600 / 9
        Next
        ' Captions run left to right from Cmd010 to Cmd018: new combine sheet, run the combine,
        ' three print actions, three transfer actions, and finish on the far right.
        Cmd010.Text = "新增合併單" : Cmd011.Text = "做合併作業" : Cmd012.Text = "印裝箱單"
        Cmd013.Text = "印 INVOICE" : Cmd014.Text = "印 JALRINEX, 產證"
        Cmd015.Text = "轉傳裝箱單" : Cmd016.Text = "轉傳INVOICE"
        Cmd017.Text = "轉傳 JALRINEX" : Cmd018.Text = "結 束"

        ' Para2 chooses the mode: "CMBRCAD" starts a blank record, and any other value edits the
        ' record Rs7 is on.
        If Para2 = "CMBRCAD" Then
            Me.Text = " 請將要合併的 P/I, 批次, 部門輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"

            For I = 0 To 89
                Me.Controls.Item("Text1" & CStr(I)).Text = ""
            Next I
            ' The hint label sits at 6800 and spans the full 9600 width, below the grid, whose
            ' fifteen rows end at 600 + 15 * 300 = 5100.
            LblExp0.Visible = True
            LblExp0.Top = ScrRate * 6800
            LblExp0.Left = ScrRate2 * 0
            LblExp0.Height = ScrRate * 300
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Text = " 請將要合併的 P/I, 批次, 部門輸入, 輸完後按 PageDown 鍵存檔 !!!!!!"
        Else
            ' Reads the current record of Rs7, so Rs7 must already be positioned on the record
            ' being amended. Row n's PI, BTH and DPT go to index 3(n−1), +1 and +2. For example,
            ' row 4 fills Text19, Text110 and Text111.
            Text10.Text = Rs7.Fields("PI01").Value : Text11.Text = Rs7.Fields("BTH01").Value : Text12.Text = Rs7.Fields("DPT01").Value
            Text13.Text = Rs7.Fields("PI02").Value : Text14.Text = Rs7.Fields("BTH02").Value : Text15.Text = Rs7.Fields("DPT02").Value
            Text16.Text = Rs7.Fields("PI03").Value : Text17.Text = Rs7.Fields("BTH03").Value : Text18.Text = Rs7.Fields("DPT03").Value
            Text19.Text = Rs7.Fields("PI04").Value : Text110.Text = Rs7.Fields("BTH04").Value : Text111.Text = Rs7.Fields("DPT04").Value
            Text112.Text = Rs7.Fields("PI05").Value : Text113.Text = Rs7.Fields("BTH05").Value : Text114.Text = Rs7.Fields("DPT05").Value
            Text115.Text = Rs7.Fields("PI06").Value : Text116.Text = Rs7.Fields("BTH06").Value : Text117.Text = Rs7.Fields("DPT06").Value
            Text118.Text = Rs7.Fields("PI07").Value : Text119.Text = Rs7.Fields("BTH07").Value : Text120.Text = Rs7.Fields("DPT07").Value
            Text121.Text = Rs7.Fields("PI08").Value : Text122.Text = Rs7.Fields("BTH08").Value : Text123.Text = Rs7.Fields("DPT08").Value
            Text124.Text = Rs7.Fields("PI09").Value : Text125.Text = Rs7.Fields("BTH09").Value : Text126.Text = Rs7.Fields("DPT09").Value
            Text127.Text = Rs7.Fields("PI10").Value : Text128.Text = Rs7.Fields("BTH10").Value : Text129.Text = Rs7.Fields("DPT10").Value
            Text130.Text = Rs7.Fields("PI11").Value : Text131.Text = Rs7.Fields("BTH11").Value : Text132.Text = Rs7.Fields("DPT11").Value
            Text133.Text = Rs7.Fields("PI12").Value : Text134.Text = Rs7.Fields("BTH12").Value : Text135.Text = Rs7.Fields("DPT12").Value
            Text136.Text = Rs7.Fields("PI13").Value : Text137.Text = Rs7.Fields("BTH13").Value : Text138.Text = Rs7.Fields("DPT13").Value
            Text139.Text = Rs7.Fields("PI14").Value : Text140.Text = Rs7.Fields("BTH14").Value : Text141.Text = Rs7.Fields("DPT14").Value
            Text142.Text = Rs7.Fields("PI15").Value : Text143.Text = Rs7.Fields("BTH15").Value : Text144.Text = Rs7.Fields("DPT15").Value
            Text145.Text = Rs7.Fields("PI16").Value : Text146.Text = Rs7.Fields("BTH16").Value : Text147.Text = Rs7.Fields("DPT16").Value
            Text148.Text = Rs7.Fields("PI17").Value : Text149.Text = Rs7.Fields("BTH17").Value : Text150.Text = Rs7.Fields("DPT17").Value
            Text151.Text = Rs7.Fields("PI18").Value : Text152.Text = Rs7.Fields("BTH18").Value : Text153.Text = Rs7.Fields("DPT18").Value
            Text154.Text = Rs7.Fields("PI19").Value : Text155.Text = Rs7.Fields("BTH19").Value : Text156.Text = Rs7.Fields("DPT19").Value
            Text157.Text = Rs7.Fields("PI20").Value : Text158.Text = Rs7.Fields("BTH20").Value : Text159.Text = Rs7.Fields("DPT20").Value
            Text160.Text = Rs7.Fields("PI21").Value : Text161.Text = Rs7.Fields("BTH21").Value : Text162.Text = Rs7.Fields("DPT21").Value
            Text163.Text = Rs7.Fields("PI22").Value : Text164.Text = Rs7.Fields("BTH22").Value : Text165.Text = Rs7.Fields("DPT22").Value
            Text166.Text = Rs7.Fields("PI23").Value : Text167.Text = Rs7.Fields("BTH23").Value : Text168.Text = Rs7.Fields("DPT23").Value
            Text169.Text = Rs7.Fields("PI24").Value : Text170.Text = Rs7.Fields("BTH24").Value : Text171.Text = Rs7.Fields("DPT24").Value
            Text172.Text = Rs7.Fields("PI25").Value : Text173.Text = Rs7.Fields("BTH25").Value : Text174.Text = Rs7.Fields("DPT25").Value
            Text175.Text = Rs7.Fields("PI26").Value : Text176.Text = Rs7.Fields("BTH26").Value : Text177.Text = Rs7.Fields("DPT26").Value
            Text178.Text = Rs7.Fields("PI27").Value : Text179.Text = Rs7.Fields("BTH27").Value : Text180.Text = Rs7.Fields("DPT27").Value
            Text181.Text = Rs7.Fields("PI28").Value : Text182.Text = Rs7.Fields("BTH28").Value : Text183.Text = Rs7.Fields("DPT28").Value
            Text184.Text = Rs7.Fields("PI29").Value : Text185.Text = Rs7.Fields("BTH29").Value : Text186.Text = Rs7.Fields("DPT29").Value
            Text187.Text = Rs7.Fields("PI30").Value : Text188.Text = Rs7.Fields("BTH30").Value : Text189.Text = Rs7.Fields("DPT30").Value
            ' Same placement as in add mode. Only the wording changes, to cover editing existing
            ' entries.
            LblExp0.Visible = True
            LblExp0.Top = ScrRate * 6800
            LblExp0.Left = ScrRate2 * 0
            LblExp0.Height = ScrRate * 300
            LblExp0.Width = ScrRate2 * 9600
            LblExp0.Text = " 請將要合併的 P/I, 批次, 部門輸入, 輸完或改完後按 PageDown 鍵存檔 !!!!!!"
        End If
        ' Runs in both modes: P/I boxes take 14 characters, and batch and department boxes take 2.
        ' MaxLength limits typing only, so longer values already loaded from Rs7 stay as they are.
        Text10.MaxLength = 14 : Text11.MaxLength = 2 : Text12.MaxLength = 2
        Text13.MaxLength = 14 : Text14.MaxLength = 2 : Text15.MaxLength = 2
        Text16.MaxLength = 14 : Text17.MaxLength = 2 : Text18.MaxLength = 2
        Text19.MaxLength = 14 : Text110.MaxLength = 2 : Text111.MaxLength = 2
        Text112.MaxLength = 14 : Text113.MaxLength = 2 : Text114.MaxLength = 2
        Text115.MaxLength = 14 : Text116.MaxLength = 2 : Text117.MaxLength = 2
        Text118.MaxLength = 14 : Text119.MaxLength = 2 : Text120.MaxLength = 2
        Text121.MaxLength = 14 : Text122.MaxLength = 2 : Text123.MaxLength = 2
        Text124.MaxLength = 14 : Text125.MaxLength = 2 : Text126.MaxLength = 2
        Text127.MaxLength = 14 : Text128.MaxLength = 2 : Text129.MaxLength = 2
        Text130.MaxLength = 14 : Text131.MaxLength = 2 : Text132.MaxLength = 2
        Text133.MaxLength = 14 : Text134.MaxLength = 2 : Text135.MaxLength = 2
        Text136.MaxLength = 14 : Text137.MaxLength = 2 : Text138.MaxLength = 2
        Text139.MaxLength = 14 : Text140.MaxLength = 2 : Text141.MaxLength = 2
        Text142.MaxLength = 14 : Text143.MaxLength = 2 : Text144.MaxLength = 2
        Text145.MaxLength = 14 : Text146.MaxLength = 2 : Text147.MaxLength = 2
        Text148.MaxLength = 14 : Text149.MaxLength = 2 : Text150.MaxLength = 2
        Text151.MaxLength = 14 : Text152.MaxLength = 2 : Text153.MaxLength = 2
        Text154.MaxLength = 14 : Text155.MaxLength = 2 : Text156.MaxLength = 2
        Text157.MaxLength = 14 : Text158.MaxLength = 2 : Text159.MaxLength = 2
        Text160.MaxLength = 14 : Text161.MaxLength = 2 : Text162.MaxLength = 2
        Text163.MaxLength = 14 : Text164.MaxLength = 2 : Text165.MaxLength = 2
        Text166.MaxLength = 14 : Text167.MaxLength = 2 : Text168.MaxLength = 2
        Text169.MaxLength = 14 : Text170.MaxLength = 2 : Text171.MaxLength = 2
        Text172.MaxLength = 14 : Text173.MaxLength = 2 : Text174.MaxLength = 2
        Text175.MaxLength = 14 : Text176.MaxLength = 2 : Text177.MaxLength = 2
        Text178.MaxLength = 14 : Text179.MaxLength = 2 : Text180.MaxLength = 2
        Text181.MaxLength = 14 : Text182.MaxLength = 2 : Text183.MaxLength = 2
        Text184.MaxLength = 14 : Text185.MaxLength = 2 : Text186.MaxLength = 2
        Text187.MaxLength = 14 : Text188.MaxLength = 2 : Text189.MaxLength = 2
        For I = 0 To 89
            If I <= 44 Then
                ' Only the first fifteen indexes get a label, one per row: Label10 to Label114,
                ' with row number I.
                If I <= 14 Then
                    Me.Controls.Item("Label1" & CStr(I)).Visible = True
                    Me.Controls.Item("Label1" & CStr(I)).Top = ScrRate * 600 + I * ScrRate * 300
                    Me.Controls.Item("Label1" & CStr(I)).Left = ScrRate2 * 0
                    Me.Controls.Item("Label1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Label1" & CStr(I)).Width = ScrRate2 * 1600
                    ' The first row is the lead P/I the others are combined into; every other row
                    ' is captioned as a combined entry.
                    If I = 0 Then
                        Me.Controls.Item("Label1" & CStr(I)).Text = "為首P/I,批次,部門"
                    Else
                        Me.Controls.Item("Label1" & CStr(I)).Text = "合併P/I,批次,部門"
                    End If
                End If
                If I = 0 Or I = 3 Or I = 6 Or I = 9 Or I = 12 Or I = 15 Or I = 18 Or I = 21 Or I = 24 Or I = 27 Or I = 30 Or I = 33 Or I = 36 Or I = 39 Or I = 42 Then
                    Me.Controls.Item("Text1" & CStr(I)).Visible = True
                    Me.Controls.Item("Text1" & CStr(I)).Top = ScrRate * 600 + I / 3 * ScrRate * 300
                    ' Depends on Label10 having been placed earlier in the I = 0 pass, since the
                    ' label block runs before the box block in each pass.
                    Me.Controls.Item("Text1" & CStr(I)).Left = Label10.Left + Label10.Width
                    Me.Controls.Item("Text1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Width = ScrRate2 * 1800
                End If
                If I = 1 Or I = 4 Or I = 7 Or I = 10 Or I = 13 Or I = 16 Or I = 19 Or I = 22 Or I = 25 Or I = 28 Or I = 31 Or I = 34 Or I = 37 Or I = 40 Or I = 43 Then
                    Me.Controls.Item("Text1" & CStr(I)).Visible = True
                    Me.Controls.Item("Text1" & CStr(I)).Top = ScrRate * 600 + (I - 1) / 3 * ScrRate * 300
                    ' Every batch box is placed after Text10's width, which was set in the I = 0
                    ' pass. This keeps the column aligned as long as all P/I boxes share that
                    ' width.
                    Me.Controls.Item("Text1" & CStr(I)).Left = Label10.Left + Label10.Width + Text10.Width
                    Me.Controls.Item("Text1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Width = ScrRate2 * 300
                End If
                If I = 2 Or I = 5 Or I = 8 Or I = 11 Or I = 14 Or I = 17 Or I = 20 Or I = 23 Or I = 26 Or I = 29 Or I = 32 Or I = 35 Or I = 38 Or I = 41 Or I = 44 Then
                    Me.Controls.Item("Text1" & CStr(I)).Visible = True
                    Me.Controls.Item("Text1" & CStr(I)).Top = ScrRate * 600 + (I - 2) / 3 * ScrRate * 300
                    ' Department boxes start after label, P/I and batch widths, that is 1600 +
                    ' 1800 + 300 = 3700 units from the left edge.
                    Me.Controls.Item("Text1" & CStr(I)).Left = Label10.Left + Label10.Width + Text10.Width + Text11.Width
                    Me.Controls.Item("Text1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Width = ScrRate2 * 300
                End If
            End If
            ' Right column. The same three-way pattern applies, shifted by 45 so that I = 45 is
            ' row 16.
            If I > 44 And I <= 89 Then
                If I <= 59 Then
                    Me.Controls.Item("Label1" & CStr(I)).Visible = True
                    Me.Controls.Item("Label1" & CStr(I)).Top = ScrRate * 600 + (I - 45) * ScrRate * 300
                    ' The right column starts at 4800, half the 9600 width. The left column spans
                    ' 1600 + 1800 + 300 + 300 = 4000, so an 800-unit gap separates the columns.
                    Me.Controls.Item("Label1" & CStr(I)).Left = ScrRate2 * 4800
                    Me.Controls.Item("Label1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Label1" & CStr(I)).Width = ScrRate2 * 1600
                    ' No right-column row is the lead, so every label here reads as a combined
                    ' entry.
                    Me.Controls.Item("Label1" & CStr(I)).Text = "合併P/I,批次,部門"
                End If
                If I = 45 Or I = 48 Or I = 51 Or I = 54 Or I = 57 Or I = 60 Or I = 63 Or I = 66 Or I = 69 Or I = 72 Or I = 75 Or I = 78 Or I = 81 Or I = 84 Or I = 87 Then
                    Me.Controls.Item("Text1" & CStr(I)).Visible = True
                    ' For example, I = 51 gives (51 − 45)/3 = 2, the third right-hand row. That is
                    ' Text151, which holds PI18.
                    Me.Controls.Item("Text1" & CStr(I)).Top = ScrRate * 600 + (I - 45) / 3 * ScrRate * 300
                    ' Uses Label145, placed earlier in the I = 45 pass. Text146 and Text147
                    ' likewise rely on widths set at I = 45 and I = 46.
                    Me.Controls.Item("Text1" & CStr(I)).Left = Label145.Left + Label145.Width
                    Me.Controls.Item("Text1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Width = ScrRate2 * 1800
                End If
                If I = 46 Or I = 49 Or I = 52 Or I = 55 Or I = 58 Or I = 61 Or I = 64 Or I = 67 Or I = 70 Or I = 73 Or I = 76 Or I = 79 Or I = 82 Or I = 85 Or I = 88 Then
                    Me.Controls.Item("Text1" & CStr(I)).Visible = True
                    Me.Controls.Item("Text1" & CStr(I)).Top = ScrRate * 600 + (I - 46) / 3 * ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Left = Label145.Left + Label145.Width + Text145.Width
                    Me.Controls.Item("Text1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Width = ScrRate2 * 300
                End If
                If I = 47 Or I = 50 Or I = 53 Or I = 56 Or I = 59 Or I = 62 Or I = 65 Or I = 68 Or I = 71 Or I = 74 Or I = 77 Or I = 80 Or I = 83 Or I = 86 Or I = 89 Then
                    Me.Controls.Item("Text1" & CStr(I)).Visible = True
                    Me.Controls.Item("Text1" & CStr(I)).Top = ScrRate * 600 + (I - 47) / 3 * ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Left = Label145.Left + Label145.Width + Text145.Width + Text146.Width
                    Me.Controls.Item("Text1" & CStr(I)).Height = ScrRate * 300
                    Me.Controls.Item("Text1" & CStr(I)).Width = ScrRate2 * 300
                End If
            End If
        Next I
        ' Puts the cursor in the lead P/I box, so entry starts at the first row in both modes.
        Text10.Focus()
    End Sub
End Class
