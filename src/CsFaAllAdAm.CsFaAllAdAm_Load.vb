' Prepares a multi-purpose data-maintenance window whose mode comes from the shared Para value.
' The Load handler sizes the form from ScrRate, ScrRate2 and FontRate, hides controls and styles
' text boxes while a temporary FormBgn flag is set, and then runs the setup for the selected mode.
' Most modes open the data through CallRs1File and then hand off to a mode-specific routine. The
' FCTY mode instead lays out a code-entry prompt, explanatory labels and two buttons directly.
' CloseAutoSize switches off auto-sizing on a run of labels so that the sizes assigned to them
' stay fixed.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Color
Imports Microsoft.VisualBasic

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drawing surface taken from Pic1 when the form loads. A Graphics from CreateGraphics paints
    ''' only what is on screen at that moment, so anything drawn with it is lost when Pic1 repaints.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' Set to "Y" together with TxtR1Show just before BigClassItemShow runs in the BIGCLASS mode.
    ''' </summary>
    Dim BeginShow As String
    ''' <summary>
    ''' Read in the FCTY branch as a second condition, beside TutorStatus, for moving the pointer
    ''' onto CmdDo and stopping Timer1.
    ''' </summary>
    Dim ScreenTurns As String
    Dim TxtR1Show As String

    ''' <summary>
    ''' Label fields wired with WithEvents. CloseAutoSize fixes their size, so their Height and
    ''' Width stay as assigned whatever text they hold.
    ''' </summary>
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label

    Sub TEXTX()

    End Sub

    ''' <summary>
    ''' With AutoSize left on, a label resizes itself to fit its text and discards any Height and
    ''' Width set in code. Turning it off for each label keeps the scaled sizes, and longer text is
    ''' clipped instead of widening the label.
    ''' </summary>
    Sub CloseAutoSize()
        Label10.AutoSize = False
        Label11.AutoSize = False
        Label12.AutoSize = False
        Label13.AutoSize = False
        Label14.AutoSize = False
        Label15.AutoSize = False
        Label16.AutoSize = False
        Label17.AutoSize = False
        Label18.AutoSize = False
        Label19.AutoSize = False
        'Label110-Label119
        Label110.AutoSize = False
        Label111.AutoSize = False
        Label112.AutoSize = False
        Label113.AutoSize = False
        Label114.AutoSize = False
        Label115.AutoSize = False
        Label116.AutoSize = False
        Label117.AutoSize = False
        Label118.AutoSize = False
        Label119.AutoSize = False
        'Label120-Label128
        Label120.AutoSize = False
        Label121.AutoSize = False
        Label221.AutoSize = False
        Label122.AutoSize = False
        Label123.AutoSize = False
        Label124.AutoSize = False
        Label125.AutoSize = False
        Label126.AutoSize = False
        Label127.AutoSize = False
        Label128.AutoSize = False
        'Label129-Label138
        Label129.AutoSize = False
        Label130.AutoSize = False
        Label131.AutoSize = False
        Label132.AutoSize = False
        Label133.AutoSize = False
        Label134.AutoSize = False
        Label135.AutoSize = False
        Label136.AutoSize = False
        Label137.AutoSize = False
        Label138.AutoSize = False
        'Label139 TO Label149
        Label139.AutoSize = False
        Label140.AutoSize = False
        Label141.AutoSize = False
        Label142.AutoSize = False
        Label143.AutoSize = False
        Label144.AutoSize = False
        Label145.AutoSize = False
        Label146.AutoSize = False
        Label147.AutoSize = False
        Label148.AutoSize = False
        Label149.AutoSize = False
        'Label150-Label158
        Label150.AutoSize = False
        Label151.AutoSize = False
        Label152.AutoSize = False
        Label153.AutoSize = False
        Label154.AutoSize = False
        Label155.AutoSize = False
        Label156.AutoSize = False
        Label157.AutoSize = False
        Label158.AutoSize = False

        'Label159-Label168
        Label159.AutoSize = False
        Label160.AutoSize = False
        Label161.AutoSize = False
        Label162.AutoSize = False
        Label163.AutoSize = False
        Label164.AutoSize = False
        Label165.AutoSize = False
        Label166.AutoSize = False
        Label167.AutoSize = False
        Label168.AutoSize = False

    End Sub

    ''' <summary>
    ''' Mode setup runs in a fixed order: the shared setup first (graphics, hiding controls, text
    ''' box style, form size), then one If block per Para value. The values compared are all
    ''' different, so at most one block runs; a Para value that matches none of them leaves only the
    ''' shared setup.
    ''' </summary>
    Private Sub CsFaAllAdAm_Load(sender As Object, e As EventArgs)
        g = Pic1.CreateGraphics()
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()     ' FOR TEXT BOX SET

        FormBgn = "N"
        ' Puts the input method into alphanumeric mode, so typing in the form's fields starts out
        ' in plain alphanumeric input.
        Me.ImeMode = Windows.Forms.ImeMode.Alpha

        EXPALL.Visible = False
        Me.Visible = True

        AutoSize = False
        AutoScroll = True

        ' Font size scales linearly: with FontRate 1.2 the size is 10.8.
        Me.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0

        ' Form size comes from a 8000 by 10000 unit grid, with ScrRate scaling the vertical axis
        ' and ScrRate2 the horizontal one. For example, ScrRate 0.1 and ScrRate2 0.1 give an 800
        ' by 1000 window placed at 0,0.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000

        ExpTableStru.MTN = "N"

        ' Every mode block except FCTY calls CallRs1File before its own routine, so that routine
        ' always finds the data opened.
        If Para = "BIGCLASS" Then
            Text = "大分類設定修改刪項"
            CallRs1File()
            TxtR1Show = "BIGCLASS"
            BeginShow = "Y"
            BigClassItemShow()
        End If

        If Para = "SETUNIT" Then
            Text = "產品單位設定"
            CallRs1File()
        End If

        ' CHRMK and ENRMK share ChEnOdrRmk and differ only in the window caption.
        If Para = "CHRMK" Then
            Text = "中文附註條件增修"
            CallRs1File()
            ChEnOdrRmk()
        End If
        If Para = "ENRMK" Then
            Text = "英文附註條件增修"
            CallRs1File()
            ChEnOdrRmk()
        End If

        If Para = "CSLIST" Then
            Text = "客戶名錄添加修改刪項印表"
            CallRs1File()
            ' Both codes are cleared before FormReNew, so the list opens with no code selected;
            ' FALIST does the same.
            FaA000 = ""
            CsA000 = ""
            FormReNew()
        End If
        If Para = "CSA000ADD" Then
            CallRs1File()
            CsListAdd()
        End If
        If Para = "FALIST" Then
            Text = "工廠名錄添加修改刪項印表"
            CallRs1File()
            FaA000 = ""
            CsA000 = ""
            FormReNew()
        End If
        If Para = "FAA000ADD" Then
            CallRs1File()
            FctyListAdd()
        End If
        ' EMAILIN is honoured only when CaseType is "RT"; with any other CaseType the same Para
        ' value does nothing here.
        If CaseType = "RT" Then
            If Para = "EMAILIN" Then
                Text = "工廠名錄 EMAIL ADDRESS IN"""
                CallRs1File()
                FctyEmailAddIn()
            End If
        End If

        If Para = "SASO" Then
            Text = "SASO基本資料添加修改刪項印表"
            CallRs1File()
            FormReNew()
        End If
        If Para = "ALL" Then
            Text = "總資料庫"
            CallRs1File()
        End If
        ' The only block that does not call CallRs1File. It builds a prompt for a factory code,
        ' help lines and Do/End buttons.
        If Para = "FCTY" Then
            Text = "工廠產品資料添加修改刪項印表"

            LabelMfaCode.Visible = True
            LabelMfaCode.Font = New System.Drawing.Font("細明體", FontRate * 9)
            LabelMfaCode.Top = ScrRate * 500
            LabelMfaCode.Left = Me.Left + ScrRate2 * 500

            LabelMfaCode.Height = ScrRate * 300
            LabelMfaCode.Width = ScrRate2 * 5000

            ' Tutorial states "Y" and "X" add a sample code to the prompt, and the text box below
            ' is prefilled with the same sample.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                LabelMfaCode.Text = "您要輸入那家工廠的產品資料, 請輸入其代碼: 例如 MEGA "
            Else
                LabelMfaCode.Text = "您要輸入那家工廠的產品資料, 請輸入其代碼:"
            End If

            TextMfaCode.Visible = True
            LabelMfaCode.Font = New System.Drawing.Font("細明體", FontRate * 9)
            TextMfaCode.Top = LabelMfaCode.Top
            ' The text box sits directly to the right of the prompt label. With Me.Left 0 and
            ' ScrRate2 0.1, the label starts at 50 and is 500 wide, so the box starts at 550.
            TextMfaCode.Left = Me.Left + LabelMfaCode.Left + LabelMfaCode.Width

            TextMfaCode.Height = ScrRate * 300
            TextMfaCode.Width = ScrRate2 * 2000
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                TextMfaCode.Text = "MEGA"
            Else
                TextMfaCode.Text = ""
            End If
            If TutorStatus = "Y" Or ScreenTurns = "X" Then
                CmdDo.Cursor = Cursors.Hand
                pt01 = New Drawing.Point(CmdDo.Left + 100, CmdDo.Top + 10)
                pts1 = Me.PointToScreen(pt01)
                Screen1 = Screen.GetBounds(pts1)
                ' Screen coordinates are scaled to a 0 to 65535 range across the screen's bounds
                ' before being passed to mouse_event. For example, X 960 on a 1920-wide screen
                ' gives 32767.5, before conversion to x1's type.
                x1 = pts1.X * 65535 / Screen1.Width
                y1 = pts1.Y * 65535 / Screen1.Height
                mouse_event(&H8001, x1, y1, 0, 0)
                ' Timer1 is stopped and TimerClose set to "Y" only when the pointer is moved, so
                ' both remain as they were outside the tutorial case.
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
            End If


            CmdDo.Visible = True
            CmdDo.Top = ScrRate * 6000
            CmdDo.Left = Me.Left + 0

            CmdDo.Height = ScrRate * 600
            CmdDo.Width = ScrRate2 * 4800
            CmdDo.Text = "輸入完成後點此一下開始"

            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 6000
            ' CmdEnd starts where CmdDo ends: both are 4800 units wide and CmdDo starts at
            ' Me.Left, so the two buttons sit side by side on the 6000 row.
            CmdEnd.Left = Me.Left + ScrRate2 * 4800

            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "點此一下離開"

            Dim kw As Integer
            For kw = 0 To 1
                ' Controls are looked up by name. If a LblExpN control does not exist directly on
                ' the form, the lookup returns Nothing and the property access throws.
                Me.Controls("LblExp" & kw).Visible = True
                ' The first two help lines stack at 1000 and 1300 units, times ScrRate.
                Me.Controls("LblExp" & kw).Top = ScrRate * 1000 + (ScrRate * 300) * kw
                Me.Controls("LblExp" & kw).Left = Me.Left + ScrRate2 * 500
                Me.Controls("LblExp" & kw).Height = ScrRate * 300
                Me.Controls("LblExp" & kw).Width = ScrRate2 * 8500
            Next

            LblExp0.Text = "1. 工廠代碼最多8碼, 請勿用中文當作工廠代碼, 系統會依此代碼建立工廠檔. 請依照建檔規則 !"
            LblExp1.Text = "2. 如要結束輸入資料, 請點 [離開] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

            Dim I As Integer
            For I = 2 To 6
                Me.Controls("LblExp" & I).Visible = True
                Me.Controls("LblExp" & I).Top = ScrRate * 2000 + (ScrRate * 300) * I
                Me.Controls("LblExp" & I).Left = Me.Left + ScrRate2 * 500
                Me.Controls("LblExp" & I).Height = ScrRate * 300
                Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
            Next
            LblExp2.ForeColor = Color.Red

            LblExp3.ForeColor = Color.Red
            LblExp4.ForeColor = Color.Red

            LblExp2.Text = "3. 本系統要將產品資料加到總檔[產品檔]的方式有三種, 藉由輸入工廠資料是其中一種. 另外兩種"
            LblExp3.Text = "   是在打報價單或打 P/I 時, 輸入工廠資料只會將資料整合到工廠檔及總檔. 打報價和 P/I 時就多了."
            LblExp4.Text = "   不但將資料整合到工廠檔及總檔, 還會將資料整合到客戶檔, 國家檔, 報價歷史紀錄檔.  "

            LblExp5.Text = "4. 所以我們一直強調 [無須先建產品檔就可直接打報價 P/I], 如果每筆資料都要編號品名單價材積重量"
            LblExp6.Text = "   萬事俱備才能作業, 那不是很累嗎 ? "

        End If
        ' Uses the same caption as CSLIST but, unlike it, leaves FaA000 and CsA000 as they are
        ' before FormReNew.
        If Para = "NTUCSRMK" Then
            Text = "客戶名錄添加修改刪項印表"
            CallRs1File()
            FormReNew()
        End If

    End Sub

End Class
