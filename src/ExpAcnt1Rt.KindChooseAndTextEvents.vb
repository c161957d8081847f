' Builds and drives two input screens on this form and saves what is typed into them to
' recordsets. KindChoose lays out an option screen of text boxes Text50 to Text58, whose shape
' depends on PRTFORM ("CAC" for the payable calculation, "PAY" otherwise). CmdPrt_Click copies
' those options into form fields, may stamp the PKNO row of Rs6, and then calls PkInPiRcChk. A
' second screen of boxes Text40 to Text418 is walked with the keyboard, and PageDown writes it
' into the PINO row of Rs2. Both screens rely on the shared index T1, which the Click handlers set
' and the KeyDown handlers move, so that arrow and Enter keys know which box is current.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the box that has focus on the current screen, 0 to 8 for Text50..Text58 or 0 to 18
    ''' for Text40..Text418. It only stays correct because every Click and KeyDown handler below
    ''' updates it together with the focus.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Set to "2" after a PageDown save on the Text40..Text418 screen, whether or not the Rs2 row
    ''' was found.
    ''' </summary>
    Dim ScreenTurns As String
    Dim SPMK1, SPMK2, SPMK3, SPMK4, SPMK5, SPMK6, SPMK7 As String
    Dim SPMK8, SPMK9, SPMK10 As String
    Dim MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String
    Dim ZZD As Double         '折扣率
    Dim SSA As Double         '折扣金額
    Dim ODDTE As Date         '訂單日期
    Dim DLDTE As Date         '交易日期
    Dim UNIP As Double        '統發額
    Dim PREO As String                 '重算發票 Y/N
    Dim IOON As String                 '扣貼費是否訊息
    Dim PORN As String
    Dim DORS As String
    Dim CHNB As String
    Dim SORM As String
    Dim OSORM As String
    Dim TXJN, TAXP As String '應稅是否分開付Y/N

    ''' <summary>
    ''' Starting sequence number offered in Text58. It is reset to 1 on every KindChoose call and
    ''' falls back to 1 when Text58 is not numeric.
    ''' </summary>
    Dim MoreRec As Double
    Private MTPAID, MTUSED, MCHKA, MCHKA2, MBEPAY, TRESTA, GBEPAY, OCHKA, OCHKA2, RCT As Double
    Private MDCNT, NTSHA, NTAXA, NUNETA, NTINVA, NAVRS, MINAA, MINAB, MOUAA, MOUAB As Double
    Private NPPAYA, NTNOPAY, NBEPAY, PIRECNO, NISAM, NSDNTAM, NSNETAM, MTTAXA, TBEPAY, TTINVA As Double
    Private TTNETA, TOUAMT, TINAMT, NPSHA, NPPAY, NDNT, NDNTA, NADVR, NINAA, NINAB As Double
    Private NOUAA, NOUAB, NINVNEA, NINVTXA, MaxLen, TEMPQ, TTNW, TTGW, TTMEA, TTPKG As Double
    Private PKBT, MCHKN, MCHKB, MCHKC, MCHKN2, MCHKB2, MCHKC2, MINVNB, OCHKN, OCHKB As String
    Private OCHKC, OCHKN2, OCHKB2, OCHKC2, MSNM, CTAXA, CTXPT, CAVRS, MINRA, MINRB As String
    Private CINAA, CINAB, MOURA, MOURB, COUAA, COUAB, CPPAYA, CTNOPAY, CBEPAY, MUNIB As String
    Private CDCNT, MFT, ISAMT, CSAMT, CSDNTAM, CSNETAM, CTAMT, CTINVA, CTNETA, CTXAMT As String
    Private CTBEPAY, CINAMT, COUAMT, EXT, LASTPINO, ADN, SOMP, NOSAME, MPSHA, MPPAY As String
    Private MDNT, MDNTA, MADVR, MINVNEA, MINVTXA, EUNIP, MCODE, MTL, MFX, MAD As String
    Private SNAME, MAILC, DEPTCODE, DEPTDIR, ODBGN As String
    Private DifLen, FONTSZ, FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8 As Object
    Private FldLen9, FldLen10, FldLen11, FldChr1, FldChr5, FldChr7, FldChr8, PAGEREST, MTIT, FldPnt1 As Object
    Private CY, FldPnt9, PAGEHIGH, CX, FldLen12, TtlWidth, EaMLen, FldPnt2, FldChr2, FldPnt3 As Object
    Private FldChr3, FldPnt4, FldChr4, FldPnt5, FldChr6, FldPnt6, FldPnt7, FldChr9, FldChr10, FldPnt8 As Object
    Private FldChr12, FldChr11, PiRec, LASTREC, FLD6, FLD7, FLD8, FLD9, FLD1, FLD2 As Object
    Private FLD3, FLD4, FLD5, FLD10, FLD11, FLD12, ODACREC, VOTP1, OTEXPN As Object
    Private XFont As System.Drawing.Font
    Private Rect, Pag As Integer
    Private LINH As Single
    ''' <summary>
    ''' Printer object from the VB6 compatibility library.
    ''' </summary>
    Private Printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
    ''' <summary>
    ''' Resets MoreRec, hides the earlier controls through ControlHide and ControlHide2, then sizes
    ''' the form and places label/text pairs. Vertical values are scaled by ScrRate and horizontal
    ''' ones by ScrRate2; each row sits 350 scaled units below the previous one, and each text box
    ''' starts where its label ends.
    ''' </summary>
    Public Sub KindChoose()
        MoreRec = 1
        ControlHide()
        ControlHide2()
        Me.Top = ScrRate * 1000
        Me.Left = ScrRate2 * 1300
        Me.Height = ScrRate * 5000
        Me.Width = ScrRate2 * 7400
        ' In "CAC" mode Para picks the title; a Para value other than "NOCMB" or "CMB" leaves the
        ' title unchanged.
        If PRTFORM = "CAC" Then
            If Para = "NOCMB" Then Me.Text = "應付貨款計算及補,扣款作業"
            If Para = "CMB" Then Me.Text = "[合併裝箱單] 應付貨款計算及補,扣款作業"
        End If
        If PRTFORM = "PAY" Then Me.Text = "應付貨款查詢及付款"
        Label50.Visible = True : Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !" : Label50.Left = ScrRate2 * 300
        Label50.Top = ScrRate * 0 : Label50.Height = ScrRate * 300 : Label50.Width = ScrRate2 * 4000
        Text50.Visible = True : Text50.Top = Label50.Top : Text50.Left = Label50.Left + Label50.Width
        ' Every mode starts with Text50 as "A000" and allows up to 8 characters.
        Text50.Height = Label50.Height : Text50.Width = ScrRate2 * 1500 : Text50.Text = "A000" : Text50.MaxLength = 8
        ' The CAC layout has nine boxes, Text50 to Text58, and the other layout has six, Text50 to
        ' Text55. This count must match the 7/8 and 5 limits in Text50_KeyDown.
        If PRTFORM = "CAC" Then
            Label51.Visible = True : Label51.Top = Label50.Top + ScrRate * 350 : Label51.Left = ScrRate2 * 300 : Label51.Width = ScrRate2 * 4000
            Label51.Text = "內定統一發票開全額[100 %], 可於此修改 !"
            Text51.Visible = True : Text51.Top = Label51.Top : Text51.Left = Label51.Left + Label51.Width
            ' Text51 gets no default text in this branch, yet CmdPrt_Click converts it straight to
            ' a Double. It must therefore hold a number before the start button is pressed.
            Text51.Height = Label51.Height : Text51.Width = ScrRate2 * 1500 : Text51.MaxLength = 7
            Label52.Visible = True : Label52.Top = Label51.Top + ScrRate * 350 : Label52.Left = ScrRate2 * 300 : Label52.Width = ScrRate2 * 4000
            Label52.Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Text52.Visible = True : Text52.Top = Label52.Top : Text52.Left = Label52.Left + Label52.Width
            Text52.Height = Label52.Height : Text52.Width = ScrRate2 * 1500 : Text52.Text = "Y" : Text52.MaxLength = 1
            Label53.Visible = True : Label53.Top = Label52.Top + ScrRate * 350 : Label53.Left = ScrRate2 * 300 : Label53.Width = ScrRate2 * 4000
            Label53.Text = "是否要添修各家工廠之扣除或貼補費用 [Y/N] ?"
            Text53.Visible = True : Text53.Top = Label53.Top : Text53.Left = Label53.Left + Label53.Width
            Text53.Height = Label53.Height : Text53.Width = ScrRate2 * 1500 : Text53.Text = "Y" : Text53.MaxLength = 1
            Label54.Visible = True : Label54.Top = Label53.Top + ScrRate * 350 : Label54.Left = ScrRate2 * 300 : Label54.Width = ScrRate2 * 4000
            Label54.Text = "貨款明細是否要從印表機印出來 [Y/N] ?"
            Text54.Visible = True : Text54.Top = Label54.Top : Text54.Left = Label54.Left + Label54.Width
            Text54.Height = Label54.Height : Text54.Width = ScrRate2 * 1500 : Text54.Text = "Y" : Text54.MaxLength = 1
            Label55.Visible = True : Label55.Top = Label54.Top + ScrRate * 350 : Label55.Left = ScrRate2 * 300 : Label55.Width = ScrRate2 * 4000
            ' Only CaseType "HKS" shows the third print choice in the Text55 prompt; the box still
            ' takes one character either way.
            If CaseType = "HKS" Then
                Label55.Text = "1. 只印請款單 2. 連貨款明細一起印 3. 小紙條"
            Else
                Label55.Text = "1. 只印請款單 2. 連貨款明細一起印 "
            End If
            Text55.Visible = True : Text55.Top = Label55.Top : Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height : Text55.Width = ScrRate2 * 1500 : Text55.Text = "2" : Text55.MaxLength = 1
            Label56.Visible = True : Label56.Top = Label55.Top + ScrRate * 350 : Label56.Left = ScrRate2 * 300 : Label56.Width = ScrRate2 * 4000
            Label56.Text = "明細編號 1. 原廠 2. 公司 3. 客戶 4. 工廠"
            Text56.Visible = True : Text56.Top = Label56.Top : Text56.Left = Label56.Left + Label56.Width
            Text56.Height = Label56.Height : Text56.Width = ScrRate2 * 1500 : Text56.Text = "1" : Text56.MaxLength = 1
            Label57.Visible = True : Label57.Top = Label56.Top + ScrRate * 350 : Label57.Left = ScrRate2 * 300 : Label57.Width = ScrRate2 * 4000
            Label57.Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"
            Text57.Visible = True : Text57.Top = Label57.Top : Text57.Left = Label57.Left + Label57.Width
            ' The height is copied from Label56, while the other rows use their own label; all
            ' labels here keep their designer height.
            Text57.Height = Label56.Height : Text57.Width = ScrRate2 * 1500 : Text57.MaxLength = 10
            Label58.Visible = True : Label58.Top = Label57.Top + ScrRate * 350 : Label58.Left = ScrRate2 * 300 : Label58.Width = ScrRate2 * 4000
            Label58.Text = "副報單序號從那一筆開始:  "
            Text58.Visible = True : Text58.Top = Label58.Top : Text58.Left = Label58.Left + Label58.Width
            Text58.Height = Label58.Height : Text58.Width = ScrRate2 * 1500 : Text58.MaxLength = 5
            ' The Double MoreRec is shown as text, so the default 1 appears as "1".
            Text58.Text = MoreRec
            ' The start and return buttons sit side by side under the last row, each half the form
            ' width.
            CmdPrt.Visible = True : CmdPrt.Top = Label58.Top + Label58.Height + ScrRate * 100 : CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400 : CmdPrt.Width = Me.Width / 2 : CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn1.Visible = True : CmdReturn1.Top = CmdPrt.Top : CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn1.Height = ScrRate * 400 : CmdReturn1.Width = Me.Width / 2 : CmdReturn1.Text = "回前一畫面"
        Else
            ' The non-CAC layout reuses the same controls with different prompts and defaults,
            ' Text51 "1" and the rest "N". CmdPrt_Click reads them into different fields (SORM,
            ' TXJN, TAXP) than in CAC mode.
            Label51.Visible = True : Label51.Top = Label50.Top + ScrRate * 350 : Label51.Left = ScrRate2 * 300 : Label51.Width = ScrRate2 * 4000
            Label51.Text = "(1) 數單一起收  (2) 一單一單收 "
            Text51.Visible = True : Text51.Top = Label51.Top : Text51.Left = Label51.Left + Label51.Width
            Text51.Height = Label51.Height : Text51.Width = ScrRate2 * 1500 : Text51.Text = "1" : Text51.MaxLength = 1
            Label52.Visible = True : Label52.Top = Label51.Top + ScrRate * 350 : Label52.Left = ScrRate2 * 300 : Label52.Width = ScrRate2 * 4000
            Label52.Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Text52.Visible = True : Text52.Top = Label52.Top : Text52.Left = Label52.Left + Label52.Width
            Text52.Height = Label52.Height : Text52.Width = ScrRate2 * 1500 : Text52.Text = "N" : Text52.MaxLength = 1
            Label53.Visible = True : Label53.Top = Label52.Top + ScrRate * 350 : Label53.Left = ScrRate2 * 300 : Label53.Width = ScrRate2 * 4000
            Label53.Text = "應稅是否分開付 [Y/N] ?"
            Text53.Visible = True : Text53.Top = Label53.Top : Text53.Left = Label53.Left + Label53.Width
            Text53.Height = Label53.Height : Text53.Width = ScrRate2 * 1500 : Text53.Text = "N" : Text53.MaxLength = 1
            Label54.Visible = True : Label54.Top = Label53.Top + ScrRate * 350 : Label54.Left = ScrRate2 * 300 : Label54.Width = ScrRate2 * 4000
            Label54.Text = "如果只是要印應稅付款時, 請將右列的 N 改成 Y !!!"
            Text54.Visible = True : Text54.Top = Label54.Top : Text54.Left = Label54.Left + Label54.Width
            Text54.Height = Label54.Height : Text54.Width = ScrRate2 * 1500 : Text54.Text = "N" : Text54.MaxLength = 1
            Label55.Visible = True : Label55.Top = Label54.Top + ScrRate * 350 : Label55.Left = ScrRate2 * 300 : Label55.Width = ScrRate2 * 4000
            Label55.Text = "收款明細表是否要從印表機Me.CmdPrt印出來 !!!"
            Text55.Visible = True : Text55.Top = Label55.Top : Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height : Text55.Width = ScrRate2 * 1500 : Text55.Text = "N" : Text55.MaxLength = 1
            CmdPrt.Visible = True : CmdPrt.Top = Label55.Top + Label55.Height + ScrRate * 100 : CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 400 : CmdPrt.Width = Me.Width / 2 : CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            CmdReturn1.Visible = True : CmdReturn1.Top = CmdPrt.Top : CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            CmdReturn1.Height = ScrRate * 400 : CmdReturn1.Width = Me.Width / 2 : CmdReturn1.Text = "回前一畫面"
        End If
        ' Focus starts on Text50. No click has happened yet, so T1 is only correct if it is still
        ' 0 from earlier use.
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' Each Click handler records the clicked box's position in T1 so the shared KeyDown handler
    ''' moves relative to it.
    ''' </summary>
    Private Sub Text50_Click(sender As Object, e As EventArgs) Handles Text50.Click
        T1 = 0
    End Sub
    Private Sub Text51_Click(sender As Object, e As EventArgs) Handles Text51.Click
        T1 = 1
    End Sub
    Private Sub Text52_Click(sender As Object, e As EventArgs) Handles Text52.Click
        T1 = 2
    End Sub
    Private Sub Text53_Click(sender As Object, e As EventArgs) Handles Text53.Click
        T1 = 3
    End Sub
    Private Sub Text54_Click(sender As Object, e As EventArgs) Handles Text54.Click
        T1 = 4
    End Sub
    Private Sub Text55_Click(sender As Object, e As EventArgs) Handles Text55.Click
        T1 = 5
    End Sub
    Private Sub Text56_Click(sender As Object, e As EventArgs) Handles Text56.Click
        T1 = 6
    End Sub
    Private Sub Text57_Click(sender As Object, e As EventArgs) Handles Text57.Click
        T1 = 7
    End Sub
    Private Sub Text58_Click(sender As Object, e As EventArgs) Handles Text58.Click
        T1 = 8
    End Sub
    ''' <summary>
    ''' Moves focus by building the control name "Text5" &amp; index. In CAC mode, Enter steps 0→7
    ''' and wraps from 7 or 8 back to Text50, so Enter never lands on Text58. Up stops at Text50.
    ''' Down from 7 goes to Text58 (T1 = 8) and stays there. In PAY mode the limit is 5, matching
    ''' the six visible boxes. Example: T1 = 3, Down → "Text54" gets focus and T1 becomes 4.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text58.KeyDown, Text57.KeyDown, Text56.KeyDown, Text55.KeyDown, Text53.KeyDown, Text50.KeyDown, Text51.KeyDown, Text52.KeyDown, Text54.KeyDown
        T1 = T1
        If PRTFORM = "CAC" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 7 Then
                    Me.Controls("Text5" + CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text5" + CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 7 Then
                    Me.Controls("Text5" + CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text58.Focus()
                    T1 = 8
                End If
            End If
        End If
        ' The two mode blocks are separate Ifs rather than ElseIf. Any other PRTFORM value leaves
        ' the keys without navigation.
        If PRTFORM = "PAY" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 5 Then
                    Me.Controls("Text5" + CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text5" + CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 5 Then
                    Me.Controls("Text5" + CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text55.Focus()
                    T1 = 5
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enlarges the form to the working size, hides the option controls, and turns the typed
    ''' options into fields used by PkInPiRcChk, which runs last in both modes.
    ''' </summary>
    Private Sub CmdPrt_Click(sender As Object, e As EventArgs) Handles CmdPrt.Click
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ControlHide()
        If PRTFORM = "CAC" Then
            ' Implicit conversion to Double: a blank or non-numeric Text51 raises a cast error
            ' here, before anything is saved. Text58, by contrast, is guarded with IsNumeric
            ' below.
            UNIP = Text51.Text
            PREO = Trim(Text52.Text)
            IOON = Trim(Text53.Text)
            PORN = Trim(Text54.Text)
            DORS = Trim(Text55.Text)
            CHNB = Trim(Text56.Text)
            If IsNumeric(Text58.Text) Then
                MoreRec = Text58.Text
            Else
                MoreRec = 1
            End If
            ' Rs6 is opened and requeried so the seek sees current data. Index must be set before
            ' Seek, which looks for the first row whose PKNO equals the form-level PKNO.
            OpenRs6()
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(PKNO, SeekEnum.adSeekFirstEQ)
            If Not Rs6.EOF Then
                ' The row is written only when it exists and Text57 parses as a date. ZZD and SSA
                ' carry whatever the PageDown handler last stored, or 0 if it has not run on this
                ' form instance.
                If IsDate(Text57.Text) Then
                    Rs6.Fields("SENDDATE").Value = Text57.Text
                    Rs6.Fields("DSCNT").Value = ZZD
                    Rs6.Fields("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Rs6.Close()
            ' The connection is closed only when GoVer is neither "LOCAL" nor "AZURE". RsOp6 is
            ' reset to "N" after the recordset is closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
        Else
            ' Outside CAC mode the percentage is fixed at 100 and IOON is forced to "Y" instead of
            ' being read from a box. OSORM keeps a copy of the chosen SORM.
            UNIP = 100
            SORM = Trim(Text51.Text)
            PREO = Trim(Text52.Text)
            TXJN = Trim(Text53.Text)
            TAXP = Trim(Text54.Text)
            PORN = Trim(Text55.Text)
            IOON = "Y"
            OSORM = Trim(SORM)
        End If
        PkInPiRcChk()
    End Sub

    ''' <summary>
    ''' These Click handlers serve the second screen, with T1 running 0 to 18 for Text40 to Text418.
    ''' </summary>
    Private Sub Text40_Click(sender As Object, e As EventArgs) Handles Text40.Click
        T1 = 0
    End Sub
    Private Sub Text41_Click(sender As Object, e As EventArgs) Handles Text41.Click
        T1 = 1
    End Sub
    Private Sub Text42_Click(sender As Object, e As EventArgs) Handles Text42.Click
        T1 = 2
    End Sub
    Private Sub Text43_Click(sender As Object, e As EventArgs) Handles Text43.Click
        T1 = 3
    End Sub
    Private Sub Text44_Click(sender As Object, e As EventArgs) Handles Text44.Click
        T1 = 4
    End Sub
    Private Sub Text45_Click(sender As Object, e As EventArgs) Handles Text45.Click
        T1 = 5
    End Sub
    Private Sub Text46_Click(sender As Object, e As EventArgs) Handles Text46.Click
        T1 = 6
    End Sub
    Private Sub Text47_Click(sender As Object, e As EventArgs) Handles Text47.Click
        T1 = 7
    End Sub
    Private Sub Text48_Click(sender As Object, e As EventArgs) Handles Text48.Click
        T1 = 8
    End Sub
    Private Sub Text49_Click(sender As Object, e As EventArgs) Handles Text49.Click
        T1 = 9
    End Sub
    Private Sub Text410_Click(sender As Object, e As EventArgs) Handles Text410.Click
        T1 = 10
    End Sub
    Private Sub Text411_Click(sender As Object, e As EventArgs) Handles Text411.Click
        T1 = 11
    End Sub
    Private Sub Text412_Click(sender As Object, e As EventArgs) Handles Text412.Click
        T1 = 12
    End Sub
    Private Sub Text413_Click(sender As Object, e As EventArgs) Handles Text413.Click
        T1 = 13
    End Sub
    Private Sub Text414_Click(sender As Object, e As EventArgs) Handles Text414.Click
        T1 = 14
    End Sub
    Private Sub Text415_Click(sender As Object, e As EventArgs) Handles Text415.Click
        T1 = 15
    End Sub
    Private Sub Text416_Click(sender As Object, e As EventArgs) Handles Text416.Click
        T1 = 16
    End Sub
    Private Sub Text417_Click(sender As Object, e As EventArgs) Handles Text417.Click
        T1 = 17
    End Sub
    Private Sub Text418_Click(sender As Object, e As EventArgs) Handles Text418.Click
        T1 = 18
    End Sub


    ''' <summary>
    ''' Builds names as "Text4" &amp; index, so index 10 gives "Text410" rather than a two-digit
    ''' suffix; e.g. T1 = 9, Enter → Text410 and T1 = 10. Enter wraps from 18 to Text40 and resets
    ''' T1. Up at 0 and Down at 18 keep focus at the ends without changing T1.
    ''' </summary>
    Private Sub Text40_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text418.KeyDown, Text417.KeyDown, Text416.KeyDown, Text415.KeyDown, Text414.KeyDown, Text413.KeyDown, Text412.KeyDown, Text411.KeyDown, Text410.KeyDown, Text49.KeyDown, Text48.KeyDown, Text47.KeyDown, Text46.KeyDown, Text45.KeyDown, Text44.KeyDown, Text43.KeyDown, Text42.KeyDown, Text41.KeyDown, Text40.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If T1 < 18 Then
                Me.Controls("Text4" + CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text40.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Me.Controls("Text4" + CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text40.Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 18 Then
                Me.Controls("Text4" + CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text418.Focus()
            End If
        End If
        ' PageDown copies all nineteen boxes into fields first. Text40/Text41 convert to Date and
        ' Text42/Text43 to Double, so an invalid date or number raises an error before Rs2 is
        ' touched.
        If e.KeyCode = Keys.PageDown Then
            ODDTE = Text40.Text
            DLDTE = Text41.Text
            ZZD = Text42.Text
            SSA = Text43.Text
            SPMK1 = Text44.Text
            SPMK2 = Text45.Text
            SPMK3 = Text46.Text
            SPMK4 = Text47.Text
            SPMK5 = Text48.Text
            SPMK6 = Text49.Text
            SPMK7 = Text410.Text
            SPMK8 = Text411.Text
            SPMK9 = Text412.Text
            SPMK10 = Text413.Text
            MNOTA = Text414.Text
            MNOTB = Text415.Text
            MNOTC = Text416.Text
            MNOTD = Text417.Text
            MNOTE = Text418.Text
            ' Requery refreshes Rs2, and then the first row whose PINUMBER index matches PINO
            ' receives every field in one Update. When no row matches, nothing is written, but
            ' ScreenTurns still changes.
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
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
                Rs2.Update()
            End If
            ScreenTurns = "2"
        End If
    End Sub

End Class
