' Sets up the form when it loads, giving it one of several single-purpose layouts chosen by shared
' mode strings. It first resets shared state and sizes the form, then tests PIQT against each
' known mode in separate If blocks. Each matching block shows and places only the controls that
' mode uses, or hands off to a helper routine. A separate check on TfrOrNo can add a column of
' menu buttons on top of whatever the PIQT blocks set up. Every position is a base unit value
' multiplied by ScrRate for vertical values and ScrRate2 for horizontal ones, so the layout scales
' with those factors.
Imports System.Math

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Private Sub ExpMix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' CreateGraphics returns a Graphics tied to Pic1 as it is now; anything drawn through g is
        ' not kept when Pic1 repaints, so drawing has to be redone after a repaint.
        g = Pic1.CreateGraphics
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and is set back to "N"
        ' straight after. Code that reads it can therefore tell this load-time pass apart from
        ' later calls.
        ProSinMdl01.FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        ProSinMdl01.FormBgn = "N"
        ' Switches the input method to alphanumeric, so number entry in the text boxes below
        ' starts out in that mode.
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        EXPALL.Visible = False
        ' All sizes are base values times a scale factor. Fonts use FontRate, Top and Height use
        ' ScrRate, and Left and Width use ScrRate2. The form is 7200 by 9600 base units, and the
        ' widest layouts below are built to fill the 9600 width.
        Me.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' These shared values are cleared on every load so nothing from an earlier use of the form
        ' carries over. OneTwo and NowScr restart at "ONE" and 1.
        RsOp1 = "" : RsOp2 = "" : RsOp3 = "" : RsOp4 = "" : RsOp5 = "" : RsOp6 = "" : RsOp7 = "" : RsOp8 = "" : RsOp9 = "" : RsOp10 = ""
        OneTwo = "ONE"
        NowScr = 1
        ' CmdDo's left edge is taken from LblExp10.Left, which this block does not set, so the
        ' button lines up with wherever the label already sits. CmdEnd starts at 4800, next to
        ' CmdDo's 4700 width.
        If PIQT = "ACCTOMDB" Then
            CmdDo.Visible = True
            CmdDo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdDo.Visible = True
            CmdDo.Top = ScrRate * 3000
            CmdDo.Left = LblExp10.Left
            CmdDo.Height = ScrRate * 400
            CmdDo.Width = ScrRate2 * 4700
            CmdDo.Text = "請點此轉換"

            CmdEnd.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4700
            CmdEnd.Text = "點此處離開"
        End If

        ' This tests TfrOrNo rather than PIQT, so it is not one of the PIQT modes and can add its
        ' buttons alongside any of them.
        If TfrOrNo = "SETMIX" Then
            ' Buttons are looked up by name, Cmd40 through Cmd410, in the form's own Controls
            ' collection. A missing name returns Nothing, and the property set then throws. Each
            ' button is 400 high and each step is 400, so they stack with no gap: J=0 starts at
            ' 500 and J=10 at 4500 (times ScrRate).
            For J As Integer = 0 To 10
                Controls.Item("Cmd4" & J).Visible = True
                Controls.Item("Cmd4" & J).Top = ScrRate * 500 + J * ScrRate * 400
                Controls.Item("Cmd4" & J).Left = ScrRate2 * 300
                Controls.Item("Cmd4" & J).Height = ScrRate * 400
                Controls.Item("Cmd4" & J).Width = ScrRate2 * 4500
            Next J
            Cmd40.Text = "幣別及與兌換率設定"
            Cmd41.Text = "營業稅率設定"
            Cmd42.Text = "產品的單位及報關單位設定"
            Cmd43.Text = "各種簽名圖片檔設定"
            Cmd44.Text = "編號欄位詞句修改"
            ' Cmd45 to Cmd49 are still made visible by the loop above but get empty captions.
            Cmd45.Text = ""
            Cmd46.Text = ""
            Cmd47.Text = ""
            Cmd48.Text = ""
            Cmd49.Text = ""
            Cmd410.Text = "返回主畫面"
        End If

        If PIQT = "SETSIGN" Then
            SignFileSet()
        End If

        If PIQT = "SETTAX" Then
            Label10.Visible = True
            Label10.Top = ScrRate * 1000
            Label10.Left = ScrRate2 * 500
            Label10.Height = ScrRate * 300
            Label10.Width = ScrRate2 * 5000
            ' The label is right-aligned so its text ends next to Text20. Text20 is placed 50
            ' units past the label's right edge: 500+5000+50 = 5550 (times ScrRate2).
            Label10.TextAlign = ContentAlignment.MiddleRight
            Label10.Text = "系統目前所存的稅率如右, 可於此修改 !!"

            Text20.Visible = True
            Text20.Top = Label10.Top
            Text20.Left = Label10.Left + Label10.Width + (ScrRate2 * 50)
            Text20.Height = ScrRate * 300
            Text20.Width = ScrRate2 * 500
            ' Shows the current Mtax value as text so it can be edited and then saved with
            ' CmdSave.
            Text20.Text = CStr(Mtax)

            CmdSave.Visible = True
            CmdSave.Top = ScrRate * 3000
            CmdSave.Left = ScrRate2 * 500
            CmdSave.Height = ScrRate * 500
            CmdSave.Width = ScrRate2 * 8500
            CmdSave.Text = "修改好以後[沒改也一樣] 請點此處存檔 !!!!"
        End If

        If PIQT = "WORKSHEET" Then
            WorkSheetToWorkSheet()
        End If

        If PIQT = "SETFIELDQTY" Then
            ReCaculateDatabaseFieldsQty()
        End If


        If PIQT = "SETUSER" Then
            ' Five buttons share the top row, each 9600/5 = 1920 units wide at Left = M*1920. M=4
            ' starts at 7680 and ends at 9600, the form's full width.
            For M As Integer = 0 To 4
                Controls.Item("Cmd0" & M).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Controls.Item("Cmd0" & M).Visible = True
                Controls.Item("Cmd0" & M).Top = ScrRate * 0
                Controls.Item("Cmd0" & M).Left = ScrRate2 * M * 9600 / 5
                Controls.Item("Cmd0" & M).Height = ScrRate * 400
                Controls.Item("Cmd0" & M).Width = ScrRate2 * 9600 / 5
            Next M
            Cmd00.Text = "新增使用者"
            Cmd01.Text = "修改名稱密碼"
            Cmd02.Text = "設定使用權限"
            Cmd03.Text = "刪除使用者"
            Cmd04.Text = "結    束"
            ' Para and TxtR1Show are set before CallUserListFile and Dgd3Refresh run, so both
            ' routines see the "SETUSER" and "USER" values.
            Para = "SETUSER"
            CallUserListFile()
            TxtR1Show = "USER"
            Dgd3Refresh()
        End If

        ' Copy and convert modes share one pattern: a label and text box on the row at 500, a
        ' second pair at 1000, and CmdPiOdr beside CmdEnd at 3000. Each box starts 50 units right
        ' of its label's 6500-wide right edge, at 6550. Here TextQtNo on the first row holds the
        ' source number and TextPiNo on the second row holds the target.
        If PIQT = "PIPKGCOPY" Then
            LblExp10.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp10.Visible = True
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 6500
            LblExp10.Text = "您要將那張 P/I+Packing 複製, 請輸入 P/I 編號:"

            TextQtNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextQtNo.Visible = True
            TextQtNo.Top = ScrRate * 500
            TextQtNo.Left = LblExp10.Left + LblExp10.Width + (ScrRate2 * 50)
            TextQtNo.Height = ScrRate * 300
            TextQtNo.Width = ScrRate2 * 2000
            TextQtNo.Text = ""

            LblExp11.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp11.Visible = True
            LblExp11.Top = ScrRate * 1000
            LblExp11.Left = ScrRate2 * 0
            LblExp11.Height = ScrRate * 300
            LblExp11.Width = ScrRate2 * 6500
            LblExp11.Text = "要複製到那張 P/I+Packing 請輸入一個編號:"

            TextPiNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextPiNo.Visible = True
            TextPiNo.Top = ScrRate * 1000
            TextPiNo.Left = LblExp11.Left + LblExp11.Width + (ScrRate2 * 50)
            TextPiNo.Height = ScrRate * 300
            TextPiNo.Width = ScrRate2 * 2000
            TextPiNo.Text = ""
            ' The target number is limited to 14 characters. TextQtNo gets no limit in this block.
            TextPiNo.MaxLength = 14

            CmdPiOdr.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdPiOdr.Visible = True
            CmdPiOdr.Top = ScrRate * 3000
            CmdPiOdr.Left = LblExp10.Left
            CmdPiOdr.Height = ScrRate * 400
            CmdPiOdr.Width = ScrRate2 * 4700
            CmdPiOdr.Text = "輸入好編號後請點此複製"

            CmdEnd.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4700
            CmdEnd.Text = "點此處離開"
        End If


        ' One block serves both copy modes. The layout is the same, and only the two label
        ' captions are chosen per mode by the single-line Ifs.
        If PIQT = "QTCOPY" Or PIQT = "PICOPY" Then
            LblExp10.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp10.Visible = True
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 6500
            If PIQT = "QTCOPY" Then LblExp10.Text = "您要將那張報價單複製, 請輸入報價單編號:"
            If PIQT = "PICOPY" Then LblExp10.Text = "您要將那張 P/I 複製, 請輸入 P/I 編號:"

            TextQtNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextQtNo.Visible = True
            TextQtNo.Top = ScrRate * 500
            TextQtNo.Left = LblExp10.Left + LblExp10.Width + (ScrRate2 * 50)
            TextQtNo.Height = ScrRate * 300
            TextQtNo.Width = ScrRate2 * 2000
            TextQtNo.Text = ""

            LblExp11.Font = New System.Drawing.Font("細明體", 11 * FontRate)
            LblExp11.Visible = True
            LblExp11.Top = ScrRate * 1000
            LblExp11.Left = ScrRate2 * 0
            LblExp11.Height = ScrRate * 300
            LblExp11.Width = ScrRate2 * 6500
            If PIQT = "QTCOPY" Then LblExp11.Text = "要複製到那張報價單請輸入一個編號:"
            If PIQT = "PICOPY" Then LblExp11.Text = "要複製到那張 P/I 請輸入一個編號:"

            TextPiNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextPiNo.Visible = True
            TextPiNo.Top = ScrRate * 1000
            TextPiNo.Left = LblExp11.Left + LblExp11.Width + (ScrRate2 * 50)
            TextPiNo.Height = ScrRate * 300
            TextPiNo.Width = ScrRate2 * 2000
            TextPiNo.Text = ""
            TextPiNo.MaxLength = 14

            CmdPiOdr.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdPiOdr.Visible = True
            CmdPiOdr.Top = ScrRate * 3000
            CmdPiOdr.Left = LblExp10.Left
            CmdPiOdr.Height = ScrRate * 400
            CmdPiOdr.Width = ScrRate2 * 4700
            CmdPiOdr.Text = "輸入好編號後請點此複製"

            CmdEnd.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4700
            CmdEnd.Text = "點此處離開"
        End If


        ' Same layout as the copy modes, with TextQtNo taking the source number on the first row
        ' and TextPiNo the new number on the second.
        If PIQT = "QTTOPI" Then
            LblExp10.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp10.Visible = True
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 6500
            LblExp10.Text = "您要將那張價單轉成官式發票[P/I], 請輸入報價單編號:"

            TextQtNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextQtNo.Visible = True
            TextQtNo.Top = ScrRate * 500
            TextQtNo.Left = LblExp10.Left + LblExp10.Width + (ScrRate2 * 50)
            TextQtNo.Height = ScrRate * 300
            TextQtNo.Width = ScrRate2 * 2000
            TextQtNo.Text = ""

            LblExp11.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp11.Visible = True
            LblExp11.Top = ScrRate * 1000
            LblExp11.Left = ScrRate2 * 0
            LblExp11.Height = ScrRate * 300
            LblExp11.Width = ScrRate2 * 6500
            LblExp11.Text = "請輸入官式發票[P/I]編號:"

            TextPiNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextPiNo.Visible = True
            TextPiNo.Top = ScrRate * 1000
            TextPiNo.Left = LblExp11.Left + LblExp11.Width + (ScrRate2 * 50)
            TextPiNo.Height = ScrRate * 300
            TextPiNo.Width = ScrRate2 * 2000
            TextPiNo.Text = ""
            TextPiNo.MaxLength = 14

            CmdPiOdr.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdPiOdr.Visible = True
            CmdPiOdr.Top = ScrRate * 3000
            CmdPiOdr.Left = LblExp10.Left
            CmdPiOdr.Height = ScrRate * 400
            CmdPiOdr.Width = ScrRate2 * 4700
            CmdPiOdr.Text = "輸入好編號後請點此轉換"

            CmdEnd.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4700
            CmdEnd.Text = "點此處離開"
        End If

        ' The converse of the block above: the boxes swap rows, so TextPiNo is on the first row at
        ' 500 and TextQtNo on the second at 1000. Here both get the 14-character limit.
        If PIQT = "PITOQT" Then
            LblExp10.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp10.Visible = True
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 6500
            LblExp10.Text = "您要將那張官式發票[P/I]轉回報價單, 請輸入 P/I 編號:"

            TextPiNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextPiNo.Visible = True
            TextPiNo.Top = ScrRate * 500
            TextPiNo.Left = LblExp10.Left + LblExp10.Width + (ScrRate2 * 50)
            TextPiNo.Height = ScrRate * 300
            TextPiNo.Width = ScrRate2 * 2000
            TextPiNo.Text = ""
            TextPiNo.MaxLength = 14

            LblExp11.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp11.Visible = True
            LblExp11.Top = ScrRate * 1000
            LblExp11.Left = ScrRate2 * 0
            LblExp11.Height = ScrRate * 300
            LblExp11.Width = ScrRate2 * 6500
            LblExp11.Text = "請輸入報價單編號:"

            TextQtNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextQtNo.Visible = True
            TextQtNo.Top = ScrRate * 1000
            TextQtNo.Left = LblExp11.Left + LblExp11.Width + (ScrRate2 * 50)
            TextQtNo.Height = ScrRate * 300
            TextQtNo.Width = ScrRate2 * 2000
            TextQtNo.Text = ""
            TextQtNo.MaxLength = 14

            CmdPiOdr.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdPiOdr.Visible = True
            CmdPiOdr.Top = ScrRate * 3000
            CmdPiOdr.Left = LblExp10.Left
            CmdPiOdr.Height = ScrRate * 400
            CmdPiOdr.Width = ScrRate2 * 4700
            CmdPiOdr.Text = "輸入好編號後請點此轉換"

            CmdEnd.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4700
            CmdEnd.Text = "點此處離開"
        End If

        ' Only one number is asked for, and it goes into TextPiNo in both modes. For NBQTTOLAN
        ' that box therefore holds the QT number. No MaxLength is set here, so any limit left from
        ' earlier still applies.
        If PIQT = "NBPITOLAN" Or PIQT = "NBQTTOLAN" Then
            LblExp10.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            LblExp10.Visible = True
            LblExp10.Top = ScrRate * 500
            LblExp10.Left = ScrRate2 * 0
            LblExp10.Height = ScrRate * 300
            LblExp10.Width = ScrRate2 * 6500
            If PIQT = "NBQTTOLAN" Then LblExp10.Text = "您要將那張報價單[QT]轉到區域網路, 請輸入 QT 編號:"
            If PIQT = "NBPITOLAN" Then LblExp10.Text = "您要將那張官式發票[P/I]轉到區域網路, 請輸入 P/I 編號:"


            TextPiNo.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            TextPiNo.Visible = True
            TextPiNo.Top = ScrRate * 500
            TextPiNo.Left = LblExp10.Left + LblExp10.Width + (ScrRate2 * 50)
            TextPiNo.Height = ScrRate * 300
            TextPiNo.Width = ScrRate2 * 2000
            TextPiNo.Text = ""


            CmdPiOdr.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdPiOdr.Visible = True
            CmdPiOdr.Top = ScrRate * 3000
            CmdPiOdr.Left = LblExp10.Left
            CmdPiOdr.Height = ScrRate * 400
            CmdPiOdr.Width = ScrRate2 * 4700
            CmdPiOdr.Text = "輸入好編號後請點此轉換"

            CmdEnd.Font = New System.Drawing.Font("細明體", 10 * FontRate)
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 4700
            CmdEnd.Text = "點此處離開"
        End If

        ' Only CmdDo is shown. It is placed lower and wider than in the ACCTOMDB layout, and its
        ' font is not changed here.
        If PIQT = "VMDOTOHISTORY" Then
            CmdDo.Visible = True
            CmdDo.Top = ScrRate * 2000
            CmdDo.Left = ScrRate2 * 1000
            CmdDo.Height = ScrRate * 400
            CmdDo.Width = ScrRate2 * 7500
            CmdDo.Text = "請點此按鈕開始做 [整合] 作業 !!"
        End If
        If PIQT = "SETCASE" Then
            ' DistFile runs before Text1100 is filled, so the box shows whatever OldVer holds
            ' after that call.
            DistFile()
            Label10.Visible = True
            Label10.Top = ScrRate * 300
            Label10.Left = ScrRate2 * 500
            Label10.Height = ScrRate * 400
            Label10.Width = ScrRate2 * 5000
            Label10.Text = "原先版本如右, 請於此修改 !!!"

            Text1100.Visible = True
            Text1100.Top = ScrRate * 300
            Text1100.Height = ScrRate * 400
            ' Text1100 sits directly against the label's right edge at 5500, with no 50-unit gap
            ' as in the other modes.
            Text1100.Left = Label10.Left + Label10.Width
            Text1100.Width = ScrRate2 * 2000
            Text1100.Text = OldVer

            ' Cmd020 and Cmd019 each take half of the 9600 width, at Left 0 and 4800, on the row
            ' at 1000.
            Cmd020.Visible = True
            Cmd020.Top = ScrRate * 1000
            Cmd020.Left = ScrRate2 * 0
            Cmd020.Height = ScrRate * 400
            Cmd020.Width = ScrRate2 * 4800
            Cmd020.Text = "改好後點此處存檔 !!!!"
            Cmd019.Visible = True
            Cmd019.Top = ScrRate * 1000
            Cmd019.Left = ScrRate2 * 4800
            Cmd019.Height = ScrRate * 400
            Cmd019.Width = ScrRate2 * 4800
            Cmd019.Text = "點此處結束 !!!!"
        End If
    End Sub
End Class
