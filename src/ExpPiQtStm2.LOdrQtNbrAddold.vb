' A Windows form that lays out a number-entry lookup screen and handles its grid and return
' buttons. LOdrQtNbrAddold hides other controls, places summary labels for amount, volume, weight
' and the four numbers of the last Rs1 record, and then shows four number text boxes. Clicking
' DGd9 copies the first cell of the current row into TxtNbr0, and for a non-blank value it clears
' the grid and runs PrcHighLowA. CmdReturn0 closes the recordset connection and this form and
' shows EXPALL, depending on Para and TxtR1Show. CmdReturn1 sets Para2 and OperMode to "AM" and
' then calls LodrQtItemShow.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "1" by LOdrQtNbrAddold once the summary labels are laid out; nothing in this file
    ''' reads it.
    ''' </summary>
    Dim ScreenTurns As String

    ''' <summary>
    ''' Label1101, Label1102 and Label1107 form the totals row, Label1100 is the heading beneath it,
    ''' and Label1103 to Label1106 show the numbers of the last Rs1 record.
    ''' </summary>
    Friend WithEvents Label1107 As System.Windows.Forms.Label
    Friend WithEvents Label1106 As System.Windows.Forms.Label
    Friend WithEvents Label1105 As System.Windows.Forms.Label
    Friend WithEvents Label1104 As System.Windows.Forms.Label
    Friend WithEvents Label1103 As System.Windows.Forms.Label
    Friend WithEvents Label1102 As System.Windows.Forms.Label
    Friend WithEvents Label1101 As System.Windows.Forms.Label
    Friend WithEvents Label1100 As System.Windows.Forms.Label

    ''' <summary>
    ''' Reads column 0 of the current row. A value that is blank after Trim leaves the grid
    ''' untouched; otherwise the grid is emptied before PrcHighLowA runs.
    ''' </summary>
    Private Sub DGd9_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd9.MouseClick
        TxtNbr0.Text = DGd9.Item(0, DGd9.CurrentRow.Index).Value
        If Trim(TxtNbr0.Text) = "" Then
        Else
            DGd9.Rows.Clear()
            PrcHighLowA()
        End If
    End Sub
    ''' <summary>
    ''' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2. The three totals
    ''' labels share one Top and sit edge to edge: lefts 500, 3200 and 5900 with width 2700, so
    ''' 500+2700 gives the next left of 3200.
    ''' </summary>
    Sub LOdrQtNbrAddold()
        ControlHide()
        ChkToDes.Checked = False
        '===================================================================
        Label1101.Visible = True
        Label1101.Top = Me.Top + ScrRate * 300
        Label1101.Left = ScrRate2 * 500
        Label1101.Height = ScrRate * 300
        Label1101.Width = ScrRate2 * 2700
        Label1102.Visible = True
        Label1102.Top = Me.Top + ScrRate * 300
        Label1102.Left = ScrRate2 * 3200
        Label1102.Height = ScrRate * 300
        Label1102.Width = ScrRate2 * 2700
        Label1107.Visible = True
        Label1107.Top = Me.Top + ScrRate * 300
        Label1107.Left = ScrRate2 * 5900
        Label1107.Height = ScrRate * 300
        Label1107.Width = ScrRate2 * 2700
        Label1100.Visible = True
        ' The heading sits 600 below the totals row and the four number labels sit 900 below it,
        ' also edge to edge with width 2150 (500+2150=2650, 2650+2150=4800, 4800+2150=6950).
        Label1100.Top = Label1101.Top + ScrRate * 600
        Label1100.Left = ScrRate2 * 4000
        Label1100.Height = ScrRate * 300
        Label1100.Width = ScrRate2 * 3000
        Label1100.Text = "最後輸入的資料編號"
        Label1103.Visible = True
        Label1103.Top = Label1101.Top + ScrRate * 900
        Label1103.Left = ScrRate2 * 500
        Label1103.Height = ScrRate * 300
        Label1103.Width = ScrRate2 * 2150
        Label1104.Visible = True
        Label1104.Top = Label1101.Top + ScrRate * 900
        Label1104.Left = ScrRate2 * 2650
        Label1104.Height = ScrRate * 300
        Label1104.Width = ScrRate2 * 2150
        Label1105.Visible = True
        Label1105.Top = Label1101.Top + ScrRate * 900
        Label1105.Left = ScrRate2 * 4800
        Label1105.Height = ScrRate * 300
        Label1105.Width = ScrRate2 * 2150
        Label1106.Visible = True
        Label1106.Top = Label1101.Top + ScrRate * 900
        Label1106.Left = ScrRate2 * 6950
        Label1106.Height = ScrRate * 300
        Label1106.Width = ScrRate2 * 2150
        Label1101.Text = "目前總金額: " & ExpTableStru.MQDLR & Format(MAMT, "##,###,##0.00")
        ' Only the unit text depends on FRTCAC. The same MMM value is shown to three decimals,
        ' with "CBM" for "2" and "CFT" otherwise.
        If ExpTableStru.FRTCAC = "2" Then
            Label1102.Text = "目前總材積:  " & Format(MMM, "###,##0.000") & " CBM"
        Else
            Label1102.Text = "目前總材積:  " & Format(MMM, "###,##0.000") & " CFT"
        End If
        Label1107.Text = "總重量:  " & Format(MMTGW, "###,##0.00") & " KGS"
        ' RecordCount is checked before Requery. The index is then set to ITMREC and MoveLast
        ' runs, so the labels show the last record in that index order. An empty recordset leaves
        ' only the label prefixes.
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Label1103.Text = "原廠: " & Rs1.Fields("NBR").Value
            Label1104.Text = "公司: " & Rs1.Fields("OURNBR").Value
            Label1105.Text = "客戶: " & Rs1.Fields("PINBR").Value
            Label1106.Text = "工廠: " & Rs1.Fields("FCTYNBR").Value
        Else
            Label1103.Text = "原廠: "
            Label1104.Text = "公司: "
            Label1105.Text = "客戶: "
            Label1106.Text = "工廠: "
        End If
        ScreenTurns = "1"
        '===================================================================
        For K As Integer = 0 To 3
            Me.Controls("LblNbr" & K).Visible = True
            Me.Controls("LblNbr" & K).AutoSize = True
            Me.Controls("LblNbr" & K).Top = ScrRate * 5000 + ScrRate * K * 300
            Me.Controls("LblNbr" & K).Left = ScrRate2 * 1300
            Me.Controls("LblNbr" & K).Height = ScrRate * 300
            Me.Controls("LblNbr" & K).Width = ScrRate2 * 3000
            Me.Controls("TxtNbr" & K).Visible = True
            Me.Controls("TxtNbr" & K).Top = Me.Controls("LblNbr" & K).Top
            Me.Controls("TxtNbr" & K).Left = Me.Width / 3 + 50
            Me.Controls("TxtNbr" & K).Height = ScrRate * 300
            Me.Controls("TxtNbr" & K).Width = ScrRate2 * 3000
            Me.Controls("TxtNbr" & K).Text = ""
            TxtNbr0.MaxLength = 22 '2024/06/03
            TxtNbr1.MaxLength = 22 '2024/06/03
            TxtNbr2.MaxLength = 22 '2024/06/03
            TxtNbr3.MaxLength = 22 '2024/06/03
        Next
        LblNbr0.Text = "如以原廠編號來找, 請於此輸入"
        LblNbr1.Text = "如以公司編號來找, 請於此輸入"
        LblNbr2.Text = "如以客戶編號來找, 請於此輸入"
        LblNbr3.Text = "如以工廠編號來找, 請於此輸入"
        ' "IN" is kept as it is; any other mode becomes "AD".
        If OperMode <> "IN" Then OperMode = "AD"
        ' The main-screen button is hidden only when TutorStatus is "Y" and PiQtItemTrn is below
        ' 4.
        If ExpBrarorexA.TutorStatus = "Y" And PiQtItemTrn < 4 Then
            CmdReturn0.Visible = False
        Else
            CmdReturn0.Visible = True
        End If
        CmdReturn0.Top = ScrRate * 100
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "回主畫面"
        '=====================================================================
        Cmd115.Visible = True
        ' Placed 800 below the first entry row.
        Cmd115.Top = LblNbr0.Top + ScrRate * 800
        Cmd115.Left = ScrRate2 * 7500
        Cmd115.Height = ScrRate * 400
        Cmd115.Width = ScrRate2 * 2000
        Cmd115.ForeColor = Color.Red
        Cmd115.Font = New Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Cmd115.Text = "或點此進下一畫面"
        ' Shown only for ODAM and QTAM; this method never hides it for other modes.
        If Para = "ODAM" Or Para = "QTAM" Then
            CmdReturn1.Visible = True
            CmdReturn1.Top = LblNbr0.Top
            CmdReturn1.Left = ScrRate2 * 7500
            CmdReturn1.Height = ScrRate * 500
            CmdReturn1.Width = ScrRate2 * 2000
            CmdReturn1.Text = "點此按鈕返回修改模式"
        End If
        TxtNbr0.Text = ""
        Call TxtNbr0.Focus()

    End Sub

    ''' <summary>
    ''' Each matching branch calls CloseRsConn, closes this form and shows EXPALL. For ODAM and QTAM
    ''' this happens only when TxtR1Show is ODQTRCD, ODAM, QTAM or ALL. Any other Para value leaves
    ''' the button without effect.
    ''' </summary>
    Private Sub CmdReturn0_Click1(sender As Object, e As EventArgs) Handles CmdReturn0.Click
        AA = sender.ToString()
        BB = Len(AA)
        If Para = "ODAD" Or Para = "QTAD" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODQTRCD" Then
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Or TxtR1Show = "ALL" Then
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
        If Para = "PIR" Or Para = "QTR" Or Para = "PIPKGS" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    ''' <summary>
    ''' When TxtR1Show is "ALL", it also becomes "ODAM" and BeginShow becomes "Y". Otherwise the
    ''' switch happens only when Para2 is AD, IN or PR. Every path that acts sets Para2 and OperMode
    ''' to "AM" before calling LodrQtItemShow.
    ''' </summary>
    Private Sub CmdReturn1_Click1(sender As Object, e As EventArgs) Handles CmdReturn1.Click
        If TxtR1Show = "ALL" Then
            Para2 = "AM"
            OperMode = "AM"
            TxtR1Show = "ODAM"
            BeginShow = "Y"
            Call LodrQtItemShow()
        Else
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                Call LodrQtItemShow()
            End If
            If Para2 = "PR" Then
                Para2 = "AM"
                OperMode = "AM"
                Call LodrQtItemShow()
            End If
        End If
    End Sub
End Class
