' Lays out and fills the packing-list item entry area: PanelText1 is shown under BtnMainPi, and
' PiodrItemInput places three things inside it: a header row of five label/text pairs, a two-row
' grid of eight range fields, and a row of three quantity pairs. All sizes scale by form-level
' factors, ScrRate for tops and heights and ScrRate2 for lefts and widths, and fonts scale by
' FontRate, so those must be set before the call. Controls are looked up by name in
' PanelText1.Controls, so each Label1n/Text1n and Label2n/Text2n must be a direct child of that
' panel. At the end, the mode values Para2, InputTrn and AmDLTrn decide which fields are prefilled
' or emptied.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every position, font and caption is reassigned on each call, so it can be run again to
    ''' re-lay the screen; text boxes are emptied only in the modes handled at the end, otherwise
    ''' their contents survive.
    ''' </summary>
    Public Sub PiodrItemInput()
        PanelText1.Visible = True
        PanelText1.BackColor = Color.White
        ' The panel starts just below BtnMainPi, with a gap of 50 scaled units.
        PanelText1.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        PanelText1.Left = 0
        PanelText1.Height = ScrRate * 1200
        PanelText1.Width = ScrRate2 * 9600
        '
        BtnPkgExp.Visible = True
        ' Top is offset from PanelText1.Top and Left from PanelText1.Width, so the button follows
        ' the panel's position and width.
        BtnPkgExp.Top = PanelText1.Top + ScrRate * 600
        BtnPkgExp.Left = PanelText1.Width - ScrRate2 * 2500
        BtnPkgExp.Height = ScrRate * 300
        BtnPkgExp.Width = ScrRate2 * 1800
        BtnPkgExp.Text = "裝箱單輸入方式說明"
        ' Header row: a name lookup that finds no control gives Nothing, and the property
        ' assignment on it throws. Each text box copies its label's top and height so the pair
        ' lines up on the row at top 0.
        For i = 0 To 4
            PanelText1.Controls.Item("Label2" & CStr(i)).Visible = True
            PanelText1.Controls.Item("Label2" & CStr(i)).Font = New Font("細明體", FontRate * 9)
            PanelText1.Controls.Item("Label2" & CStr(i)).Top = ScrRate * 0
            PanelText1.Controls.Item("Label2" & CStr(i)).Height = ScrRate * 250
            PanelText1.Controls.Item("Text2" & CStr(i)).Visible = True
            PanelText1.Controls.Item("Text2" & CStr(i)).Font = New Font("細明體", FontRate * 9)
            PanelText1.Controls.Item("Text2" & CStr(i)).Top = PanelText1.Controls.Item("Label2" & CStr(i)).Top
            PanelText1.Controls.Item("Text2" & CStr(i)).Height = PanelText1.Controls.Item("Label2" & CStr(i)).Height
        Next i
        ' Lefts are chained left to right, each control starting 150 units after the previous one
        ' ends. In ScrRate2 units Label20 spans 0-800, Text20 spans 950-2150, Label21 starts at
        ' 2300 and Text21 at 3250, so changing one width shifts everything to its right.
        Label20.TextAlign = ContentAlignment.MiddleRight : Label20.Left = 0 : Label20.Width = ScrRate2 * 800
        Text20.Left = Label20.Left + Label20.Width + ScrRate2 * 150 : Text20.Width = ScrRate2 * 1200
        Label21.TextAlign = ContentAlignment.MiddleRight : Label21.Left = Text20.Left + Text20.Width + ScrRate2 * 150 : Label21.Width = ScrRate2 * 800
        Text21.Left = Label21.Left + Label21.Width + ScrRate2 * 150 : Text21.Width = ScrRate2 * 500
        Label22.TextAlign = ContentAlignment.MiddleRight : Label22.Left = Text21.Left + Text21.Width + ScrRate2 * 150 : Label22.Width = ScrRate2 * 800
        Text22.Left = Label22.Left + Label22.Width + ScrRate2 * 150 : Text22.Width = ScrRate2 * 800
        Label23.TextAlign = ContentAlignment.MiddleRight : Label23.Left = Text22.Left + Text22.Width + ScrRate2 * 150 : Label23.Width = ScrRate2 * 800
        Text23.Left = Label23.Left + Label23.Width + ScrRate2 * 150 : Text23.Width = ScrRate2 * 800
        Label24.TextAlign = ContentAlignment.MiddleLeft : Label24.Left = Text23.Left + Text23.Width + ScrRate2 * 150 : Label24.Width = ScrRate2 * 800
        Text24.Left = Label24.Left + Label24.Width + ScrRate2 * 150 : Text24.Width = ScrRate2 * 1200
        Label20.ForeColor = Color.Blue : Label21.ForeColor = Color.Blue : Label22.ForeColor = Color.Blue : Label23.ForeColor = Color.Blue
        Label20.Text = "訂單號碼" : Label21.Text = "第幾筆" : Label22.Text = "裝幾箱" : Label23.Text = "1 箱數量" : Label24.Text = "產品編號"
        ' The eight range fields form a 4x2 grid, with j 0-3 on the row at 290 and j 4-7 on the
        ' row at 570, in columns 1800 units apart. For example, j = 5 gives Label15 a left of 1800
        ' and Text15 a left of 1800 + 1000 = 2800, 750 wide.
        For j = 0 To 7
            PanelText1.Controls.Item("Label1" & CStr(j)).Font = New Font("細明體", FontRate * 9)
            PanelText1.Controls.Item("Label1" & CStr(j)).Visible = True
            If j <= 3 Then
                PanelText1.Controls.Item("Label1" & CStr(j)).Top = ScrRate * 290
                PanelText1.Controls.Item("Label1" & CStr(j)).Left = ScrRate2 * 1800 * (j)
                PanelText1.Controls.Item("Label1" & CStr(j)).Height = ScrRate * 250
                PanelText1.Controls.Item("Label1" & CStr(j)).Width = ScrRate2 * 1000
                PanelText1.Controls.Item("Text1" & CStr(j)).Visible = True
                PanelText1.Controls.Item("Text1" & CStr(j)).Font = New Font("細明體", FontRate * 9)
                PanelText1.Controls.Item("Text1" & CStr(j)).Top = PanelText1.Controls.Item("Label1" & CStr(j)).Top
                PanelText1.Controls.Item("Text1" & CStr(j)).Left = PanelText1.Controls.Item("Label1" & CStr(j)).Left + ScrRate2 * 1000
                PanelText1.Controls.Item("Text1" & CStr(j)).Width = ScrRate2 * 750
                PanelText1.Controls.Item("Text1" & CStr(j)).Height = PanelText1.Controls.Item("Label1" & CStr(j)).Height
            Else
                PanelText1.Controls.Item("Label1" & CStr(j)).Top = ScrRate * 570
                PanelText1.Controls.Item("Label1" & CStr(j)).Left = ScrRate2 * 1800 * (j - 4)
                PanelText1.Controls.Item("Label1" & CStr(j)).Height = ScrRate * 250
                PanelText1.Controls.Item("Label1" & CStr(j)).Width = ScrRate2 * 1000
                PanelText1.Controls.Item("Text1" & CStr(j)).Width = ScrRate2 * 750
                PanelText1.Controls.Item("Text1" & CStr(j)).Height = PanelText1.Controls.Item("Label1" & CStr(j)).Height
                PanelText1.Controls.Item("Text1" & CStr(j)).Visible = True
                PanelText1.Controls.Item("Text1" & CStr(j)).Font = New Font("細明體", FontRate * 9)
                PanelText1.Controls.Item("Text1" & CStr(j)).Top = PanelText1.Controls.Item("Label1" & CStr(j)).Top
                PanelText1.Controls.Item("Text1" & CStr(j)).Left = PanelText1.Controls.Item("Label1" & CStr(j)).Left + ScrRate2 * 1000
                PanelText1.Controls.Item("Text1" & CStr(j)).Width = ScrRate2 * 750
                PanelText1.Controls.Item("Text1" & CStr(j)).Height = PanelText1.Controls.Item("Label1" & CStr(j)).Height
            End If
            ' None of the statements from here to Next j depend on j, so they run on every pass
            ' and the values left in place are those from the last pass.
            Label10.TextAlign = ContentAlignment.MiddleRight
            Label11.TextAlign = ContentAlignment.MiddleRight
            Label12.TextAlign = ContentAlignment.MiddleRight
            Label13.TextAlign = ContentAlignment.MiddleRight
            Label14.TextAlign = ContentAlignment.MiddleRight
            Label15.TextAlign = ContentAlignment.MiddleRight
            Label16.TextAlign = ContentAlignment.MiddleRight
            Label17.TextAlign = ContentAlignment.MiddleRight
            Text20.BorderStyle = BorderStyle.FixedSingle : Text21.BorderStyle = BorderStyle.FixedSingle : Text22.BorderStyle = BorderStyle.FixedSingle : Text23.BorderStyle = BorderStyle.FixedSingle : Text24.BorderStyle = BorderStyle.FixedSingle : Text25.BorderStyle = BorderStyle.FixedSingle : Text26.BorderStyle = BorderStyle.FixedSingle : Text27.BorderStyle = BorderStyle.FixedSingle : Text10.BorderStyle = BorderStyle.FixedSingle : Text11.BorderStyle = BorderStyle.FixedSingle : Text12.BorderStyle = BorderStyle.FixedSingle : Text13.BorderStyle = BorderStyle.FixedSingle : Text14.BorderStyle = BorderStyle.FixedSingle : Text15.BorderStyle = BorderStyle.FixedSingle : Text16.BorderStyle = BorderStyle.FixedSingle : Text17.BorderStyle = BorderStyle.FixedSingle
            Label10.Text = "從哪一箱" : Label11.Text = "到哪一箱" : Label12.Text = "1 箱數量" : Label13.Text = "一箱淨重" : Label14.Text = "一箱毛重" : Label15.Text = "一箱材積" : Label16.Text = "附加字母"
            ' Label17's caption depends on CaseType: only "RT" gives that field a remark caption.
            If CaseType = "RT" Then Label17.Text = "REMARK" Else Label17.Text = "無用途"
            Label18.Visible = True
            Label18.Font = New Font("細明體", FontRate * 9)
            ' Label18 is placed from Label17 and Text17, which only reach their final place on the
            ' pass with j = 7, so Label18's lasting position comes from that pass.
            Label18.Top = Label17.Top
            Label18.Left = Text17.Left + Text17.Width + ScrRate2 * 50
            Label18.Height = Text117.Height
            Label18.Width = ScrRate2 * 1000
            ' The caption tells the user to press PageDown once the fields are filled in.
            Label18.Text = "輸好請按 PageDown 鍵"
        Next j
        ' Quantity row: Label25 to Label27 sit 150 units below Label14, at 570 + 250 + 150 = 970
        ' ScrRate units. This loop therefore has to run after the j loop has placed Label14.
        For i = 0 To 2
            PanelText1.Controls.Item("Label2" & CStr(i + 5)).Font = New Font("細明體", FontRate * 9)
            PanelText1.Controls.Item("Label2" & CStr(i + 5)).Visible = True
            PanelText1.Controls.Item("Label2" & CStr(i + 5)).Top = Label14.Top + Label14.Height + ScrRate * 150
            PanelText1.Controls.Item("Label2" & CStr(i + 5)).Height = ScrRate * 250
            PanelText1.Controls.Item("Text2" & CStr(i + 5)).Visible = True
            PanelText1.Controls.Item("Text2" & CStr(i + 5)).Font = New Font("細明體", FontRate * 9)
            PanelText1.Controls.Item("Text2" & CStr(i + 5)).Top = PanelText1.Controls.Item("Label2" & CStr(i + 5)).Top
            PanelText1.Controls.Item("Text2" & CStr(i + 5)).Height = PanelText1.Controls.Item("Label2" & CStr(i + 5)).Height
        Next i
        ' Uses the same chained layout as the header row, starting again at left 0 with 150-unit
        ' gaps.
        Label25.TextAlign = ContentAlignment.MiddleRight : Label25.Left = 0 : Label25.Width = ScrRate2 * 800
        Text25.Left = Label25.Left + Label25.Width + ScrRate2 * 150 : Text25.Width = ScrRate2 * 800
        Label26.TextAlign = ContentAlignment.MiddleRight : Label26.Left = Text25.Left + Text25.Width + ScrRate2 * 150 : Label26.Width = ScrRate2 * 800
        Text26.Left = Label26.Left + Label26.Width + ScrRate2 * 150 : Text26.Width = ScrRate2 * 800
        Label27.TextAlign = ContentAlignment.MiddleRight : Label27.Left = Text26.Left + Text26.Width + ScrRate2 * 150 : Label27.Width = ScrRate2 * 800
        Text27.Left = Label27.Left + Label27.Width + ScrRate2 * 150 : Text27.Width = ScrRate2 * 800
        Label24.ForeColor = Color.Blue : Label25.ForeColor = Color.Blue : Label26.ForeColor = Color.Blue : Label27.ForeColor = Color.Blue
        Label25.Text = "訂購數量" : Label26.Text = "已出數量" : Label27.Text = "未出數量"
        ' Ordered quantity can be edited only for case type ELLEVAN. Shipped and open quantities
        ' are always read-only because they are display values.
        If CaseType <> "ELLEVAN" Then Text25.Enabled = False Else Text25.Enabled = True
        Text26.Enabled = False : Text27.Enabled = False
        ' For Para2 "AD" or "IN", the order number is always taken from ExpTableStru.PINO. Only
        ' when InputTrn is "1" are the other fields emptied and the cursor put on Text21;
        ' otherwise their earlier values are kept.
        If Para2 = "AD" Or Para2 = "IN" Then
            Text20.Text = ExpTableStru.PINO
            If InputTrn = "1" Then
                Text21.Text = "" : Text22.Text = "" : Text23.Text = "" : Text24.Text = ""
                Text25.Text = "" : Text26.Text = "" : Text27.Text = ""
                Text10.Text = "" : Text11.Text = "" : Text12.Text = "" : Text13.Text = ""
                Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = ""
                Text21.Focus()
            Else
            End If
        Else
            ' In any other Para2 mode, AmDLTrn = "1" empties every field, including the order
            ' number in Text20. Otherwise all fields keep what they held.
            If AmDLTrn = "1" Then
                Text20.Text = "" : Text21.Text = "" : Text22.Text = "" : Text23.Text = "" : Text24.Text = ""
                Text25.Text = "" : Text26.Text = "" : Text27.Text = ""
                Text10.Text = "" : Text11.Text = "" : Text12.Text = "" : Text13.Text = ""
                Text14.Text = "" : Text15.Text = "" : Text16.Text = "" : Text17.Text = ""
            Else
            End If
        End If
    End Sub

End Class
