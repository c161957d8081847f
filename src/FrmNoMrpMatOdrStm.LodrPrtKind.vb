' Runs a two-step order print screen on a Windows Forms form. LodrPrtKind hides the form's
' controls and then, based on ScreenTurns, lays out either the order-detail edit screen ("1") or
' the print-option screen ("2"). On screen 1 the Text4 boxes are loaded from order variables, and
' Text4_KeyDown moves focus between them with Enter, Up and Down. PageDown copies the boxes back
' into those variables and writes them to the Rs2 row whose MAODNBR key equals PINO. It then
' gathers customer details, sets ScreenTurns to "2" and calls LodrPrtKind again to show the print
' choices.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out one screen chosen by ScreenTurns; any value other than "1" or "2" runs only the two
    ''' hide calls and builds nothing.
    ''' </summary>
    Public Sub LodrPrtKind()
        ' Both hide calls run first so controls from the other screen do not stay visible, and
        ' each branch below turns on only the controls it uses.
        ControlHide()
        ControlHide2()
        If ScreenTurns = "1" Then
            Lti = 0
            Do While Lti <= 1
                LblExp(Lti).Visible = True
                LblExp(Lti).TextAlign = ContentAlignment.TopCenter
                LblExp(Lti).Top = ScrRate * 50 + ScrRate * Lti * 290
                LblExp(Lti).Left = ScrRate2 * 0
                LblExp(Lti).Height = ScrRate * 290
                LblExp(Lti).Width = ScrRate2 * 9500
                Lti = Lti + 1
            Loop
            LblExp(0).Text = "下列畫面如有資訊者係從訂單記錄檔調出來的 !  可於此修改 !! "
            LblExp(1).Text = "修改好後請按 PAGEDOWN 鍵進入下一個畫面 !! "


            Lti = 0
            ' Builds 14 rows, each a prompt on the left and an input box on the right, starting
            ' just under the header; row 2, for example, sits at ScrRate * (630 + 580). Each box
            ' starts where its label ends, at ScrRate2 * 5000.
            Do While Lti <= 13
                Label3(Lti).Visible = True
                Label3(Lti).TextAlign = ContentAlignment.TopLeft
                Label3(Lti).Top = LblExp(1).Top + LblExp(1).Height + ScrRate * Lti * 290
                Label3(Lti).Left = ScrRate2 * 0
                Label3(Lti).Height = ScrRate * 290
                Label3(Lti).Width = ScrRate2 * 5000
                Text4(Lti).Visible = True
                Text4(Lti).Top = Label3(Lti).Top
                Text4(Lti).Left = Label3(Lti).Left + Label3(Lti).Width
                Text4(Lti).Height = Label3(Lti).Height
                Text4(Lti).Width = ScrRate2 * 3000
                Lti = Lti + 1
            Loop
            Label3(0).Text = "請輸入客戶下單日期(西元年/月/日): "
            Label3(1).Text = "請輸入客戶交貨日期(西元年/月/日): "
            Label3(2).Text = "如有百分比折扣, 有幾 % ! 如是金額折扣, 此處請輸 0 "
            Label3(3).Text = "如是固定金額折扣, 非百分比折扣, 此處才要輸金額 "
            Label3(4).Text = "訂單裝船嘜頭  "
            ' Rows 4 to 13 hold the ten shipping-mark lines; only rows 4 and 5 carry a prompt, so
            ' rows 6 to 13 are blanked.
            Label3(5).Text = "共 10 行  "
            Label3(6).Text = ""
            Label3(7).Text = ""
            Label3(8).Text = ""
            Label3(9).Text = ""
            Label3(10).Text = ""
            Label3(11).Text = ""
            Label3(12).Text = ""
            Label3(13).Text = ""

            ' The index-to-variable mapping here must match the PageDown block in Text4_KeyDown,
            ' which reads the same boxes back into the same variables; changing one side alone
            ' would swap fields.
            Text4(0).Text = ODDTE
            Text4(1).Text = DLDTE
            Text4(2).Text = ZZD
            Text4(3).Text = SSA
            Text4(4).Text = SPMK1
            Text4(5).Text = SPMK2
            Text4(6).Text = SPMK3
            Text4(7).Text = SPMK4
            Text4(8).Text = SPMK5
            Text4(9).Text = SPMK6
            Text4(10).Text = SPMK7
            Text4(11).Text = SPMK8
            Text4(12).Text = SPMK9
            Text4(13).Text = SPMK10
            ' MaxLength is set after Text and only limits typing, so a loaded value longer than
            ' the limit is shown whole and written back unchanged.
            Text4(0).MaxLength = 10
            Text4(1).MaxLength = 10
            Text4(2).MaxLength = 8
            Text4(3).MaxLength = 10
            Text4(4).MaxLength = 20
            Text4(5).MaxLength = 20
            Text4(6).MaxLength = 20
            Text4(7).MaxLength = 20
            Text4(8).MaxLength = 20
            Text4(9).MaxLength = 20
            Text4(10).MaxLength = 20
            Text4(11).MaxLength = 20
            Text4(12).MaxLength = 20
            Text4(13).MaxLength = 20
            LblExp(4).Visible = True
            LblExp(4).TextAlign = ContentAlignment.TopCenter
            ' LblExp(4) fills the 290-unit band directly below row 13, inside the gap left before
            ' the note rows.
            LblExp(4).Top = Label3(13).Top + Label3(13).Height
            LblExp(4).Left = ScrRate2 * 0
            LblExp(4).Height = ScrRate * 290
            LblExp(4).Width = ScrRate2 * 9500
            LblExp(4).Text = "理貨參考表內容如下, 如需修改者, 請於此修改 !! "
            Lti = 14
            Do While Lti <= 18
                Label3(Lti).Visible = True
                ' Note rows 14 to 18 start 300 units below row 13's bottom; for example Lti = 16
                ' gives ScrRate * (300 + 580) below it.
                Label3(Lti).Top = ScrRate * 300 + Label3(13).Top + Label3(13).Height + ScrRate * (Lti - 14) * 290
                Label3(Lti).Left = ScrRate2 * 50
                Label3(Lti).Height = ScrRate * 290
                ' Note rows pair a narrow number label (450) with a wide box (9000), so each box
                ' starts at ScrRate2 * 500.
                Label3(Lti).Width = ScrRate2 * 450
                Text4(Lti).Visible = True
                Text4(Lti).Top = Label3(Lti).Top
                Text4(Lti).Left = Label3(Lti).Left + Label3(Lti).Width
                Text4(Lti).Height = Label3(Lti).Height
                Text4(Lti).Width = ScrRate2 * 9000
                Lti = Lti + 1
            Loop
            Label3(14).Text = "01"
            Label3(15).Text = "02"
            Label3(16).Text = "03"
            Label3(17).Text = "04"
            Label3(18).Text = "05"
            Text4(14).Text = MNOTA
            Text4(15).Text = MNOTB
            Text4(16).Text = MNOTC
            Text4(17).Text = MNOTD
            Text4(18).Text = MNOTE
            Text4(14).MaxLength = 75
            Text4(15).MaxLength = 75
            Text4(16).MaxLength = 75
            Text4(17).MaxLength = 75
            Text4(18).MaxLength = 75
            ' Focus goes to the first box so that Enter and arrow navigation in Text4_KeyDown
            ' start from row 0.
            Text4(0).Focus()
        End If
        '========================================================================================
        '第二段, 選列印種類
        '.....................................................................................
        If ScreenTurns = "2" Then
            ' The header code box Text5(0) is reset to "A000" every time this screen is built,
            ' which discards any earlier edit.
            Label3(0).Visible = True
            Label3(0).Text = "系統內定公司表頭代碼如右, 可於此修改 ! "
            Label3(0).Left = ScrRate2 * 1000
            Label3(0).Top = ScrRate * 300
            Label3(0).Height = ScrRate * 300
            Label3(0).Width = ScrRate2 * 3600
            Text5(0).Visible = True
            Text5(0).Top = Label3(0).Top
            Text5(0).Left = Label3(0).Left + Label3(0).Width
            Text5(0).Height = Label3(0).Height
            Text5(0).Width = ScrRate2 * 1500
            Text5(0).Text = "A000"
            Text5(0).MaxLength = 8

            FramKind.Visible = True
            FramKind.Top = ScrRate * 1000
            FramKind.Left = ScrRate2 * 1000
            FramKind.Height = ScrRate * 1000
            FramKind.Width = ScrRate2 * 7600
            FramKind.Text = "選擇列印種類"
            ' Option buttons are looked up by name inside each frame, so the frame must hold
            ' controls named OptKind0 and OptKind1; a missing name returns Nothing and the
            ' property set throws. For example, i = 1 places the second button at ScrRate2 * 3800.
            For i As Integer = 0 To 1
                FramKind.Controls("OptKind" & i).Visible = True
                FramKind.Controls("OptKind" & i).Top = ScrRate * 100
                FramKind.Controls("OptKind" & i).Left = ScrRate2 * 1000 + ScrRate2 * i * 2800
                FramKind.Controls("OptKind" & i).Height = ScrRate * 400
                FramKind.Controls("OptKind" & i).Width = ScrRate2 * 2800
            Next i
            OptKind0.Text = "列印報價單"
            OptKind1.Text = "報價單轉 EXCEL"
            ' The defaults on this screen are the Excel option, the first numbering option and the
            ' A4 printer option.
            OptKind1.Checked = True

            FramNbr.Visible = True
            FramNbr.Top = FramKind.Top + FramKind.Height + ScrRate * 100
            FramNbr.Left = FramKind.Left
            FramNbr.Height = ScrRate * 2800
            FramNbr.Width = FramKind.Width
            FramNbr.Text = "選擇列印編號'"
            ' Places ten numbering options in two columns of five: o 0 to 4 go at left 1000, and o
            ' 5 to 9 go at left 3800 with the rows restarting. For example, o = 7 gives Top
            ' ScrRate * 900 in the second column.
            For o As Integer = 0 To 9
                FramNbr.Controls("OptNbr" & o).Visible = True
                If o <= 4 Then
                    FramNbr.Controls("OptNbr" & o).Top = ScrRate * 300 + ScrRate * o * 300
                    FramNbr.Controls("OptNbr" & o).Left = ScrRate2 * 1000
                Else
                    FramNbr.Controls("OptNbr" & o).Top = ScrRate * 300 + ScrRate * (o - 5) * 300
                    FramNbr.Controls("OptNbr" & o).Left = ScrRate2 * 3800
                End If
                FramNbr.Controls("OptNbr" & o).Height = ScrRate * 300
                FramNbr.Controls("OptNbr" & o).Width = ScrRate2 * 2800
            Next o
            OptNbr0.Text = "原廠編號"
            OptNbr1.Text = "本廠編號"
            OptNbr2.Text = "他廠編號"
            OptNbr3.Text = "生產編號"
            OptNbr4.Text = "客戶編號"
            OptNbr5.Text = "原廠+新禾編號"
            OptNbr6.Text = "原廠+他廠編號"
            OptNbr7.Text = "原廠+生產編號"
            OptNbr8.Text = "原廠+客戶編號"
            OptNbr9.Text = "生產+客戶編號"
            OptNbr0.Checked = True

            FramPaper.Visible = True
            ' The frames are chained vertically, with each Top set to the previous frame's bottom
            ' plus a small gap, so resizing FramKind or FramNbr shifts the frames below it.
            FramPaper.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
            FramPaper.Left = FramKind.Left
            FramPaper.Height = ScrRate * 550
            FramPaper.Width = FramKind.Width
            FramPaper.Text = "印表機選項"
            For x As Integer = 0 To 1
                FramPaper.Controls("OptPaper" & x).Visible = True
                FramPaper.Controls("OptPaper" & x).Top = ScrRate * 150
                FramPaper.Controls("OptPaper" & x).Left = ScrRate2 * 1500 + ScrRate2 * x * 2600
                FramPaper.Controls("OptPaper" & x).Height = ScrRate * 300
                FramPaper.Controls("OptPaper" & x).Width = ScrRate2 * 2600
            Next x
            OptPaper0.Text = "點陣式印表機 [LETTER]"
            OptPaper1.Text = "噴墨或雷射印表機 [A4]"
            OptPaper1.Checked = True
            CmdPrt.Visible = True
            ' The print and return buttons share Top 6600 and sit side by side at left 1000 and
            ' 4800, each 3800 wide.
            CmdPrt.Top = ScrRate * 6600
            CmdPrt.Left = ScrRate2 * 1000
            CmdPrt.Height = ScrRate * 500
            CmdPrt.Width = ScrRate2 * 3800
            CmdPrt.Text = "選好以後請點此處一下列印 !!!! "

            CmdReturn(1).Visible = True
            CmdReturn(1).Top = ScrRate * 6600
            CmdReturn(1).Left = ScrRate2 * 4800
            CmdReturn(1).Height = ScrRate * 500
            CmdReturn(1).Width = ScrRate2 * 3800
            CmdReturn(1).Text = "不要印表, 請點此處一下返回 !!!! "
        End If
    End Sub
    ''' <summary>
    ''' Handles Enter, Up, Down and PageDown for the Text4 boxes, using the sender's TabIndex as its
    ''' position in the Text4 array.
    ''' </summary>
    Private Sub Text4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim xxI As Integer
        Dim sender2 As System.Object = sender
        ' TabIndex is reset to the array index on every key press, which is what lets .TabIndex +
        ' 1 and .TabIndex - 1 below address neighbouring boxes.
        For xxI = 0 To 19
            Text4(xxI).TabIndex = xxI
        Next xxI
        With sender2
            If e.KeyCode = Keys.Enter Then
                ' Enter steps forward through boxes 0 to 18 and wraps from 18 back to 0; for
                ' example, TabIndex 5 moves to box 6.
                If .TabIndex < 18 Then : Text4(.TabIndex + 1).Focus()
                Else : Text4(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.Up Then
                ' Up stops at box 0 rather than wrapping.
                If .TabIndex > 0 Then : Text4(.TabIndex - 1).Focus()
                Else : Text4(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ' Down stops at box 18, unlike Enter, which wraps.
                If .TabIndex < 18 Then : Text4(.TabIndex + 1).Focus()
                Else : Text4(18).Focus()
                End If
            End If
            'PageDown
            If e.KeyCode = Keys.Next Then
                ' PageDown first copies all 19 boxes back into the variables, so both the row
                ' update and the later print use the edited values.
                ODDTE = Text4(0).Text
                DLDTE = Text4(1).Text
                ZZD = Text4(2).Text
                SSA = Text4(3).Text
                SPMK1 = Text4(4).Text       'SHMK1
                SPMK2 = Text4(5).Text       'SHMK2
                SPMK3 = Text4(6).Text       'SHMK3 
                SPMK4 = Text4(7).Text       'SHMK4
                SPMK5 = Text4(8).Text       'SHMK5
                SPMK6 = Text4(9).Text       'SHMK6
                SPMK7 = Text4(10).Text      'SHMK7
                SPMK8 = Text4(11).Text      'SHMK8
                SPMK9 = Text4(12).Text      'SHMK9
                SPMK10 = Text4(13).Text     'SHMK10 
                MNOTA = Text4(14).Text      'NOTA 
                MNOTB = Text4(15).Text      'NOTB 
                MNOTC = Text4(16).Text      'NOTC 
                MNOTD = Text4(17).Text      'NOTD 
                MNOTE = Text4(18).Text      'NOTE 
                ' Requery refreshes Rs2 before the lookup. Seek searches on the current Index, so
                ' MAODNBR is set first and Seek then finds the first row whose key equals PINO.
                Rs2.Requery()
                Rs2.Index = "MAODNBR"
                Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                ' If no row matches, nothing is saved, yet the code still moves on to screen 2
                ' with the edited values held in the variables.
                If Rs2.EOF = False Then
                    Rs2.Fields("ODRDTE").Value = ODDTE
                    Rs2.Fields("DELDTE").Value = DLDTE
                    Rs2.Fields("DSCNT").Value = ZZD
                    Rs2.Fields("DSCNTAMT").Value = SSA
                    Rs2.Fields("SHMK1").Value = SPMK1
                    Rs2.Fields("SHMK2").Value = SPMK2
                    Rs2.Fields("SHMK3").Value = SPMK3
                    Rs2.Fields("SHMK4").Value = SPMK4
                    Rs2.Fields("SHMK5").Value = SPMK5
                    Rs2.Fields("SHMK6").Value = SPMK6
                    Rs2.Fields("SHMK7").Value = SPMK7
                    Rs2.Fields("SHMK8").Value = SPMK8
                    Rs2.Fields("SHMK9").Value = SPMK9
                    Rs2.Fields("SHMK10").Value = SPMK10
                    Rs2.Fields("NOTA").Value = MNOTA
                    Rs2.Fields("NOTB").Value = MNOTB
                    Rs2.Fields("NOTC").Value = MNOTC
                    Rs2.Fields("NOTD").Value = MNOTD
                    Rs2.Fields("NOTE").Value = MNOTE
                    ' Update commits all 19 changed fields of the found row in one write.
                    Rs2.Update()
                End If
                ' ScreenTurns must change before LodrPrtKind is called at the end, or screen 1
                ' would be laid out again.
                ScreenTurns = "2"
                Text3(2).Text = Trim(MCSTM)            '客戶簡碼
                ' LCstmSnameFind runs after Text3(2) holds the trimmed MCSTM. The Text3 boxes read
                ' right after it are copied into MNAME, MADD, MTEL, MFAX and MUNI, and MADD joins
                ' boxes 34 and 35 with one space.
                LCstmSnameFind()
                MNAME = Trim(Text3(33).Text)
                MADD = Trim(Text3(34).Text) & " " & Trim(Text3(35).Text)
                MTEL = Trim(Text3(37).Text)
                MFAX = Trim(Text3(38).Text)
                MUNI = Trim(Text3(40).Text)
                ' Calling LodrPrtKind again hides screen 1's controls and builds the print-option
                ' screen.
                LodrPrtKind()
            End If
        End With
    End Sub
End Class
