' Builds and handles an options screen for a payables job, with two layouts chosen by PRTFORM:
' "CAC" shows nine entry boxes (Text50 to Text58) and "PAY" shows six (Text50 to Text55), each
' placed to the right of a prompt label. The shared field T1 holds the position of the box the
' user is in: click handlers set it, and the KeyDown handlers move focus and keep T1 in step.
' CmdPrt_Click reads the chosen options into form fields and shared variables, may save a ship
' date and discount on the Rs6 record for PKNO, and then hands off to PkInPiRcChk. A second group
' of boxes (Text40 to Text418) works the same way, and PageDown saves their values to the Rs2
' record for PINO and sets ScreenTurns to "2".
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero-based position of the current box within whichever group (Text5x or Text4x) has focus;
    ''' the KeyDown handlers rebuild the control name from it.
    ''' </summary>
    Dim T1 As Integer
    Dim ScreenTurns, SPMK1, SPMK2, SPMK3 As String
    Dim SPMK4, SPMK5, SPMK6, SPMK7 As String
    Dim SPMK8, SPMK9, SPMK10 As String
    Dim MNOTA, MNOTB, MNOTC, MNOTD, MNOTE As String
    ''' <summary>
    ''' Discount values taken from Text42 and Text43 by the PageDown handler; CmdPrt_Click later
    ''' writes them to Rs6, so they hold 0 if PageDown was never pressed.
    ''' </summary>
    Dim ZZD, SSA As Double
    Dim ODDTE, DLDTE As Date
    Dim IOON As String
    Dim PORN As String
    Dim DORS As String, CHNB As String
    Dim SORM As String
    Dim TXJN As String, TAXP As String
    Dim OSORM As String
    ''' <summary>
    ''' Starting sequence number for the sub-declaration records; KindChoose resets it to 1 and
    ''' CmdPrt_Click replaces it with the Text58 entry when that entry is numeric.
    ''' </summary>
    Dim MoreRec As Double
    Private ADN, SOMP, PKBT, OCHKN, OCHKB, OCHKC, OCHKN2, OCHKB2, OCHKC2, MPSHA As String
    Private MPPAY, MDNT, MDNTA, MADVR, MINRA, MINRB, MOURA, MOURB, MINVNEA, MINVTXA As String
    Private EUNIP, CBEPAY, MCODE, MTL, MFX, MAD, MINVNB, SNAME, MAILC, MCHKN As String
    Private MCHKB, MCHKC, MCHKN2, MCHKB2, MCHKC2, NOSAME, MFT, EXT, LASTPINO, MSNM As String
    Private CTAXA, CTXPT, CAVRS, CINAA, CINAB, COUAA, COUAB, CPPAYA, CTNOPAY, MUNIB As String
    Private CDCNT, ISAMT, CSAMT, CSDNTAM, CSNETAM, CTAMT, CTINVA, CTNETA, CTXAMT, CTBEPAY As String
    Private CINAMT, COUAMT, DEPTCODE, DEPTDIR, ODBGN As String
    Private PiRec, CY, PAGEREST, CX, PAGEHIGH, MTIT, ODACREC, FONTSZ, FldLen8, FldLen9 As Object
    Private DifLen, FldLen10, FldLen11, FldLen12, TtlWidth, FldLen1, FldLen2, FldLen3, FldLen4, FldLen5 As Object
    Private FldLen6, FldLen7, EaMLen, FldPnt1, FldChr1, FldPnt2, FldChr2, FldPnt3, FldChr3, FldPnt4 As Object
    Private FldChr4, FldPnt5, FldChr5, FldChr6, FldPnt6, FldChr7, FldChr8, FldPnt7, FldChr9, FldChr10 As Object
    Private FldPnt8, FldChr11, FldChr12, FldPnt9, LASTREC, FLD4, FLD5, FLD6, FLD7, FLD8 As Object
    Private FLD9, FLD10, FLD11, FLD12, FLD1, FLD2, FLD3, VOTP1, OTEXPN As Object
    Private TBEPAY, OCHKA, OCHKA2, MINAA, MINAB, MOUAA, MOUAB, MBEPAY, NPSHA, NPPAY As Double
    Private NDNT, NDNTA, NADVR, NINAA, NINAB, NOUAA, NOUAB, NINVNEA, NINVTXA, GBEPAY As Double
    Private TTINVA, TTNETA, MTTAXA, TINAMT, TOUAMT, RCT, MDCNT, NTSHA, NTAXA, NUNETA As Double
    Private NTINVA, NAVRS, PIRECNO, NPPAYA, NTNOPAY, NBEPAY, NISAM, NSDNTAM, NSNETAM, MCHKA As Double
    Private MCHKA2, MTPAID, MTUSED, TRESTA, Lti, MaxLen, TEMPQ, TTNW, TTGW, TTMEA As Double
    Private TTPKG As Double
    Private Printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
    Private XFont As System.Drawing.Font
    Private LINH As Single
    Private Pag, Rect As Integer

    ''' <summary>
    ''' Lays out the option screen for the current PRTFORM, fills in default answers and puts focus
    ''' on the first box; every size and position is a base unit scaled by ScrRate (vertical) or
    ''' ScrRate2 (horizontal).
    ''' </summary>
    Public Sub KindChoose()
        ' Reset before the layout so that Text58 shows 1 as its default.
        MoreRec = 1
        ControlHide()
        ControlHide2()


        Me.Top = ScrRate * 1000
        Me.Left = ScrRate2 * 1300
        Me.Height = ScrRate * 5000
        Me.Width = ScrRate2 * 7400
        ' The title depends on Para only in "CAC" mode; a Para other than "NOCMB" or "CMB" leaves
        ' the title unchanged.
        If PRTFORM = "CAC" Then
            If Para = "NOCMB" Then
                Me.Text = "應付貨款計算及補,扣款作業"
            End If
            If Para = "CMB" Then
                Me.Text = "[合併裝箱單] 應付貨款計算及補,扣款作業"
            End If

        End If
        If PRTFORM = "PAY" Then
            Me.Text = "應付貨款查詢及付款"
        End If
        Me.Label50.Visible = True
        Me.Label50.Text = "系統內定公司表頭代碼如右, 可於此修改 !"
        Me.Label50.Left = ScrRate2 * 300
        Me.Label50.Top = ScrRate * 0
        Me.Label50.Height = ScrRate * 300
        Me.Label50.Width = ScrRate2 * 4000
        Me.Text50.Visible = True
        Me.Text50.Top = Label50.Top
        ' Each text box starts where its label ends. For example, Left 300 plus width 4000 puts
        ' Text50 at 4300 scaled units, and its width of 1500 ends it at 5800, inside the 7400-wide
        ' form.
        Me.Text50.Left = Label50.Left + Label50.Width
        Me.Text50.Height = Label50.Height
        Me.Text50.Width = ScrRate2 * 1500
        Me.Text50.Text = "A000"
        Me.Text50.MaxLength = 8
        ' In "CAC" mode the rows are stacked 350 units apart (Label51 at 350 through Label58 at
        ' 2800). Text51 keeps whatever text it already holds, because no default is assigned to it
        ' here.
        If PRTFORM = "CAC" Then

            Me.Label51.Visible = True
            Me.Label51.Top = Label50.Top + ScrRate * 350
            Me.Label51.Left = ScrRate2 * 300
            Me.Label51.Width = ScrRate2 * 4000
            Me.Label51.Text = "內定統一發票開全額[100 %], 可於此修改 !"
            Me.Text51.Visible = True
            Me.Text51.Top = Label51.Top
            Me.Text51.Left = Label51.Left + Label51.Width
            Me.Text51.Height = Label51.Height
            Me.Text51.Width = ScrRate2 * 1500
            Me.Text51.MaxLength = 7
            Me.Label52.Visible = True
            Me.Label52.Top = Label51.Top + ScrRate * 350
            Me.Label52.Left = ScrRate2 * 300
            Me.Label52.Width = ScrRate2 * 4000
            Me.Label52.Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Me.Text52.Visible = True
            Me.Text52.Top = Label52.Top
            Me.Text52.Left = Label52.Left + Label52.Width
            Me.Text52.Height = Label52.Height
            Me.Text52.Width = ScrRate2 * 1500
            Me.Text52.Text = "Y"
            Me.Text52.MaxLength = 1
            Me.Label53.Visible = True
            Me.Label53.Top = Label52.Top + ScrRate * 350
            Me.Label53.Left = ScrRate2 * 300
            Me.Label53.Width = ScrRate2 * 4000
            Me.Label53.Text = "是否要添修各家工廠之扣除或貼補費用 [Y/N] ?"
            Me.Text53.Visible = True
            Me.Text53.Top = Label53.Top
            Me.Text53.Left = Label53.Left + Label53.Width
            Me.Text53.Height = Label53.Height
            Me.Text53.Width = ScrRate2 * 1500
            Me.Text53.Text = "Y"
            Me.Text53.MaxLength = 1
            Me.Label54.Visible = True
            Me.Label54.Top = Label53.Top + ScrRate * 350
            Me.Label54.Left = ScrRate2 * 300
            Me.Label54.Width = ScrRate2 * 4000
            Me.Label54.Text = "貨款明細是否要從印表機印出來 [Y/N] ?"
            Me.Text54.Visible = True
            Me.Text54.Top = Label54.Top
            Me.Text54.Left = Label54.Left + Label54.Width
            Me.Text54.Height = Label54.Height
            Me.Text54.Width = ScrRate2 * 1500
            Me.Text54.Text = "Y"
            Me.Text54.MaxLength = 1
            Me.Label55.Visible = True
            Me.Label55.Top = Label54.Top + ScrRate * 350
            Me.Label55.Left = ScrRate2 * 300
            Me.Label55.Width = ScrRate2 * 4000
            ' The third print choice is offered in the prompt only when CaseType is "HKS".
            If CaseType = "HKS" Then
                Me.Label55.Text = "1. 只印請款單 2. 連貨款明細一起印 3. 小紙條"
            Else
                Me.Label55.Text = "1. 只印請款單 2. 連貨款明細一起印 "
            End If
            Me.Text55.Visible = True
            Me.Text55.Top = Label55.Top
            Me.Text55.Left = Label55.Left + Label55.Width
            Me.Text55.Height = Label55.Height
            Me.Text55.Width = ScrRate2 * 1500
            Me.Text55.Text = "2"
            Me.Text55.MaxLength = 1
            Me.Label56.Visible = True
            Me.Label56.Top = Label55.Top + ScrRate * 350
            Me.Label56.Left = ScrRate2 * 300
            Me.Label56.Width = ScrRate2 * 4000
            Me.Label56.Text = "明細編號 1. 原廠 2. 公司 3. 客戶 4. 工廠"
            Me.Text56.Visible = True
            Me.Text56.Top = Label56.Top
            Me.Text56.Left = Label56.Left + Label56.Width
            Me.Text56.Height = Label56.Height
            Me.Text56.Width = ScrRate2 * 1500
            Me.Text56.Text = "1"
            Me.Text56.MaxLength = 1
            Me.Label57.Visible = True
            Me.Label57.Top = Label56.Top + ScrRate * 350
            Me.Label57.Left = ScrRate2 * 300
            Me.Label57.Width = ScrRate2 * 4000
            Me.Label57.Text = "出貨日期請輸 [年/月/日] [XXXX/XX/XX] 格式"
            Me.Text57.Visible = True
            Me.Text57.Top = Label57.Top
            Me.Text57.Left = Label57.Left + Label57.Width
            Me.Text57.Height = Label56.Height
            Me.Text57.Width = ScrRate2 * 1500
            Me.Text57.MaxLength = 10
            Me.Label58.Visible = True
            Me.Label58.Top = Label57.Top + ScrRate * 350
            Me.Label58.Left = ScrRate2 * 300
            Me.Label58.Width = ScrRate2 * 4000
            Me.Label58.Text = "副報單序號從那一筆開始:  "
            Me.Text58.Visible = True
            Me.Text58.Top = Label58.Top
            Me.Text58.Left = Label58.Left + Label58.Width
            Me.Text58.Height = Label58.Height
            Me.Text58.Width = ScrRate2 * 1500
            Me.Text58.MaxLength = 5
            ' MoreRec is a Double, so the box shows its string form, "1" after the reset above.
            Me.Text58.Text = MoreRec
            Me.CmdPrt.Visible = True
            ' The two buttons sit 100 units below the last row and split the form width in half,
            ' with CmdReturn1 starting where CmdPrt ends.
            Me.CmdPrt.Top = Label58.Top + Label58.Height + ScrRate * 100
            Me.CmdPrt.Left = ScrRate2 * 0
            Me.CmdPrt.Height = ScrRate * 400
            Me.CmdPrt.Width = Me.Width / 2
            Me.CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            Me.CmdReturn1.Visible = True
            Me.CmdReturn1.Top = CmdPrt.Top
            Me.CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            Me.CmdReturn1.Height = ScrRate * 400
            Me.CmdReturn1.Width = Me.Width / 2
            Me.CmdReturn1.Text = "回前一畫面"
        Else
            Me.Label51.Visible = True
            Me.Label51.Top = Label50.Top + ScrRate * 350
            Me.Label51.Left = ScrRate2 * 300
            Me.Label51.Width = ScrRate2 * 4000
            Me.Label51.Text = "(1) 數單一起收  (2) 一單一單收 "
            Me.Text51.Visible = True
            Me.Text51.Top = Label51.Top
            Me.Text51.Left = Label51.Left + Label51.Width
            Me.Text51.Height = Label51.Height
            Me.Text51.Width = ScrRate2 * 1500
            Me.Text51.Text = "1"
            Me.Text51.MaxLength = 1
            Me.Label52.Visible = True
            Me.Label52.Top = Label51.Top + ScrRate * 350
            Me.Label52.Left = ScrRate2 * 300
            Me.Label52.Width = ScrRate2 * 4000
            Me.Label52.Text = "原來存檔之發票金額是否要重算一次 [Y/N] ?"
            Me.Text52.Visible = True
            Me.Text52.Top = Label52.Top
            Me.Text52.Left = Label52.Left + Label52.Width
            Me.Text52.Height = Label52.Height
            Me.Text52.Width = ScrRate2 * 1500
            Me.Text52.Text = "N"
            Me.Text52.MaxLength = 1
            Me.Label53.Visible = True
            Me.Label53.Top = Label52.Top + ScrRate * 350
            Me.Label53.Left = ScrRate2 * 300
            Me.Label53.Width = ScrRate2 * 4000
            Me.Label53.Text = "應稅是否分開付 [Y/N] ?"
            Me.Text53.Visible = True
            Me.Text53.Top = Label53.Top
            Me.Text53.Left = Label53.Left + Label53.Width
            Me.Text53.Height = Label53.Height
            Me.Text53.Width = ScrRate2 * 1500
            Me.Text53.Text = "N"
            Me.Text53.MaxLength = 1
            Me.Label54.Visible = True
            Me.Label54.Top = Label53.Top + ScrRate * 350
            Me.Label54.Left = ScrRate2 * 300
            Me.Label54.Width = ScrRate2 * 4000
            Me.Label54.Text = "如果只是要印應稅付款時, 請將右列的 N 改成 Y !!!"
            Me.Text54.Visible = True
            Me.Text54.Top = Label54.Top
            Me.Text54.Left = Label54.Left + Label54.Width
            Me.Text54.Height = Label54.Height
            Me.Text54.Width = ScrRate2 * 1500
            Me.Text54.Text = "N"
            Me.Text54.MaxLength = 1
            Me.Label55.Visible = True
            Me.Label55.Top = Label54.Top + ScrRate * 350
            Me.Label55.Left = ScrRate2 * 300
            Me.Label55.Width = ScrRate2 * 4000
            Me.Label55.Text = "收款明細表是否要從印表機Me.CmdPrt印出來 !!!"
            Me.Text55.Visible = True
            Me.Text55.Top = Label55.Top
            Me.Text55.Left = Label55.Left + Label55.Width
            Me.Text55.Height = Label55.Height
            Me.Text55.Width = ScrRate2 * 1500
            Me.Text55.Text = "N"
            Me.Text55.MaxLength = 1
            Me.CmdPrt.Visible = True
            Me.CmdPrt.Top = Label55.Top + Label55.Height + ScrRate * 100
            Me.CmdPrt.Left = ScrRate2 * 0
            Me.CmdPrt.Height = ScrRate * 400
            Me.CmdPrt.Width = Me.Width / 2
            Me.CmdPrt.Text = "選好後, 請在這裏點一下開始做"
            Me.CmdReturn1.Visible = True
            Me.CmdReturn1.Top = CmdPrt.Top
            Me.CmdReturn1.Left = CmdPrt.Left + CmdPrt.Width
            Me.CmdReturn1.Height = ScrRate * 400
            Me.CmdReturn1.Width = Me.Width / 2
            Me.CmdReturn1.Text = "回前一畫面"

        End If
        Me.Text50.Focus()
    End Sub

    ''' <summary>
    ''' The click handlers record the clicked box's position in T1, so that arrow and Enter keys
    ''' continue from there.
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
    ''' Moves between the Text5x boxes. The next control name is built from T1, so T1 must already
    ''' match the focused box.
    ''' </summary>
    Private Sub Text50_KeyDown(sender As Object, e As KeyEventArgs) Handles _
            Text58.KeyDown, _
            Text57.KeyDown, _
            Text56.KeyDown, _
            Text55.KeyDown, _
            Text53.KeyDown, _
            Text52.KeyDown, _
            Text50.KeyDown, _
            Text51.KeyDown, _
            Text54.KeyDown
        T1 = T1
        If PRTFORM = "CAC" Then
            If e.KeyCode = Keys.Enter Then
                ' Enter moves forward and wraps from the last box back to Text50. For example,
                ' with T1 = 2 it focuses "Text53" and sets T1 to 3, and with T1 = 8 it returns to
                ' Text50 with T1 = 0.
                If T1 < 8 Then
                    Me.Controls("Text5" & CStr(T1 + 1)).Focus()

                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            ' Up stops at the first box instead of wrapping.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text5" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ' Down stops at Text58. From T1 = 7 it moves to Text58 and sets T1 to 8, and at 8
                ' it stays there.
                If T1 < 7 Then
                    Me.Controls("Text5" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text58.Focus()
                    T1 = 8
                End If
            End If
        End If
        ' In "PAY" mode only positions 0 to 5 are used, matching the six boxes shown by
        ' KindChoose. Enter wraps after Text55, and Down stops at Text55.
        If PRTFORM = "PAY" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 5 Then
                    Me.Controls("Text5" & CStr(T1 + 1)).Focus()

                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text5" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 5 Then
                    Me.Controls("Text5" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text55.Focus()
                    T1 = 5
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enlarges the form to its working size, hides the option controls, then stores the answers
    ''' according to PRTFORM before calling PkInPiRcChk, which in both modes runs after the values
    ''' are stored.
    ''' </summary>
    Private Sub CmdPrt_Click(sender As Object, e As EventArgs) Handles CmdPrt.Click
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ControlHide()
        If PRTFORM = "CAC" Then
            ' UNIP takes Text51 without trimming, unlike the other answers, which are trimmed.
            UNIP = Text51.Text
            PREO = Trim(Text52.Text)
            IOON = Trim(Text53.Text)
            PORN = Trim(Text54.Text)
            DORS = Trim(Text55.Text)
            CHNB = Trim(Text56.Text)
            ' A non-numeric start number falls back to 1 rather than keeping an earlier value.
            If IsNumeric(Text58.Text) = True Then
                MoreRec = CDbl(Text58.Text)
            Else
                MoreRec = 1
            End If
            ' Reopens and requeries Rs6 so that the seek on the PKNO index sees current data; if
            ' no record matches PKNO, nothing is written.
            OpenRs6()
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(PKNO, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs6.EOF Then
                ' The ship date and the two discount values are saved only when Text57 parses as a
                ' date. An empty or malformed date skips the whole update, including the discount.
                If IsDate(Text57.Text) = True Then
                    Rs6("SENDDATE").Value = Text57.Text
                    Rs6("DSCNT").Value = ZZD
                    Rs6("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Rs6.Close()
            ' The Rs6 recordset is always closed, but Conn6 is closed only when GoVer is neither
            ' "LOCAL" nor "AZURE". RsOp6 is then set to "N".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = "N"
        Else
            ' In this mode UNIP is fixed at 100 and IOON at "Y", whatever the boxes contain. OSORM
            ' keeps a copy of the collection mode read from Text51.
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
    ''' Same position tracking as the Text5x group, for the nineteen Text4x boxes numbered 0 to 18.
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
    ''' Moves between the Text4x boxes, and on PageDown saves them. Names are built by
    ''' concatenation, so position 9 gives "Text49" and position 10 gives "Text410".
    ''' </summary>
    Private Sub Text40_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles _
        Text418.KeyDown, _
        Text417.KeyDown, _
        Text416.KeyDown, _
        Text415.KeyDown, _
        Text414.KeyDown, _
        Text413.KeyDown, _
        Text412.KeyDown, _
        Text411.KeyDown, _
        Text410.KeyDown, _
        Text49.KeyDown, _
        Text48.KeyDown, _
        Text47.KeyDown, _
        Text46.KeyDown, _
        Text45.KeyDown, _
        Text44.KeyDown, _
        Text43.KeyDown, _
        Text42.KeyDown, _
        Text41.KeyDown, _
        Text40.KeyDown
        T1 = T1
        ' Enter wraps from Text418 back to Text40 and resets T1 to 0.
        If e.KeyCode = Keys.Enter Then
            If T1 < 18 Then
                Me.Controls("Text4" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text40.Focus()
                T1 = 0
            End If
        End If
        ' Up at the first box keeps focus on Text40. Down at the last box keeps focus on Text418,
        ' and T1 stays at 18.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Me.Controls("Text4" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text40.Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 18 Then
                Me.Controls("Text4" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text418.Focus()
            End If
        End If
        ' Keys.Next is the PageDown key. It copies every box into fields and writes them to the
        ' matching Rs2 record.
        If e.KeyCode = Keys.Next Then

            ' These assignments convert text to Date and Double implicitly. Text that can't
            ' convert raises a conversion error before Rs2 is touched, so nothing is saved.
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
            ' Requeries Rs2 and seeks the first record whose PINUMBER index equals PINO. If none
            ' is found, the values stay only in the fields.
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then

                Rs2("ODRDTE").Value = ODDTE
                Rs2("DELDTE").Value = DLDTE
                Rs2("DSCNT").Value = ZZD
                Rs2("DSCNTAMT").Value = SSA
                Rs2("SHMK1").Value = SPMK1
                Rs2("SHMK2").Value = SPMK2
                Rs2("SHMK3").Value = SPMK3
                Rs2("SHMK4").Value = SPMK4
                Rs2("SHMK5").Value = SPMK5
                Rs2("SHMK6").Value = SPMK6
                Rs2("SHMK7").Value = SPMK7
                Rs2("SHMK8").Value = SPMK8
                Rs2("SHMK9").Value = SPMK9
                Rs2("SHMK10").Value = SPMK10
                Rs2("NOTA").Value = MNOTA
                Rs2("NOTB").Value = MNOTB
                Rs2("NOTC").Value = MNOTC
                Rs2("NOTD").Value = MNOTD
                Rs2("NOTE").Value = MNOTE

                Rs2.Update()
            End If
            ' Set whether or not a record was found and updated.
            ScreenTurns = "2"
        End If
    End Sub

End Class
