' Runs an order master editing screen over the ADODB recordset Rs6. Double-clicking a row in DGd3
' finds that row's key in Rs6, fills null fields with defaults and flips the record's CHOS1
' selection mark in both the record and the grid. PanTex3ConTrolAdd builds a save button and 50
' label and text box pairs on PanText3 once, guarded by the Text3ControlAdd flag. Every call then
' relabels the boxes and loads them from Rs6's current record, so Rs6 must already sit on the
' record to edit. Saving goes through BtnSave_Click, and box input goes through Text3_KeyDown and
' Text3_MouseClick.
#Region "Imports 命名空間"
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks  '20100604

#End Region

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

#Region "訂單主檔(護規格)"
    ''' <summary>
    ''' Uses column 0 of the double-clicked row as the key into Rs6's CODE index, then flips that
    ''' record's CHOS1 mark between "*" and blank.
    ''' </summary>
    Private Sub DGd3_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DGd3.MouseDoubleClick
        EE = DGd3.Item(0, DGd3.CurrentRow.Index).Value
        ' Requery reloads the recordset so the seek runs against current data, and Index must be
        ' set before Seek can use it.
        Rs6.Requery()
        Rs6.Index = "CODE"
        ' The 1 is adSeekFirstEQ, so the cursor lands on the first record whose CODE equals the
        ' key; if none matches, EOF is true and nothing is changed.
        Rs6.Seek(EE, 1)           '搜尋某一筆記錄,可以DataGrid1.Refresh看出結果
        If Not Rs6.EOF Then
            Dim J3 As Integer
            ' Any null field becomes "" if it is adVarWChar and 0 otherwise, saved at once, so the
            ' Trim on CHOS1 below and the reads in PanTex3ConTrolAdd do not meet DBNull.
            For J3 = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(J3).Value) Then
                    If Rs6.Fields(J3).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs6.Fields(J3).Value = ""
                    Else
                        Rs6.Fields(J3).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            '針對此筆記錄選的的選項進行修改 打星號或砍掉一個星號
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                ' A blank value after trimming counts as unselected, so this branch marks the
                ' record. Column 1 of the current grid row is set to match, so the grid does not
                ' need a reload.
                Rs6.Fields("CHOS1").Value = "*"  '這一筆要改作選好
                DGd3.Item(1, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs6.Fields("CHOS1").Value = "" '這一筆要改為不選
                DGd3.Item(1, DGd3.CurrentRow.Index).Value = ""
            End If
            '要把修改資料存檔存入至原資料庫
            Rs6.Update()
        End If
        ' Runs whether or not the seek found a record.
        DGd3.Refresh()
    End Sub
    ''' <summary>
    ''' Sets up the form and PanText3, creates the input controls on the first call only, and fills
    ''' them from Rs6's current record.
    ''' </summary>
    Sub PanTex3ConTrolAdd()
        CmdDo.Visible = False

        ' Heights and tops scale by ScrRate and widths and lefts by ScrRate2. For example, ScrRate
        ' = 0.1 gives a form height of 900.
        AutoSize = False
        AutoScroll = True
        Me.Top = ScrRate * 0  '2007/05/23
        Me.Left = ScrRate2 * 0 '2007/05/23 
        Me.Height = ScrRate * 9000
        Me.Width = ScrRate2 * 10000

        PanText3.AutoSize = False
        PanText3.AutoScroll = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' The panel sits ScrRate2 * 1500 to the right of the form's left edge, and its top matches
        ' the form top, which was just set to 0.
        PanText3.Left = Me.Left + (ScrRate2 * 15) * 100
        PanText3.Height = ScrRate * 8500
        PanText3.Width = ScrRate2 * 9000
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure
        ' Text3ControlAdd is set to "N" at the end of this block, so later calls reuse the
        ' controls already stored in Label3 and Text3 and do not add duplicates.
        If Text3ControlAdd <> "N" Then
            Dim BtnSave3 As New Button
            BtnSave3.Name = "BtnSave"
            BtnSave3.Visible = True
            BtnSave3.AutoSize = True
            BtnSave3.Text = "修改完您要改的資料後請點此存檔"
            BtnSave3.Font = New Font("細明體", FontRate * 9)
            BtnSave3.Top = 0
            BtnSave3.Left = ScrRate * 1500
            BtnSave3.Width = ScrRate2 * 7000
            BtnSave3.ForeColor = Color.Blue
            PanText3.Controls.Add(BtnSave3)  '增加存檔的按鈕
            ' Saving the edited values is left to BtnSave_Click.
            AddHandler BtnSave3.Click, AddressOf Me.BtnSave_Click

            '2007/04/14
            Dim LngCol As Integer
            ' Each pass builds one row with two label and text box pairs. The left pair takes
            ' index LngCol (0 to 24) and the right pair LngCol + 25 (25 to 49), so Label3 and
            ' Text3 must each hold at least 50 elements.
            For LngCol = 0 To 24
                Dim LabelGrid3 As Label = New Label
                Dim LabelGrid5 As Label = New Label
                Dim TextGrid33 As TextBox = New TextBox
                Dim TextGrid53 As TextBox = New TextBox

                LabelGrid3.Name = "Label" & LngCol
                LabelGrid3.Text = "Label" & LngCol
                LabelGrid3.Visible = True
                ' Rows are spaced ScrRate * 275 apart. For example, with ScrRate = 1 and
                ' PanText3.Top = 0, row 3 has top 0 + 30 + 3 * 275 = 855.
                LabelGrid3.Top = PanText3.Top + 30 + ScrRate * LngCol * 275
                LabelGrid3.Left = 0
                LabelGrid3.Height = ScrRate * 275
                LabelGrid3.Width = ScrRate2 * 1000
                LabelGrid3.Font = New Font("細明體", FontRate * 8)
                Label3(LngCol) = LabelGrid3
                PanText3.Controls.Add(LabelGrid3)
                TextGrid33.Name = "Text" & LngCol
                TextGrid33.Text = ""
                TextGrid33.Visible = True
                TextGrid33.Top = PanText3.Top + 30 + ScrRate * LngCol * 275
                TextGrid33.Left = ScrRate2 * 1000
                TextGrid33.Height = ScrRate * 275
                TextGrid33.Width = ScrRate2 * 3000
                TextGrid33.Font = New Font("細明體", FontRate * 8)
                ' Tab order runs down the left column (0 to 24) and then down the right column (25
                ' to 49).
                TextGrid33.TabIndex = LngCol
                Text3(LngCol) = TextGrid33
                LabelGrid5.Name = "Label" & LngCol + 25
                LabelGrid5.Text = "Label" & LngCol + 25
                LabelGrid5.Visible = True
                LabelGrid5.Top = PanText3.Top + 30 + ScrRate * LngCol * 275
                LabelGrid5.Height = ScrRate * 275
                LabelGrid5.Left = ScrRate2 * 4000
                LabelGrid5.Width = ScrRate2 * 1000
                LabelGrid5.Font = New Font("細明體", FontRate * 8)
                Label3(LngCol + 25) = LabelGrid5
                PanText3.Controls.Add(LabelGrid5)
                TextGrid53.Name = "Text" & LngCol + 25
                TextGrid53.Text = ""
                TextGrid53.TabIndex = LngCol + 25
                TextGrid53.Visible = True
                TextGrid53.Top = PanText3.Top + 30 + ScrRate * LngCol * 275
                TextGrid53.Height = ScrRate * 275
                TextGrid53.Left = ScrRate2 * 5000
                TextGrid53.Width = ScrRate2 * 3000
                TextGrid53.Font = New Font("細明體", FontRate * 9)
                Text3(LngCol + 25) = TextGrid53
                PanText3.Controls.Add(TextGrid33)
                ' All 50 boxes share the same KeyDown and MouseClick handlers, so those handlers
                ' must tell the boxes apart by sender.
                AddHandler TextGrid33.KeyDown, AddressOf Me.Text3_KeyDown
                AddHandler TextGrid33.MouseClick, AddressOf Me.Text3_MouseClick
                PanText3.Controls.Add(TextGrid53)
                AddHandler TextGrid53.KeyDown, AddressOf Me.Text3_KeyDown
                AddHandler TextGrid53.MouseClick, AddressOf Me.Text3_MouseClick
            Next
            ' Set only after all controls exist, so a failure partway through the loop leaves the
            ' flag unchanged.
            Text3ControlAdd = "N"
        End If
        '2007/04/14
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
        ' Index 2 is shown with a meaning only for CaseType "ST" or "RT"; otherwise its box is
        ' cleared below.
        If CaseType = "ST" Or CaseType = "RT" Then
            Label3(2).Text = "訂單別號"
        Else
            Label3(2).Text = "無用途"
        End If
        Label3(3).Text = "下單日期"
        Label3(4).Text = "交貨日期"
        Label3(5).Text = "訂單金額"
        Label3(6).Text = "幣別"
        Label3(7).Text = "折扣%"
        Label3(8).Text = "金額折扣"
        Label3(9).Text = "預付貨款"
        Label3(10).Text = "發票開%"
        Label3(11).Text = "稅金"
        Label3(12).Text = "扣款名目A"
        Label3(13).Text = "扣款金額A"
        Label3(14).Text = "扣款名目B"
        Label3(15).Text = "扣款金額B"
        Label3(16).Text = "補款名目A"
        Label3(17).Text = "補款金額A"
        Label3(18).Text = "補款名目B"
        Label3(19).Text = "補款金額B"
        Label3(20).Text = "附註每行75"
        Label3(21).Text = "碼,中文只"
        Label3(22).Text = "能輸37個字"
        Label3(23).Text = "附註 4行 "
        Label3(24).Text = "附註 5行 "
        Label3(25).Text = "附註 6行 "
        Label3(26).Text = "附註 7行 "
        Label3(27).Text = "附註 8行 "
        Label3(28).Text = "附註 9行 "
        Label3(29).Text = "附註10行 "
        Label3(30).Text = "附註11行 "
        Label3(31).Text = "附註12行 "
        Label3(32).Text = "附註13行 "
        Label3(33).Text = "附註14行 "
        Label3(34).Text = "附註15行 "
        Label3(35).Text = "附註16行 "
        Label3(36).Text = "附註17行 "
        Label3(37).Text = "附註18行 "
        Label3(38).Text = "附註19行 "
        Label3(39).Text = "附註20行 "
        Label3(40).Text = "附註21行 "
        Label3(41).Text = "附註22行 "
        Label3(42).Text = "附註23行 "
        Label3(43).Text = "附註24行 "
        Label3(44).Text = "附註25行 "
        Label3(45).Text = "附註26行 "
        Label3(46).Text = "附註27行 "
        Label3(47).Text = "附註28行 "
        Label3(48).Text = "附註29行 "
        Label3(49).Text = "附註30行 "

        ' Values are read straight from Rs6's current record. The null fill in
        ' DGd3_MouseDoubleClick covers this only when it has already run on the same record.
        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value
        If CaseType = "ST" Or CaseType = "RT" Then '2007/11/21
            Text3(2).Text = Rs6.Fields("ODRNBR").Value  '因為MAX.LEN.ONLY 14
        Else
            Text3(2).Text = ""
        End If
        ' #12/30/1899# is the date that a stored 0 converts to, which the null fill above writes
        ' into empty non-text fields. Such a date is replaced by Text80's text, and the delivery
        ' date by Text81's.
        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
            Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            Text3(3).Text = Text80.Text
        End If

        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
            Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            Text3(4).Text = Text81.Text
        End If
        Text3(5).Text = Rs6.Fields("ODRAMT").Value
        ' A blank currency code defaults to "RMB" when Version is "CN" and to "NT$" otherwise.
        If Trim(Rs6.Fields("CDLR").Value) = "" Then
            If Version = "CN" Then '2008/10/24 加入幣別選擇
                Text3(6).Text = "RMB"  '2008/12/02
            Else
                Text3(6).Text = "NT$" '2007/09/08
            End If
        Else
            Text3(6).Text = Rs6.Fields("CDLR").Value
        End If
        Text3(7).Text = Rs6.Fields("DSCNT").Value
        Text3(8).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(9).Text = Rs6.Fields("ADVAMT").Value
        ' The field falls back to 100 only when UNPCNT is 0 and TAXMARK is blank. VB's And
        ' evaluates both sides, so both fields are read either way.
        If Rs6.Fields("UNPCNT").Value = 0 And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            Text3(10).Text = 100
        Else
            Text3(10).Text = Rs6.Fields("UNPCNT").Value
        End If
        ' Under the same zero-and-blank-TAXMARK test, the tax field takes Mtax in place of the
        ' stored TAXPCNT.
        If Rs6.Fields("TAXPCNT").Value = 0 And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            Text3(11).Text = Mtax '2008/02/13
        Else
            Text3(11).Text = Rs6.Fields("TAXPCNT").Value
        End If
        Text3(12).Text = Rs6.Fields("INARMK").Value
        Text3(13).Text = Rs6.Fields("OTINA").Value
        Text3(14).Text = Rs6.Fields("INBRMK").Value
        Text3(15).Text = Rs6.Fields("OTINB").Value
        Text3(16).Text = Rs6.Fields("OUTARMK").Value
        Text3(17).Text = Rs6.Fields("OTOUTA").Value
        Text3(18).Text = Rs6.Fields("OUTBRMK").Value
        Text3(19).Text = Rs6.Fields("OTOUTB").Value
        Text3(20).Text = Rs6.Fields("RMK01").Value
        Text3(21).Text = Rs6.Fields("RMK02").Value
        Text3(22).Text = Rs6.Fields("RMK03").Value
        Text3(23).Text = Rs6.Fields("RMK04").Value
        Text3(24).Text = Rs6.Fields("RMK05").Value
        Text3(25).Text = Rs6.Fields("RMK06").Value
        Text3(26).Text = Rs6.Fields("RMK07").Value
        Text3(27).Text = Rs6.Fields("RMK08").Value
        Text3(28).Text = Rs6.Fields("RMK09").Value
        Text3(29).Text = Rs6.Fields("RMK10").Value
        Text3(30).Text = Rs6.Fields("RMK11").Value
        Text3(31).Text = Rs6.Fields("RMK12").Value
        Text3(32).Text = Rs6.Fields("RMK13").Value
        Text3(33).Text = Rs6.Fields("RMK14").Value
        Text3(34).Text = Rs6.Fields("RMK15").Value
        Text3(35).Text = Rs6.Fields("RMK16").Value
        Text3(36).Text = Rs6.Fields("RMK17").Value
        Text3(37).Text = Rs6.Fields("RMK18").Value
        Text3(38).Text = Rs6.Fields("RMK19").Value
        Text3(39).Text = Rs6.Fields("RMK20").Value
        Text3(40).Text = Rs6.Fields("RMK21").Value
        Text3(41).Text = Rs6.Fields("RMK22").Value
        Text3(42).Text = Rs6.Fields("RMK23").Value
        Text3(43).Text = Rs6.Fields("RMK24").Value
        Text3(44).Text = Rs6.Fields("RMK25").Value
        Text3(45).Text = Rs6.Fields("RMK26").Value
        Text3(46).Text = Rs6.Fields("RMK27").Value
        Text3(47).Text = Rs6.Fields("RMK28").Value
        Text3(48).Text = Rs6.Fields("RMK29").Value
        Text3(49).Text = Rs6.Fields("RMK30").Value
        ' MaxLength limits only what the user types and does not shorten text already loaded
        ' above. Boxes 0 and 1 keep the default limit.
        Text3(2).MaxLength = 14
        Text3(3).MaxLength = 10
        Text3(4).MaxLength = 10
        Text3(5).MaxLength = 10
        Text3(6).MaxLength = 3
        Text3(7).MaxLength = 5
        Text3(8).MaxLength = 10
        Text3(9).MaxLength = 10
        Text3(10).MaxLength = 6
        Text3(11).MaxLength = 7
        Text3(12).MaxLength = 10
        Text3(13).MaxLength = 10
        Text3(14).MaxLength = 10
        Text3(15).MaxLength = 10
        Text3(16).MaxLength = 10
        Text3(17).MaxLength = 10
        Text3(18).MaxLength = 10
        Text3(19).MaxLength = 10
        Text3(20).MaxLength = 75
        Text3(21).MaxLength = 75
        Text3(22).MaxLength = 75
        Text3(23).MaxLength = 75
        Text3(24).MaxLength = 75
        Text3(25).MaxLength = 75
        Text3(26).MaxLength = 75
        Text3(27).MaxLength = 75
        Text3(28).MaxLength = 75
        Text3(29).MaxLength = 75
        Text3(30).MaxLength = 75
        Text3(31).MaxLength = 75
        Text3(32).MaxLength = 75
        Text3(33).MaxLength = 75
        Text3(34).MaxLength = 75
        Text3(35).MaxLength = 75
        Text3(36).MaxLength = 75
        Text3(37).MaxLength = 75
        Text3(38).MaxLength = 75
        Text3(39).MaxLength = 75
        Text3(40).MaxLength = 75
        Text3(41).MaxLength = 75
        Text3(42).MaxLength = 75
        Text3(43).MaxLength = 75
        Text3(44).MaxLength = 75
        Text3(45).MaxLength = 75
        Text3(46).MaxLength = 75
        Text3(47).MaxLength = 75
        Text3(48).MaxLength = 75
        Text3(49).MaxLength = 75
        ' Focus starts on the first box, the CODE value, whether the controls were just created or
        ' reused.
        Text3(0).Focus()
    End Sub

#End Region

End Class
