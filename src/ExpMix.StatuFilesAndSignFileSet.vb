' Opens the QTSTATU and ODSTATU Access tables as ADO recordsets and records the last ITMREC value
' of each, and lays out this form's tax-rate and signature/logo setting screens. Both Call…File
' methods choose a connection by GoVer, open the table, then move to its final row to read ITMREC
' into TRecQtst or TRecOdst, using 0 for an empty table. The button handlers set the shared Para
' or PIQT value and then either call CallRs1File or rearrange controls after ControlHide.
' SignFileSet rescales three template images and lines up twelve Cmd3 buttons beside eleven LblExp
' labels, row by row.
Imports office = Microsoft.Office.Core
Imports ADODB
Imports JRO
Imports ADOX
Imports System.Math
Imports System.Data.oledb


Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PicLogo, PicSign and PicOrder receive the scaled copies in SignFileSetold, while the A boxes
    ''' supply the source images in both versions and also receive the result in SignFileSet.
    ''' </summary>
    Friend WithEvents PicSign As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicOrder As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoA As System.Windows.Forms.PictureBox
    Friend WithEvents PicSignA As System.Windows.Forms.PictureBox
    Friend WithEvents PicOrderA As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' The source bitmaps, bm2_dest and two Graphics objects are kept at form level, while bm_dest
    ''' and bm3_dest stay local to each method.
    ''' </summary>
    Dim bm_source As Bitmap
    Dim bm2_source As Bitmap
    Dim bm3_source As Bitmap
    Dim bm2_dest As Bitmap
    Dim gr2_dest As Graphics
    Dim gr3_dest As Graphics
    Public Sub CallQtstatuFile()
        ' LOCAL and NOTE go through TempMdb, TempsqlStr and the shared TempConn. Every other GoVer
        ' value opens a separate password-protected Jet connection held in ConnQtst.
        If GoVer = "LOCAL" Or GoVer = "NOTE" Then
            TempMdb = OperDir & "QTSTATU.MDB"
            TempsqlStr = "QTSTATU"
            Text = "系統開擋案 6"
            '  檢查檔案是否存在
            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                AdoQtstatu()
            End If
            CheckDbConnecting()
            RsQtst = New ADODB.Recordset
            With RsQtst
                .CursorLocation = CursorLocationEnum.adUseClient
                ' The final argument 512 is ADO's adCmdTableDirect, so TempsqlStr is taken as a
                ' table name and not as SQL text.
                .Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOpQtst = "Y"
            End With
        Else
            '  報價狀況檔
            ConnQtst = New ADODB.Connection
            RsQtst = New ADODB.Recordset
            ' The trailing ";" is appended here so that the Jet password clause concatenated in
            ' the next line starts as a separate key in the connection string.
            MdbQtst = OperDir & "QTSTATU.MDB" & ";"
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & PSWD & ";")
            With RsQtst
                .CursorLocation = CursorLocationEnum.adUseClient
                SqlQtst = "QTSTATU"
                .Open(SqlQtst, ConnQtst, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOpQtst = "Y"
            End With
        End If
        '  取最後一筆
        With RsQtst
            ' Requery reloads the rows before the Index is set and MoveLast is called, so the last
            ' row read reflects the current table contents.
            .Requery()
            .Index = "ITMREC"
            ' Without an error, execution simply falls through to the label. If MoveLast fails,
            ' control jumps to the label with Err set.
            On Error GoTo ChkErrQtst
            .MoveLast()
ChkErrQtst:
            ' Error 3021 is raised when there is no current record, as with an empty table, so the
            ' last item number becomes 0.
            If Err.Number = 3021 Then
                TRecQtst = 0
            Else
                TRecQtst = .Fields("ITMREC").Value
            End If
        End With
    End Sub
    Public Sub CallOdstatuFile()
        ' Mirrors CallQtstatuFile step for step, using the ODSTATU file, AdoOdstatu, RsOdst,
        ' ConnOdst and TRecOdst.
        If GoVer = "LOCAL" Or GoVer = "NOTE" Then
            TempMdb = OperDir & "ODSTATU.MDB"
            TempsqlStr = "ODSTATU"
            Text = "系統開擋案 7"
            '  檢查檔案是否存在
            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                AdoOdstatu()
            End If
            CheckDbConnecting()
            RsOdst = New ADODB.Recordset
            With RsOdst
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOpOdst = "Y"
            End With
        Else
            '  訂單狀況檔
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            MdbOdst = OperDir & "ODSTATU.MDB" & ";"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            With RsOdst
                .CursorLocation = CursorLocationEnum.adUseClient
                SqlOdst = "ODSTATU"
                .Open(SqlOdst, ConnOdst, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOpOdst = "Y"
            End With
        End If
        '  取最後一筆
        With RsOdst
            ' As in CallQtstatuFile, TRecOdst ends as the ITMREC value of the last row, or 0 when
            ' MoveLast hits error 3021.
            .Requery()
            .Index = "ITMREC"
            On Error GoTo ChkErrOdst
            .MoveLast()
ChkErrOdst:
            If Err.Number = 3021 Then
                TRecOdst = 0
            Else
                TRecOdst = .Fields("ITMREC").Value
            End If
        End With
    End Sub
    Private Sub Cmd40_Click(sender As System.Object, e As System.EventArgs) Handles Cmd40.Click
        ' Cmd40, Cmd42 and Cmd44 differ only in the Para value they assign before calling
        ' CallRs1File.
        Para = "EXCHANGE"
        Me.Text = "多幣別及匯率設定"
        CallRs1File()
    End Sub

    Private Sub Cmd41_Click(sender As System.Object, e As System.EventArgs) Handles Cmd41.Click
        ControlHide()
        PIQT = "SETTAX"
        ' The test always passes because PIQT was assigned on the line above.
        If PIQT = "SETTAX" Then
            Label10.Visible = True
            ' ScrRate scales the vertical measures and ScrRate2 the horizontal ones, so the layout
            ' follows the screen-rate values set elsewhere.
            Label10.Top = ScrRate * 1000
            Label10.Left = ScrRate2 * 500
            Label10.Height = ScrRate * 300
            Label10.Width = ScrRate2 * 5000
            Label10.TextAlign = ContentAlignment.MiddleRight
            Label10.Text = "系統目前所存的稅率如右, 可於此修改 !!"

            Text20.Visible = True
            Text20.Top = Label10.Top
            ' The text box sits 50 units to the right of the label. With ScrRate2 = 0.1, the label
            ' left is 50, its width 500, and Text20.Left = 50 + 500 + 5 = 555.
            Text20.Left = Label10.Left + Label10.Width + ScrRate2 * 50
            Text20.Height = ScrRate * 300
            Text20.Width = ScrRate2 * 500
            ' Text20 starts with the current Mtax value, so saving unchanged text writes back the
            ' same rate.
            Text20.Text = Mtax

            CmdSave.Visible = True
            CmdSave.Top = ScrRate * 3000
            CmdSave.Left = ScrRate2 * 500
            CmdSave.Height = ScrRate * 500
            CmdSave.Width = ScrRate * 8500
            CmdSave.Text = "修改好以後[沒改也一樣] 請點此處存檔 !!!!"
        End If
    End Sub

    Private Sub Cmd42_Click(sender As System.Object, e As System.EventArgs) Handles Cmd42.Click
        Para = "SETUNIT"
        If Para = "SETUNIT" Then
            CallRs1File()
        End If
    End Sub

    Private Sub Cmd43_Click(sender As System.Object, e As System.EventArgs) Handles Cmd43.Click
        SignFileSet()
    End Sub

    Private Sub Cmd44_Click(sender As System.Object, e As System.EventArgs) Handles Cmd44.Click
        Para = "FLDSNAME"
        If Para = "FLDSNAME" Then
            CallRs1File()
        End If
    End Sub


    Private Sub Cmd410_Click(sender As System.Object, e As System.EventArgs) Handles Cmd410.Click
        ' The form closes before EXPALL is shown, so nothing on this form is available after this
        ' handler.
        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Builds the same layout as SignFileSet, but draws into PicLogo, PicSign and PicOrder, uses
    ''' the PicRateWold and PicRateHold ratios, keeps its Graphics objects undisposed and leaves
    ''' Cmd3(11) blank.
    ''' </summary>
    Sub SignFileSetold()
        Para = "SIGNFILE"
        Text = "QT,PI,ORDER,INVOICE,PACKING LIST SIGNFILE SETTING"
        ControlHide()
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        bm_source = New Bitmap(PicLogoA.Image)
        PicRateWold = 1
        PicRateHold = 1
        ' The +1 keeps each dimension at least one pixel, so the Bitmap constructor never receives
        ' a zero size even when the scaled product rounds to 0.
        Dim bm_dest As New Bitmap( _
                CType(bm_source.Width * PicRateWold, Integer) + 1, _
                CType(bm_source.Height * PicRateHold, Integer) + 1)
        Dim gr_dest As Graphics = Graphics.FromImage(bm_dest)

        gr_dest.DrawImage(bm_source, _
            0, 0, _
            bm_dest.Width, _
            bm_dest.Height)

        PicLogo.Visible = True
        PicLogo.Top = 0
        PicLogo.Left = 0
        PicLogo.Width = bm_dest.Width
        PicLogo.Height = bm_dest.Height
        PicLogo.BorderStyle = BorderStyle.FixedSingle
        PicLogo.Image = bm_dest

        bm2_source = New Bitmap(PicSignA.Image)
        PicRateWold = 0.41
        PicRateHold = 0.345
        bm2_dest = New Bitmap( _
                CType(bm2_source.Width * PicRateWold, Integer) + 1, _
                CType(bm2_source.Height * PicRateHold, Integer) + 1)
        gr2_dest = Graphics.FromImage(bm2_dest)
        gr2_dest.DrawImage(bm2_source, _
            0, 0, _
            bm2_dest.Width, _
            bm2_dest.Height)

        PicSign.Visible = True
        PicSign.Top = 0
        PicSign.Left = Me.Left + ScrRate2 * 4800
        PicSign.Width = bm2_dest.Width
        PicSign.Height = bm2_dest.Height
        PicSign.BorderStyle = BorderStyle.FixedSingle
        PicSign.Image = bm2_dest

        bm3_source = New Bitmap(PicOrderA.Image)
        PicRateWold = 0.4
        PicRateHold = 0.35
        Dim bm3_dest As New Bitmap( _
                CType(bm3_source.Width * PicRateWold, Integer) + 1, _
                CType(bm3_source.Height * PicRateHold, Integer) + 1)
        gr3_dest = Graphics.FromImage(bm3_dest)
        gr3_dest.DrawImage(bm3_source, _
            0, 0, _
            bm3_dest.Width, _
            bm3_dest.Height)

        PicOrder.Visible = True
        PicOrder.Top = ScrRate * 1500
        PicOrder.Left = 0
        PicOrder.Width = bm3_dest.Width
        PicOrder.Height = bm3_dest.Height
        PicOrder.BorderStyle = BorderStyle.FixedSingle
        PicOrder.Image = bm3_dest

        ' Rows are 300 units apart starting at 3200, so Q = 11 lands at 6500 × ScrRate, inside the
        ' 7200 × ScrRate form height set above.
        For Q = 0 To 11
            Cmd3(Q).Visible = True
            Cmd3(Q).Top = ScrRate * 3200 + ScrRate * Q * 300
            Cmd3(Q).Left = 0
            Cmd3(Q).Width = ScrRate2 * 3000
            Cmd3(Q).Height = ScrRate * 300
        Next
        Cmd3(10).ForeColor = System.Drawing.Color.Red
        Cmd3(11).ForeColor = System.Drawing.Color.Blue
        Cmd3(0).Text = "設定公司 LOGO [EXCEL]"
        Cmd3(1).Text = "報價, P / I 簽名檔 [EXCEL]"
        Cmd3(2).Text = "中文訂單簽名檔 [EXCEL]"
        Cmd3(3).Text = "英文訂單簽名檔 [EXCEL]"
        Cmd3(4).Text = "INVOICE/PACKING簽名檔[EXCEL]"
        Cmd3(5).Text = "設定公司 LOGO [印表, PDF]"
        Cmd3(6).Text = "報價, P / I 簽名檔 [印表, PDF]"
        Cmd3(7).Text = "中文訂單簽名檔 [印表, PDF]"
        Cmd3(8).Text = "英文訂單簽名檔 [印表, PDF]"
        Cmd3(9).Text = "INVOICE/PACKING簽名檔[印表, PDF]"
        Cmd3(10).Text = "結束設定, 回到主畫面"
        Cmd3(11).Text = ""

        For Q = 0 To 10
            Controls("LblExp" & CType(Q, String)).Visible = True
            Controls("LblExp" & CType(Q, String)).Top = ScrRate * 3200 + ScrRate * Q * 300
            Controls("LblExp" & CType(Q, String)).Left = ScrRate2 * 3100
            Controls("LblExp" & CType(Q, String)).Width = ScrRate2 * 5000
            Controls("LblExp" & CType(Q, String)).Height = ScrRate * 300
        Next
        LblExp0.Text = "1. 上面這三張圖片是[LOGO][英文簽名][訂單簽名]的一個範本. 以及在抱報表中所在的位置."
        LblExp1.Text = "   當然, 每家公司的 LOGO, 簽名檔都不盡相同. 本系統就提供了這個由你自己去調整的程式."
        LblExp2.Text = "2. "
    End Sub

    ''' <summary>
    ''' The three previews are produced the same way: copy the A box image, draw it onto a bitmap
    ''' sized by PicRateW and PicRateH, dispose the Graphics, then put the result back into the same
    ''' box.
    ''' </summary>
    Sub SignFileSet()
        Para = "SIGNFILE"
        Text = "QT,PI,ORDER,INVOICE,PACKING LIST SIGNFILE SETTING"
        ControlHide()
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        bm_source = New Bitmap(PicLogoA.Image)
        ' The logo is copied at scale 1, so its preview is the original size plus one pixel in
        ' each direction.
        PicRateW = 1
        PicRateH = 1
        Dim bm_dest As New Bitmap( _
                CType(bm_source.Width * PicRateW, Integer) + 1, _
                CType(bm_source.Height * PicRateH, Integer) + 1)
        Dim gr_dest As Graphics = Graphics.FromImage(bm_dest)

        gr_dest.DrawImage(bm_source, _
            0, 0, _
            bm_dest.Width, _
            bm_dest.Height)
        gr_dest.Dispose()

        PicLogoA.Visible = True
        PicLogoA.Top = 0
        PicLogoA.Left = 0
        PicLogoA.Width = bm_dest.Width
        PicLogoA.Height = bm_dest.Height
        PicLogoA.BorderStyle = BorderStyle.FixedSingle
        ' The scaled bitmap replaces the box's own image, and the next call of SignFileSet reads
        ' it back as its source.
        PicLogoA.Image = bm_dest

        bm2_source = New Bitmap(PicSignA.Image)
        PicRateW = 0.41
        PicRateH = 0.345
        ' CType to Integer rounds to the nearest integer. For a 300 × 200 signature, 300 × 0.41 =
        ' 123 becomes 124, and 200 × 0.345 = 69 becomes 70.
        bm2_dest = New Bitmap( _
                CType(bm2_source.Width * PicRateW, Integer) + 1, _
                CType(bm2_source.Height * PicRateH, Integer) + 1)
        gr2_dest = Graphics.FromImage(bm2_dest)
        gr2_dest.DrawImage(bm2_source, _
            0, 0, _
            bm2_dest.Width, _
            bm2_dest.Height)
        gr2_dest.Dispose()

        PicSignA.Visible = True
        PicSignA.Top = 0
        ' Me.Left was set to 0 above, so the signature preview starts at 4800 × ScrRate2.
        PicSignA.Left = Me.Left + ScrRate2 * 4800
        PicSignA.Width = bm2_dest.Width
        PicSignA.Height = bm2_dest.Height
        PicSignA.BorderStyle = BorderStyle.FixedSingle
        ' Because this image becomes the source on the next call, each repeat shrinks it again. A
        ' 124-pixel-wide result becomes 124 × 0.41 ≈ 50.8, which rounds to 51 and then becomes 52
        ' with the extra pixel.
        PicSignA.Image = bm2_dest

        bm3_source = New Bitmap(PicOrderA.Image)
        PicRateW = 0.4
        PicRateH = 0.35
        Dim bm3_dest As New Bitmap( _
                CType(bm3_source.Width * PicRateW, Integer) + 1, _
                CType(bm3_source.Height * PicRateH, Integer) + 1)
        gr3_dest = Graphics.FromImage(bm3_dest)
        gr3_dest.DrawImage(bm3_source, _
            0, 0, _
            bm3_dest.Width, _
            bm3_dest.Height)
        gr3_dest.Dispose()

        PicOrderA.Visible = True
        ' The order signature is placed below the logo, starting 1500 × ScrRate from the top.
        PicOrderA.Top = ScrRate * 1500
        PicOrderA.Left = 0
        PicOrderA.Width = bm3_dest.Width
        PicOrderA.Height = bm3_dest.Height
        PicOrderA.BorderStyle = BorderStyle.FixedSingle
        PicOrderA.Image = bm3_dest

        ' Twelve buttons are stacked at 300-unit steps. Entries 0–4 are labelled for EXCEL output,
        ' 5–9 for print/PDF, 10 returns to the main screen and 11 prints a blank signature sheet.
        For Q = 0 To 11
            Cmd3(Q).Visible = True
            Cmd3(Q).Top = ScrRate * 3200 + ScrRate * Q * 300
            Cmd3(Q).Left = 0
            Cmd3(Q).Width = ScrRate2 * 3000
            Cmd3(Q).Height = ScrRate * 300
        Next
        Cmd3(10).ForeColor = System.Drawing.Color.Red
        Cmd3(11).ForeColor = System.Drawing.Color.Blue
        Cmd3(0).Text = "設定公司 LOGO [EXCEL]"
        Cmd3(1).Text = "報價, P / I 簽名檔 [EXCEL]"
        Cmd3(2).Text = "中文訂單簽名檔 [EXCEL]"
        Cmd3(3).Text = "英文訂單簽名檔 [EXCEL]"
        Cmd3(4).Text = "INVOICE/PACKING簽名檔[EXCEL]"
        Cmd3(5).Text = "設定公司 LOGO [印表, PDF]"
        Cmd3(6).Text = "報價, P / I 簽名檔 [印表, PDF]"
        Cmd3(7).Text = "中文訂單簽名檔 [印表, PDF]"
        Cmd3(8).Text = "英文訂單簽名檔 [印表, PDF]"
        Cmd3(9).Text = "INVOICE/PACKING簽名檔[印表, PDF]"
        Cmd3(10).Text = "結束設定, 回到主畫面"
        Cmd3(11).Text = "印空白的簽名來簽字"

        ' The labels are found by name in the form's Controls collection, so LblExp0 through
        ' LblExp10 must be direct children of the form. Each one shares a row with a button and
        ' starts 100 units past the button's 3000-unit width.
        For Q = 0 To 10
            Controls("LblExp" & CType(Q, String)).Visible = True
            Controls("LblExp" & CType(Q, String)).Top = ScrRate * 3200 + ScrRate * Q * 300
            Controls("LblExp" & CType(Q, String)).Left = ScrRate2 * 3100
            Controls("LblExp" & CType(Q, String)).Width = ScrRate2 * 5000
            Controls("LblExp" & CType(Q, String)).Height = ScrRate * 300
        Next
        ' Only LblExp0–LblExp7 receive text here. LblExp8–LblExp10 are made visible but keep
        ' whatever text they already had.
        LblExp0.Text = "1. 上面這三張圖片是[LOGO][英文簽名][訂單簽名]的一個範本. 以及在報表中所在的位置."
        LblExp1.Text = "   當然, 每家公司的 LOGO, 簽名檔都不盡相同. 本系統就提供了這個由你自己去調整的程式."
        LblExp2.Text = "2. 如果你有公司 LOGO 的圖片檔, 請將它複製到 C:\TOPEXP 的資料夾, 並將其改名為 "
        LblExp3.Text = "   COMPANYLOGO.BMP 或 .PNG 或 .JPG , 系統只接受這三種副檔名."
        LblExp4.Text = "3. 訂單及英文簽名的圖片檔, 你可以先從系統中印出來, 簽名後掃描成圖片檔, 至於要用"
        LblExp5.Text = "   什麼檔名, 系統於各個設定中提醒你 !!"
        LblExp6.Text = "4. 當你都設定好了, 系統就會在印表及轉 EXCEL 時加上這些簽名. "
        LblExp7.Text = "5. 這些設定事告訴你設定的圖片大約的位置, 數據還是要調整到以實際報表為準 !!"

    End Sub

End Class
