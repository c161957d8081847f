' Lays out and prefills the entry grid for one item line, driven by the shared values CHK and
' NewAdd. For the five CHK codes it sizes the form, sets captions and MaxLength, and then
' positions label and text box pairs by name in two columns of twenty rows, with a disabled hint
' box beside each left-column entry. PNHAVE and ONHAVE load a new line from the current RsAuto
' record and, when FAMEA is "Y", from values such as MQUP and MDP1 to MDP10. NOHAVE seeds a new
' line from Text20 to Text22 and MPFT, writes numeric hints, adds one more row to each column and
' puts focus on Text10. CHK, NewAdd, MaxLen, ScrRate, ScrRate2, RsAuto and the M-prefixed values
' are not declared in this method, so they must hold the right values before it runs. Calling it
' again with NewAdd other than "Y" re-lays the grid while keeping the typed text in most boxes.
Imports System.Math
Imports ADODB
Imports JRO
Imports ADOX
Imports System.Data.OleDb
Imports System.DirectoryServices
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form
#Region "Function"
    '//Item orocess 1 Pi as following
    Sub PiItemShow()
        ' ControlHide runs before any layout, so every visibility, size and text set below is
        ' applied after whatever it changes.
        ControlHide()
        ' The title carries the current PINO.
        Me.Text = "官票資料 " & PINO & " 添加, 修改, 刪項, 插項, 印表"
        ' B is both the loop counter and the numeric suffix used to find controls by name, so
        ' Label10 to Label139 and Text10 to Text189 must exist as direct children of the form
        ' under exactly those names for the Me.Controls lookups below to find them.
        Dim B As Integer
        'Major Item
        If CHK = "PNHAVE" Or CHK = "ONHAVE" Or CHK = "CNHAVE" Or CHK = "FNHAVE" Or CHK = "NOHAVE" Then
            ' Top is pinned to 0, while Left is only reassigned with a zero offset, so the form
            ' keeps its horizontal position. Throughout, vertical values are scaled by ScrRate and
            ' horizontal ones by ScrRate2.
            Me.Top = 0 * ScrRate
            Me.Left = Me.Left + 0 * ScrRate2
            ' 25 rows of 288 give the form height, 7200 at ScrRate = 1.
            Me.Height = 25 * 288 * ScrRate
            ' 9600 is also the right edge that Text190 is stretched to further down.
            Me.Width = 9600 * ScrRate2
            ' Each LabelN caption belongs to the TextN box on the same row, so Label10 names
            ' Text10, Label18 names Text18, and so on. The captions are reassigned on every call.
            Label10.Text = "原廠編號"
            Label11.Text = "公司編號"
            Label12.Text = "客戶編號"
            Label13.Text = "工廠編號"
            Label14.Text = "廠    牌"
            Label15.Text = "文字型式"
            Label16.Text = "數字型式"
            Label17.Text = "年    份"
            Label19.Text = "產品單位"
            Label18.Text = "訂購數量"
            Label110.Text = "利潤% 比"
            Label111.Text = "直接報價"
            Label112.Text = "工廠代碼"
            Label113.Text = "報價成本"
            Label114.Text = "採購成本"
            Label115.Text = "單位材積"
            Label116.Text = "一箱/PCS"
            ' FRTCAC = "2" shows carton volume in CBM; any other value shows CFT.
            If FRTCAC = "2" Then Label117.Text = "一箱/CBM" Else Label117.Text = "一箱/CFT"
            Label118.Text = "一箱/NW "
            Label119.Text = "一箱/GW "
            Label120.Text = "下訂單用"
            Label121.Text = "品名: 共"
            ' Ten lines of MaxLength 30 each (Text120 to Text129) give the 300 characters these
            ' labels announce. The same holds for Text130 to Text139.
            Label122.Text = "10行 300"
            Label123.Text = "個位元. "
            ' Label124 to Label129 and Label134 to Label139 get blanks, so only the short caption
            ' pieces in Label121 to Label123 and Label130 to Label133, read down the right column,
            ' label the two description blocks.
            Label124.Text = "        "
            Label125.Text = "        "
            Label126.Text = "        "
            Label127.Text = "        "
            Label128.Text = "        "
            Label129.Text = "        "
            ' Para ODAD or ODAM labels the second description block for P/I; any other value
            ' labels it for quotation.
            If Para = "ODAD" Or Para = "ODAM" Then Label130.Text = "P/I 用品" Else Label130.Text = "報價單品"
            Label131.Text = "名: 共10"
            Label132.Text = "行 300個"
            Label133.Text = "位元.   "
            Label134.Text = "        "
            Label135.Text = "        "
            Label136.Text = "        "
            Label137.Text = "        "
            Label138.Text = "        "
            Label139.Text = "        "
            ' The loops below size each box from their own MaxLen table, so a change to a
            ' MaxLength here needs the same change there.
            Text10.MaxLength = 22
            Text11.MaxLength = 22
            Text12.MaxLength = 22
            Text13.MaxLength = 22
            Text14.MaxLength = 15
            Text15.MaxLength = 15
            Text16.MaxLength = 15
            Text17.MaxLength = 15
            Text19.MaxLength = 5
            Text18.MaxLength = 7
            Text110.MaxLength = 5
            Text111.MaxLength = 10
            Text112.MaxLength = 8
            Text113.MaxLength = 10
            Text114.MaxLength = 10
            Text115.MaxLength = 8
            Text116.MaxLength = 6
            Text117.MaxLength = 6
            Text118.MaxLength = 6
            Text119.MaxLength = 6
            ' The twenty description boxes, Text120 to Text139, fill the right column of the grid.
            Text120.MaxLength = 30
            Text121.MaxLength = 30
            Text122.MaxLength = 30
            Text123.MaxLength = 30
            Text124.MaxLength = 30
            Text125.MaxLength = 30
            Text126.MaxLength = 30
            Text127.MaxLength = 30
            Text128.MaxLength = 30
            Text129.MaxLength = 30
            Text130.MaxLength = 30
            Text131.MaxLength = 30
            Text132.MaxLength = 30
            Text133.MaxLength = 30
            Text134.MaxLength = 30
            Text135.MaxLength = 30
            Text136.MaxLength = 30
            Text137.MaxLength = 30
            Text138.MaxLength = 30
            Text139.MaxLength = 30
            '---
            If CHK = "PNHAVE" Or CHK = "ONHAVE" Then
                ' NewAdd = "Y" builds a fresh line, clearing every box before loading the record.
                ' Any other value re-lays the grid around what the boxes already hold.
                If NewAdd = "Y" Then
                    ' Forty fields: B 0 to 19 form the left column, and B 20 to 39, the
                    ' description lines, form the right.
                    For B = 0 To 39
                        ' MaxLen is not declared in this method, so it holds whatever the last
                        ' matching case set. Each group of B maps to the MaxLength given above;
                        ' for example, B = 8 for quantity Text18 gets 7.
                        If B = 0 Or B = 1 Or B = 2 Or B = 3 Then
                            MaxLen = 22
                        End If
                        If B = 4 Or B = 5 Or B = 6 Or B = 7 Then
                            MaxLen = 15
                        End If
                        If B = 8 Then MaxLen = 7
                        If B = 9 Or B = 10 Then MaxLen = 5
                        If B = 11 Or B = 13 Or B = 14 Then MaxLen = 10
                        If B = 15 Then MaxLen = 8
                        If B = 16 Or B = 17 Or B = 18 Or B = 19 Then MaxLen = 6
                        ' B = 12 has no case of its own, so it keeps the MaxLen of 10 left by B =
                        ' 11.
                        If B >= 20 Then MaxLen = 30

                        If B < 20 Then
                            ' In the left column the label sits at 50 with width 850 and the entry
                            ' box starts at 910. All positions are offset by the form's current
                            ' Left.
                            Me.Controls("Label1" & B).Visible = True
                            Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Label1" & B).Left = Me.Left + 50 * ScrRate2
                            ' Each row is 290 high and rows are 290 apart, so they touch without
                            ' overlapping. Row tops step from 100, so B = 19 sits at 100 + 19 *
                            ' 290 = 5610 with ScrRate = 1.
                            Me.Controls("Label1" & B).Top = (100 + B * 290) * ScrRate
                            Me.Controls("Label1" & B).Width = 850 * ScrRate2
                            '-------------------------------------------
                            Me.Controls("Text1" & B).Visible = True
                            Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Text1" & B).Left = Me.Left + 910 * ScrRate2
                            Me.Controls("Text1" & B).Top = (100 + B * 290) * ScrRate
                            ' Width grows by 120 per allowed character plus 30. With ScrRate2 = 1,
                            ' a 22-character item number is 22 * 120 + 30 = 2670 wide. ScrRate2
                            ' scales only the first term, not the 30.
                            Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 30
                            '---
                            Me.Controls("Text1" & B).Text = ""
                            '---
                            Me.Controls("Text1" & B + 70).Enabled = False
                            Me.Controls("Text1" & B + 70).Visible = True
                            Me.Controls("Text1" & B + 70).TabStop = False
                            Me.Controls("Text1" & B + 70).Height = 1 * 290 * ScrRate
                            Me.Controls("Text1" & B + 70).Top = (100 + B * 290) * ScrRate
                            ' The hint box starts exactly where its entry box ends. For quantity
                            ' (B = 8, MaxLen 7) that is 910 + 870 = 1780 at ScrRate2 = 1 and
                            ' Me.Left = 0, leaving 4800 - 1780 = 3020 for the hint.
                            Me.Controls("Text1" & B + 70).Left = Me.Controls("Text1" & B).Left + Me.Controls("Text1" & B).Width
                            ' The hint box stretches from the end of its entry box to 16 * 300 *
                            ' ScrRate2, which is 4800 at ScrRate2 = 1.
                            Me.Controls("Text1" & B + 70).Width = 16 * 300 * ScrRate2 - Me.Controls("Text1" & B + 70).Left
                            Me.Controls("Text1" & B + 70).Text = ""

                        Else 'If b < 20 Then
                            Me.Controls("Label1" & B).Visible = True
                            Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                            ' The right column's label starts at 4850, just past the 4800 where
                            ' the left column's hint boxes end. Its entry box starts at 5710.
                            Me.Controls("Label1" & B).Left = Me.Left + 4850 * ScrRate2
                            ' The right column starts again at the top. 5800 is 20 rows of 290, so
                            ' B = 20 lands at 100 like row 0. B = 25 lands at 100 + 7250 - 5800 =
                            ' 1550, level with row 5.
                            Me.Controls("Label1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                            Me.Controls("Label1" & B).Width = 850 * ScrRate2
                            '------------------------------------------- 
                            Me.Controls("Text1" & B).Visible = True
                            Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Text1" & B).Left = Me.Left + 5710 * ScrRate2
                            Me.Controls("Text1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                            ' Description boxes get 130 added rather than 30. A 30-character line
                            ' is therefore 30 * 120 + 130 = 3730 wide and ends at 9440 with
                            ' ScrRate2 = 1 and Me.Left = 0, inside the 9600 form width. The right
                            ' column has no hint boxes.
                            Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 130
                            '---- 
                            Me.Controls("Text1" & B).Text = ""

                        End If '//If b < 20 Then & Else
                    Next B '//來選出廠的品名細項

                    ' Profit percentage is prefilled from MPFT for every new line, before the
                    ' record fields are read.
                    Text110.Text = MPFT
                    '-----------------
                    Text10.Text = RsAuto.Fields("NBR").Value
                    Text11.Text = RsAuto.Fields("OURNBR").Value
                    '-----------------
                    If FAMEA = "Y" Then
                        ' With FAMEA = "Y" the customer and factory numbers come from PIN and
                        ' FNBR; otherwise both boxes are left blank.
                        Text12.Text = PIN
                        Text13.Text = FNBR
                    Else
                        Text12.Text = ""
                        Text13.Text = ""
                    End If
                    '-----------------
                    If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then  '原廠廠牌
                        Text14.Text = Trim(RsAuto.Fields("BRAND").Value)
                    Else
                        Text14.Text = ""
                    End If
                    '-----------------
                    If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then  '文字型式
                        Text15.Text = Trim(RsAuto.Fields("MODELA").Value)
                    Else
                        Text15.Text = ""
                    End If
                    '-----------------
                    If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then  '數字型式
                        Text16.Text = Trim(RsAuto.Fields("MODELB").Value)
                    Else
                        Text16.Text = ""
                    End If
                    '-----------------
                    If Not IsDBNull(RsAuto.Fields("YEA").Value) Then  '年份
                        Text17.Text = Trim(RsAuto.Fields("YEA").Value)
                    Else
                        Text17.Text = ""
                    End If
                    '-----------------
                    '-----------------
                    If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then  '產品單位
                        Text19.Text = Trim(RsAuto.Fields("UNIT").Value)
                    Else
                        Text19.Text = ""
                    End If
                    '-----------------
                    If Not IsDBNull(RsAuto.Fields("DES1").Value) Then  '品名
                        ' DES1 to DES10 fill Text120 to Text129 in order. The second block,
                        ' Text130 to Text139, is filled only from MDP1 to MDP10 below.
                        Text120.Text = Trim(RsAuto.Fields("DES1").Value)
                    Else
                        Text120.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES2").Value) Then  '品名
                        Text121.Text = Trim(RsAuto.Fields("DES2").Value)
                    Else
                        Text121.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES3").Value) Then  '品名
                        Text122.Text = Trim(RsAuto.Fields("DES3").Value)
                    Else
                        Text122.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES4").Value) Then  '品名
                        Text123.Text = Trim(RsAuto.Fields("DES4").Value)
                    Else
                        Text123.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES5").Value) Then  '品名
                        Text124.Text = Trim(RsAuto.Fields("DES5").Value)
                    Else
                        Text124.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES6").Value) Then  '品名
                        Text125.Text = Trim(RsAuto.Fields("DES6").Value)
                    Else
                        Text125.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES7").Value) Then  '品名
                        Text126.Text = Trim(RsAuto.Fields("DES7").Value)
                    Else
                        Text126.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES8").Value) Then  '品名
                        Text127.Text = Trim(RsAuto.Fields("DES8").Value)
                    Else
                        Text127.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES9").Value) Then  '品名
                        Text128.Text = Trim(RsAuto.Fields("DES9").Value)
                    Else
                        Text128.Text = ""
                    End If
                    '********
                    If Not IsDBNull(RsAuto.Fields("DES10").Value) Then  '品名
                        Text129.Text = Trim(RsAuto.Fields("DES10").Value)
                    Else
                        Text129.Text = ""
                    End If
                    '********
                    If FAMEA = "Y" Then
                        ' When FAMEA is not "Y", the price, packing and second description boxes
                        ' stay blank from the loop, while the profit box keeps MPFT.
                        Text111.Text = MQUP
                        Text112.Text = MFA
                        Text113.Text = MPIC
                        Text114.Text = MC
                        Text115.Text = MMEA
                        Text116.Text = MPQ
                        Text117.Text = MCFT
                        Text118.Text = MNW
                        Text119.Text = MGW
                        Text130.Text = MDP1
                        Text131.Text = MDP2
                        Text132.Text = MDP3
                        Text133.Text = MDP4
                        Text134.Text = MDP5
                        Text135.Text = MDP6
                        Text136.Text = MDP7
                        Text137.Text = MDP8
                        Text138.Text = MDP9
                        Text139.Text = MDP10

                    End If
                Else '//NewAdd="Y" & Else
                    ' Same layout as for a new line, but no field is cleared or reloaded from
                    ' RsAuto.
                    For B = 0 To 39
                        If B = 0 Or B = 1 Or B = 2 Or B = 3 Then
                            MaxLen = 22
                        End If
                        If B = 4 Or B = 5 Or B = 6 Or B = 7 Then
                            MaxLen = 15
                        End If
                        If B = 8 Then MaxLen = 7
                        If B = 9 Or B = 10 Then MaxLen = 5
                        If B = 11 Or B = 13 Or B = 14 Then MaxLen = 10
                        If B = 15 Then MaxLen = 8
                        If B = 16 Or B = 17 Or B = 18 Or B = 19 Then MaxLen = 6
                        If B >= 20 Then MaxLen = 30
                        If B < 20 Then
                            Me.Controls("Label1" & B).Visible = True
                            Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Label1" & B).Left = Me.Left + 50 * ScrRate2
                            Me.Controls("Label1" & B).Top = (100 + B * 290) * ScrRate
                            Me.Controls("Label1" & B).Width = 850 * ScrRate2
                            '------------------------------------------- 
                            Me.Controls("Text1" & B).Visible = True
                            Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Text1" & B).Left = Me.Left + 910 * ScrRate2
                            Me.Controls("Text1" & B).Top = (100 + B * 290) * ScrRate

                            Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 30

                            '--------
                            Me.Controls("Text1" & B).Text = Me.Controls("Text1" & B).Text
                            '---
                            Me.Controls("Text1" & B + 70).Enabled = False
                            Me.Controls("Text1" & B + 70).Visible = True
                            Me.Controls("Text1" & B + 70).TabStop = False
                            Me.Controls("Text1" & B + 70).Height = 1 * 290 * ScrRate
                            Me.Controls("Text1" & B + 70).Top = (100 + B * 290) * ScrRate
                            Me.Controls("Text1" & B + 70).Left = Me.Controls("Text1" & B).Left + Me.Controls("Text1" & B).Width
                            Me.Controls("Text1" & B + 70).Width = 16 * 300 * ScrRate2 - Me.Controls("Text1" & B + 70).Left
                            ' Unlike the entry boxes, the hint boxes are still blanked on every
                            ' re-layout.
                            Me.Controls("Text1" & B + 70).Text = ""
                        Else '//If b < 20 Then

                            Me.Controls("Label1" & B).Visible = True
                            Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Label1" & B).Left = Me.Left + 4850 * ScrRate2
                            Me.Controls("Label1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                            Me.Controls("Label1" & B).Width = 850 * ScrRate2
                            '------------------------------------------- 
                            Me.Controls("Text1" & B).Visible = True
                            Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                            Me.Controls("Text1" & B).Left = Me.Left + 5710 * ScrRate2
                            Me.Controls("Text1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                            Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 130
                            '---
                            Me.Controls("Text1" & B).Text = Me.Controls("Text1" & B).Text

                        End If '//If b < 20 Then & Else
                    Next B '//來選出廠的品名細項
                End If '//NewAdd="Y" & Else
            End If '//If chk = "PNHAVE" Then & between text and label******Start
            If MAUT <> "1" Then
                If CHK = "CNHAVE" Then
                End If ' End If Chk
            End If ' End If MAUT
        End If
        ' NOHAVE also passed the first block, so its labels and MaxLength are already set. This
        ' part only lays out the fields and prefills them.
        If CHK = "NOHAVE" Then
            ' For a new line without a product record, fields are seeded from Text20 to Text22 and
            ' MPFT rather than from RsAuto.
            If NewAdd = "Y" Then
                ' NOHAVE uses the same MaxLen table and grid as the PNHAVE block, but the prefill
                ' is chosen field by field inside the loop.
                For B = 0 To 39
                    If B = 0 Or B = 1 Or B = 2 Or B = 3 Then
                        MaxLen = 22
                    End If
                    If B = 4 Or B = 5 Or B = 6 Or B = 7 Then
                        MaxLen = 15
                    End If
                    If B = 8 Then MaxLen = 7
                    If B = 9 Or B = 10 Then MaxLen = 5
                    If B = 11 Or B = 13 Or B = 14 Then MaxLen = 10
                    If B = 15 Then MaxLen = 8
                    If B = 16 Or B = 17 Or B = 18 Or B = 19 Then MaxLen = 6
                    If B >= 20 Then MaxLen = 30

                    If B < 20 Then
                        Me.Controls("Label1" & B).Visible = True
                        Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Label1" & B).Left = Me.Left + 50 * ScrRate2
                        Me.Controls("Label1" & B).Top = (100 + B * 290) * ScrRate
                        Me.Controls("Label1" & B).Width = 850 * ScrRate2
                        '   '-------------------------------------------
                        Me.Controls("Text1" & B).Visible = True
                        Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Text1" & B).Left = Me.Left + 910 * ScrRate2
                        Me.Controls("Text1" & B).Top = (100 + B * 290) * ScrRate
                        Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 30

                        '----
                        If B = 0 Then
                            ' Text20 is a separate box from Text120, which the loop reaches at B =
                            ' 20. Text20 is the source of the item number here.
                            Me.Controls("Text1" & B).Text = Text20.Text
                        Else
                            If B = 1 Then
                                ' Company number falls back to the item number in Text20 when
                                ' Text21 is blank. The customer number at B = 2 does the same with
                                ' Text22.
                                If Text21.Text = "" Then
                                    ' Text11 and Text12 are written by name rather than through
                                    ' Me.Controls. They are the same boxes the loop addresses as
                                    ' "Text1" & 1 and "Text1" & 2.
                                    Text11.Text = Text20.Text
                                Else
                                    Text11.Text = Text21.Text
                                End If
                                '---- 
                            Else

                                If B = 2 Then
                                    If Text22.Text = "" Then
                                        Text12.Text = Text20.Text
                                    Else
                                        Text12.Text = Text22.Text
                                    End If
                                Else
                                    If B = 10 Then
                                        ' The profit box Text110 is seeded with MPFT, the same
                                        ' value the PNHAVE path uses.
                                        Text110.Text = MPFT
                                    Else
                                        If B = 9 Then
                                            ' A unit box still holding "TextBox1" is treated as
                                            ' empty and cleared. Any other nonblank unit is kept.
                                            If Trim(Text19.Text) <> "" And Text19.Text <> "TextBox1" Then
                                                Text19.Text = Text19.Text
                                            Else
                                                Text19.Text = ""
                                            End If
                                        Else
                                            ' Every other left-column box is cleared, including
                                            ' factory number Text13, quantity Text18, and the
                                            ' price and packing boxes Text111 to Text119.
                                            Me.Controls("Text1" & B).Text = ""
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        '---
                        Me.Controls("Text1" & B + 70).Enabled = False
                        Me.Controls("Text1" & B + 70).Visible = True
                        Me.Controls("Text1" & B + 70).TabStop = False
                        Me.Controls("Text1" & B + 70).Height = 1 * 290 * ScrRate
                        Me.Controls("Text1" & B + 70).Top = (100 + B * 290) * ScrRate
                        Me.Controls("Text1" & B + 70).Left = Me.Controls("Text1" & B).Left + Me.Controls("Text1" & B).Width
                        Me.Controls("Text1" & B + 70).Width = 16 * 300 * ScrRate2 - Me.Controls("Text1" & B + 70).Left
                        Me.Controls("Text1" & B + 70).Text = ""

                    Else 'If b < 20 Then
                        Me.Controls("Label1" & B).Visible = True
                        Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Label1" & B).Left = Me.Left + 4850 * ScrRate2
                        Me.Controls("Label1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                        Me.Controls("Label1" & B).Width = 850 * ScrRate2
                        '------------------------------------------- 
                        Me.Controls("Text1" & B).Visible = True
                        Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Text1" & B).Left = Me.Left + 5710 * ScrRate2
                        Me.Controls("Text1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                        Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 130
                        '---- 
                        Me.Controls("Text1" & B).Text = ""
                    End If '//If b < 20 Then & Else
                Next B '//來選出廠的品名細項
            Else '//NewAdd="Y" & Else
                ' Editing a line without a product record keeps typed values. B = 0, 1, 2 and 10
                ' are still overwritten from Text20 to Text22 and MPFT.
                For B = 0 To 39
                    If B = 0 Or B = 1 Or B = 2 Or B = 3 Then
                        MaxLen = 22
                    End If
                    If B = 4 Or B = 5 Or B = 6 Or B = 7 Then
                        MaxLen = 15
                    End If
                    If B = 8 Then MaxLen = 7
                    If B = 9 Or B = 10 Then MaxLen = 5
                    If B = 11 Or B = 13 Or B = 14 Then MaxLen = 10
                    If B = 15 Then MaxLen = 8
                    If B = 16 Or B = 17 Or B = 18 Or B = 19 Then MaxLen = 6
                    If B >= 20 Then MaxLen = 30
                    If B < 20 Then
                        Me.Controls("Label1" & B).Visible = True
                        Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Label1" & B).Left = Me.Left + 50 * ScrRate2
                        Me.Controls("Label1" & B).Top = (100 + B * 290) * ScrRate
                        Me.Controls("Label1" & B).Width = 850 * ScrRate2
                        '------------------------------------------- 
                        Me.Controls("Text1" & B).Visible = True
                        Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Text1" & B).Left = Me.Left + 910 * ScrRate2
                        Me.Controls("Text1" & B).Top = (100 + B * 290) * ScrRate

                        Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 30

                        '--------
                        If B = 0 Then
                            Me.Controls("Text1" & B).Text = Text20.Text
                        Else
                            If B = 1 Then
                                If Text21.Text = "" Then
                                    Text11.Text = Text20.Text
                                Else
                                    Text11.Text = Text21.Text
                                End If
                            Else

                                If B = 2 Then
                                    If Text22.Text = "" Then
                                        Text12.Text = Text20.Text
                                    Else
                                        Text12.Text = Text22.Text
                                    End If
                                Else
                                    If B = 10 Then
                                        Text110.Text = MPFT
                                    Else
                                        If B = 9 Then
                                            ' The unit box is handled as in the new-line path: a
                                            ' placeholder or blank becomes empty, and anything
                                            ' else stays.
                                            If Trim(Text19.Text) <> "" And Text19.Text <> "TextBox1" Then
                                                Text19.Text = Text19.Text
                                            Else
                                                Text19.Text = ""
                                            End If
                                        Else
                                            ' Every other left-column box keeps its current text.
                                            Me.Controls("Text1" & B).Text = Me.Controls("Text1" & B).Text
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        '---
                        Me.Controls("Text1" & B + 70).Enabled = False
                        Me.Controls("Text1" & B + 70).Visible = True
                        Me.Controls("Text1" & B + 70).TabStop = False
                        Me.Controls("Text1" & B + 70).Height = 1 * 290 * ScrRate
                        Me.Controls("Text1" & B + 70).Top = (100 + B * 290) * ScrRate
                        Me.Controls("Text1" & B + 70).Left = Me.Controls("Text1" & B).Left + Me.Controls("Text1" & B).Width
                        Me.Controls("Text1" & B + 70).Width = 16 * 300 * ScrRate2 - Me.Controls("Text1" & B + 70).Left
                        Me.Controls("Text1" & B + 70).Text = ""
                    Else '//If b < 20 Then

                        Me.Controls("Label1" & B).Visible = True
                        Me.Controls("Label1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Label1" & B).Left = Me.Left + 4850 * ScrRate2
                        Me.Controls("Label1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                        Me.Controls("Label1" & B).Width = 850 * ScrRate2
                        '------------------------------------------- 
                        Me.Controls("Text1" & B).Visible = True
                        Me.Controls("Text1" & B).Height = 1 * 290 * ScrRate
                        Me.Controls("Text1" & B).Left = Me.Left + 5710 * ScrRate2
                        Me.Controls("Text1" & B).Top = (100 + B * 290 - 5800) * ScrRate
                        Me.Controls("Text1" & B).Width = ScrRate2 * MaxLen * 120 + 130
                        '---
                        Me.Controls("Text1" & B).Text = Me.Controls("Text1" & B).Text
                    End If '//If b < 20 Then & Else
                Next B '//來選出廠的品名細項
            End If '//NewAdd="Y" & Else
            ' These hints are written after the loop, which blanked Text170 to Text189, so moving
            ' them above it would lose them. Each sits beside a numeric field, e.g. Text178 beside
            ' quantity Text18. Text185 sits beside unit volume, and entering 0 there leaves the
            ' value for the system to work out.
            Text178.Text = "此欄位請輸數字"
            ' Text179 beside unit Text19 and Text182 beside factory code Text112 get no hint and
            ' stay blank, as do Text170 to Text177.
            Text180.Text = "此欄位請輸數字"
            Text181.Text = "此欄位請輸數字"
            Text183.Text = "此欄位請輸數字"
            Text184.Text = "此欄位請輸數字"
            Text185.Text = "請輸數字,如要系統算, 輸 0"
            Text186.Text = "此欄位請輸數字"
            Text187.Text = "此欄位請輸數字"
            Text188.Text = "此欄位請輸數字"
            Text189.Text = "此欄位請輸數字"
            ' Label140 and Text140 add a twenty-first row to the right column, below the last
            ' description line.
            Label140.Visible = True
            Label140.Height = 1 * 290 * ScrRate
            Label140.Left = Me.Left + 4850 * ScrRate2
            ' This is placed one row below Label139, so it must run after the loop has positioned
            ' the right column. Text140 likewise goes under Text139.
            Label140.Top = Label139.Top + 1 * 290 * ScrRate
            Label140.Width = 850 * ScrRate2
            Label140.Text = "客單序號"
            Text140.Visible = True
            ' MaxLength is set before the width because the width formula reads it.
            Text140.MaxLength = 8
            Text140.Height = 1 * 290 * ScrRate
            Text140.Left = Me.Left + 5710 * ScrRate2
            Text140.Top = Text139.Top + 1 * 290 * ScrRate
            ' Same width rule as the loop: 8 * 120 + 30 = 990 at ScrRate2 = 1.
            Text140.Width = ScrRate2 * Text140.MaxLength * 120 + 30
            Text140.Text = ""
            '********
            Text190.Visible = True
            Text190.Enabled = False
            Text190.TabStop = False
            Text190.Height = 1 * 290 * ScrRate
            Text190.Top = Text139.Top + 1 * 290 * ScrRate
            ' Text190 begins where Text140 ends, at 5710 + 990 = 6700. Running to the 9600 edge,
            ' it gets 2900 at ScrRate2 = 1 and Me.Left = 0.
            Text190.Left = Text140.Left + Text140.Width
            ' Text190 runs to 9600 * ScrRate2, the form width set above.
            Text190.Width = 9600 * ScrRate2 - Text190.Left
            Text190.Text = ""
            '********
            Label141.Visible = True
            Label141.Height = 1 * 290 * ScrRate
            Label141.Left = Me.Left + 50 * ScrRate2
            ' Factory brand goes one row below Label119, the last row of the left column, so this
            ' too depends on the loop running first.
            Label141.Top = Label119.Top + 1 * 290 * ScrRate
            Label141.Width = 850 * ScrRate2
            Label141.Text = "工廠廠牌"
            Text141.Visible = True
            Text141.Height = 1 * 290 * ScrRate
            Text141.Left = Me.Left + 910 * ScrRate2
            Text141.Top = Text119.Top + 1 * 290 * ScrRate
            ' 3890 makes Text141 end at 910 + 3890 = 4800 with ScrRate2 = 1 and Me.Left = 0,
            ' lining up with the right edge of the hint boxes above it.
            Text141.Width = 3890 * ScrRate2
            Text141.Text = ""
            ' The fixed width above does not depend on this MaxLength, so setting it last does not
            ' affect the layout.
            Text141.MaxLength = 10
            ' Input starts in the first item-number field.
            Text10.Focus()
        End If
    End Sub
#End Region '*************************************Function Area
End Class
