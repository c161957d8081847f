' Builds and lays out the multi-purpose maintenance form ExpCsFaListNew, which changes its title
' and contents depending on the global Para value. The Load handler scales the form with ScrRate,
' ScrRate2 and FontRate, then runs the If block whose Para value matches. Most blocks call
' CallRs1File before any Para-specific routine such as FormReNew, ChEnOdrRmk or BigClassItemShow.
' The FCTY block instead builds a factory-code prompt with help text and, in tutor mode, moves the
' mouse pointer onto CmdDo. CloseAutoSize fixes label sizes, and XXY splits the ADD1 address field
' of Rs3 across two text boxes.
Imports office = Microsoft.Office.Interop
Imports ADOX
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels are among those whose AutoSize CloseAutoSize switches off.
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

    ''' <summary>
    ''' Set in the Load handler from Pic1.CreateGraphics and kept in this field for the life of the
    ''' form.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' BeginShow and TxtR1Show are set to "Y" and "BIGCLASS" in the BIGCLASS branch just before
    ''' BigClassItemShow is called.
    ''' </summary>
    Dim BeginShow, ScreenTurns, TxtR1Show As String

    ''' <summary>
    ''' Sets AutoSize to False on Label10–Label19, Label110–Label168 and Label221, so each label
    ''' keeps the size given to it in code instead of resizing to its text.
    ''' </summary>
    Public Sub CloseAutoSize()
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
        Label150.AutoSize = False
        Label151.AutoSize = False
        Label152.AutoSize = False
        Label153.AutoSize = False
        Label154.AutoSize = False
        Label155.AutoSize = False
        Label156.AutoSize = False
        Label157.AutoSize = False
        Label158.AutoSize = False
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
    ''' Each Para branch below is a separate If rather than ElseIf, so all of them are tested in
    ''' turn. Because Para holds one value, at most one branch with a distinct value runs.
    ''' </summary>
    Private Sub ExpCsFaListNew_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics()

        ' FormBgn is "Y" only while ControlHide runs and is set back to "N" before the rest of the
        ' setup.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        ImeMode = System.Windows.Forms.ImeMode.Alpha
        EXPALL.Visible = False

        Visible = True : AutoSize = False : AutoScroll = False
        ' The font size scales with FontRate. For example, a FontRate of 1.5 gives a 13.5 point
        ' font.
        Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' Multiplying zero by ScrRate and ScrRate2 still places the form at the top-left corner
        ' whatever the scale factors are.
        Top = ScrRate * 0 : Left = ScrRate2 * 0
        ' The form size is a fixed 7200 by 9600 base scaled per axis. For example, if ScrRate and
        ' ScrRate2 are both 0.1, the form is 720 high and 960 wide.
        Height = ScrRate * 7200 : Width = ScrRate2 * 9600
        MTN = "N"
        If Para = "BIGCLASS" Then
            Text = "大分類設定修改刪項"
            CallRs1File()
            TxtR1Show = "BIGCLASS"
            BeginShow = "Y"
            BigClassItemShow()
        End If
        ' SETUNIT and ALL set only the title and load through CallRs1File, with no further setup
        ' here.
        If Para = "SETUNIT" Then '產品單位設定 ==================
            Text = "產品單位設定"
            CallRs1File()
        End If
        If Para = "CHRMK" Then '附註修改===================
            Text = "中文附註條件增修"
            CallRs1File()
            ChEnOdrRmk()
        End If

        If Para = "ENRMK" Then '附註修改===================
            Text = "英文附註條件增修"
            CallRs1File()
            ChEnOdrRmk()
        End If
        If Para = "CSLIST" Then '客戶名錄的修改==============
            Text = "客戶名錄添加修改刪項印表"
            CallRs1File()
            ' Both codes are cleared before FormReNew, so the refreshed form starts with no
            ' customer or factory selected.
            FaA000 = "" : CsA000 = ""
            FormReNew()
        End If
        ' The CSA000ADD, FAA000ADD and FALISTIN branches leave the form title unchanged and go
        ' straight to their add routines after CallRs1File.
        If Para = "CSA000ADD" Then '客戶代碼添加=============
            CallRs1File()
            CsListAdd()

        End If
        If Para = "FALIST" Then '工廠名錄的修改==============
            Text = "工廠名錄添加修改刪項印表"
            CallRs1File()
            FaA000 = "" : CsA000 = ""
            FormReNew()
        End If
        If Para = "FAA000ADD" Then ' 工廠代碼添加=============
            CallRs1File()
            FctyListAdd()
        End If

        ' EMAILIN is honoured only when CaseType is "RT". With any other CaseType, that Para value
        ' matches no branch here.
        If CaseType = "RT" Then
            If Para = "EMAILIN" Then ' EMAIL in输入=============
                Text = "工廠名錄 EMAIL ADDRESS IN"""
                CallRs1File()
                FctyEmailAddIn()
            End If
        End If

        If Para = "FALISTIN" Then ' 工廠名錄[英文名全稱更改為TC全稱]快速輸入
            CallRs1File()
            FalistAddInAO()
        End If
        If Para = "SASO" Then 'SASO的修改==================
            Text = "SASO基本資料添加修改刪項印表"
            CallRs1File()
            FormReNew()
        End If
        If Para = "ALL" Then '總資料庫 =================== 
            Text = "總資料庫"
            CallRs1File()
        End If
        ' The FCTY branch does not call CallRs1File. It only builds the prompt for a factory code,
        ' the two buttons and the help lines.
        If Para = "FCTY" Then '工廠 他 =================== 
            Text = "工廠產品資料添加修改刪項印表"
            LabelMfaCode.Visible = True
            LabelMfaCode.Font = New Font("細明體", 9 * FontRate)
            LabelMfaCode.Top = ScrRate * 500
            LabelMfaCode.Left = Left + ScrRate2 * 500
            LabelMfaCode.Height = ScrRate * 300
            LabelMfaCode.Width = ScrRate2 * 5000
            ' Tutor mode is on when TutorStatus is "Y" or "X". It adds a sample code to the prompt
            ' and pre-fills MEGA in the text box.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                LabelMfaCode.Text = "您要輸入那家工廠的產品資料, 請輸入其代碼: 例如 MEGA "
            Else
                LabelMfaCode.Text = "您要輸入那家工廠的產品資料, 請輸入其代碼:"
            End If
            TextMfaCode.Visible = True
            LabelMfaCode.Font = New Font("細明體", 9 * FontRate)
            TextMfaCode.Top = LabelMfaCode.Top
            ' The code box sits immediately to the right of the prompt label, on the same top
            ' line.
            TextMfaCode.Left = Left + LabelMfaCode.Left + LabelMfaCode.Width
            TextMfaCode.Height = ScrRate * 300
            TextMfaCode.Width = ScrRate2 * 2000
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                TextMfaCode.Text = "MEGA"
            Else
                TextMfaCode.Text = ""
            End If

            '===========導師模式========導師模式可以點內定的預設值==================
            If TutorStatus = "Y" Or TutorStatus = "X" Then '舞程選項(新增/修補)
                CmdDo.Cursor = Cursors.Hand
                ' The target point is 100 right and 10 down from the button's corner, converted to
                ' screen coordinates.
                pt01 = New Point(CmdDo.Left + 100, CmdDo.Top + 10)
                pts1 = PointToScreen(pt01)
                Screen1 = Screen.GetBounds(pts1)
                ' mouse_event takes coordinates scaled to 0–65535 across the screen. For example,
                ' a screen point X of 960 on a 1920-wide screen gives 960*65535/1920 = 32767.5.
                x1 = pts1.X * 65535 / Screen1.Width
                y1 = pts1.Y * 65535 / Screen1.Height
                mouse_event(32769, x1, y1, 0, 0)
                ' Timer1 is stopped and disabled, and TimerClose is set to "Y", after the pointer
                ' is moved onto CmdDo.
                Timer1.Stop() : Timer1.Enabled = False : TimerClose = "Y"
            End If
            '=================================================================================
            CmdDo.Visible = True
            ' CmdDo and CmdEnd share a top line. Each is ScrRate2*4800 wide, and CmdEnd starts
            ' where CmdDo ends, so together they span the 9600-wide base of the form.
            CmdDo.Top = ScrRate * 6000
            CmdDo.Left = Left + 0
            CmdDo.Height = ScrRate * 600
            CmdDo.Width = ScrRate2 * 4800
            CmdDo.Text = "輸入完成後點此一下開始"
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 6000
            CmdEnd.Left = Left + ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "點此一下離開"
            ' LblExp0 and LblExp1 are found by name and stacked 300 apart from 1000. With ScrRate
            ' 1, their tops are 1000 and 1300.
            For dn As Integer = 0 To 1
                Controls("LblExp" & dn).Visible = True
                Controls("LblExp" & dn).Top = ScrRate * 1000 + ScrRate * 300 * dn
                Controls("LblExp" & dn).Left = Left + ScrRate2 * 500
                Controls("LblExp" & dn).Height = ScrRate * 300
                Controls("LblExp" & dn).Width = ScrRate2 * 8500
            Next
            LblExp0.Text = "1. 工廠代碼最多8碼, 請勿用中文當作工廠代碼, 系統會依此代碼建立工廠檔. 請依照建檔規則 !"
            LblExp1.Text = "2. 如要結束輸入資料, 請點 [離開] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
            ' LblExp2–LblExp6 start from base 2000 but with offset 300*d. With ScrRate 1, LblExp2
            ' is at 2600 and LblExp6 at 3800, leaving a gap below the first two lines.
            For d As Integer = 2 To 6
                Controls("LblExp" & d).Visible = True
                Controls("LblExp" & d).Top = ScrRate * 2000 + ScrRate * 300 * d
                Controls("LblExp" & d).Left = Left + ScrRate2 * 500
                Controls("LblExp" & d).Height = ScrRate * 300
                Controls("LblExp" & d).Width = ScrRate2 * 8500
            Next
            ' The three lines of help point 3 are shown in red, while points 4 and onward keep the
            ' default colour.
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            LblExp4.ForeColor = Color.Red
            LblExp2.Text = "3. 本系統要將產品資料加到總檔[產品檔]的方式有三種, 藉由輸入工廠資料是其中一種. 另外兩種"
            LblExp3.Text = "   是在打報價單或打 P/I 時, 輸入工廠資料只會將資料整合到工廠檔及總檔. 打報價和 P/I 時就多了."
            LblExp4.Text = "   不但將資料整合到工廠檔及總檔, 還會將資料整合到客戶檔, 國家檔, 報價歷史紀錄檔.  "
            LblExp5.Text = "4. 所以我們一直強調 [無須先建產品檔就可直接打報價 P/I], 如果每筆資料都要編號品名單價材積重量"
            LblExp6.Text = "   萬事俱備才能作業, 那不是很累嗎 ? "
        End If

        ' NTUCSRMK reuses the customer-list title and refreshes the form the same way as CSLIST,
        ' but it does not clear FaA000 or CsA000.
        If Para = "NTUCSRMK" Then '台產客戶備註資料改正
            Text = "客戶名錄添加修改刪項印表"
            CallRs1File()
            FormReNew()
        End If

    End Sub
    ''' <summary>
    ''' Splits the ADD1 address of the current Rs3 record across Text40 and Text41 when CCHI + CENG
    ''' exceeds 30. When ADD1 is null, both boxes are emptied.
    ''' </summary>
    Public Sub XXY()

        ' The DBNull test comes first because assigning a DBNull value to a text box's Text
        ' property throws an exception.
        If IsDBNull(Rs3.Fields("ADD1").Value) = False Then
            Text40.Text = Rs3.Fields("ADD1").Value
            CHRTYPE = Trim(Text40.Text)
            ' ChrChk is called once CHRTYPE holds the trimmed address, and the length test below
            ' reads CCHI and CENG.
            Call ChrChk()
            If CCHI + CENG > 30 Then
                ' For example, with CCHI 20 and CENG 16 the sum is 36. Text40 gets the left 20/2 +
                ' 16 - 6 - 1 = 19 characters, and Text41 gets the right 36 - 30 + 1 = 7
                ' characters.
                Text40.Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - (CCHI + CENG - 30) - 1))
                Text41.Text = Trim(Strings.Right(CHRTYPE, CCHI + CENG - 30 + 1))
            End If
        Else
            Text40.Text = ""
            Text41.Text = ""
        End If

    End Sub
End Class
