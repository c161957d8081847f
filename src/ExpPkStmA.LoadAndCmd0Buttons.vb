' A WinForms form that turns one mode string, ProSinMdl01.Para, into a matching set of command
' buttons and button actions. Load resets shared ExpTableStru fields and hides EXPALL. For some
' modes it loads data first (CallDeliveryFile or CallMeaRcfile), then FormReNew sizes the form and
' lays out and captions the buttons for that mode. Each click handler tests Para again, writes an
' action tag (ExpTableStru.PIQT or ProSinMdl01.Para2) and then calls a shared routine, so the tag
' is always set before the call. The exit buttons close the form and show EXPALL; in the ADVISE,
' PIMEA and PKBTHMEA modes they first close the open recordsets and connections.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drawing surface bound to Pic1, created once in Load.
    ''' </summary>
    Dim g As Graphics
    ''' <summary>
    ''' Class-level loop counter shared by every layout loop in FormReNew. CStr of its whole values
    ''' gives "0" to "7", so the lookups resolve to Cmd00 through Cmd07.
    ''' </summary>
    Dim i As Double
    ''' <summary>
    ''' Untyped (Object) field, cleared to an empty string on each load.
    ''' </summary>
    Dim VOTP1
    ''' <summary>
    ''' Both directory fields start from ProSinMdl01.DistDir, so they are equal right after Load.
    ''' </summary>
    Dim OldPiDir As String
    Dim NewPiDir As String
    ''' <summary>
    ''' Set to 7 by every list, amend, delete, export and print branch before the display routine
    ''' runs.
    ''' </summary>
    Dim ShowColum As Double
    ''' <summary>
    ''' Raised to "Y" each time FormReNew rebuilds the layout.
    ''' </summary>
    Dim FSTPRT As String
    Sub TEXTX()


    End Sub

    ''' <summary>
    ''' Builds the form for the current mode. The five Para branches are tested one after another,
    ''' not with ElseIf. If Para matches none of them, FormReNew is never called and the buttons
    ''' keep whatever state ControlHide left.
    ''' </summary>
    Private Sub ExpPkStmA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        g = Pic1.CreateGraphics
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and is reset to "N"
        ' straight after them.
        ProSinMdl01.FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        ProSinMdl01.FormBgn = "N"

        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        ' Hides the calling form; the exit branches in Cmd05 and Cmd07 show it again.
        EXPALL.Visible = False
        Dim KK As Integer = 0


        ExpTableStru.PKG = ""
        VOTP1 = ""

        ' Resets the shared ExpTableStru state to its starting values on every load, so nothing is
        ' carried over from an earlier visit.
        ExpTableStru.OneTwo = "ONE"

        ExpTableStru.NowScr = 1
        ExpTableStru.IndxTrn = 0
        ExpTableStru.OnAddBlnk = "N"
        ExpTableStru.DelOrNo = "N"


        NewPiDir = ProSinMdl01.DistDir
        OldPiDir = ProSinMdl01.DistDir


        If ProSinMdl01.Para = "NOCMB" Then
            FormReNew()
        End If

        If ProSinMdl01.Para = "CMB" Then
            FormReNew()
        End If

        ' ADVISE loads the delivery data before the layout is built. The Cmd01 to Cmd04 handlers
        ' later test Rs1.RecordCount.
        If ProSinMdl01.Para = "ADVISE" Then
            CallDeliveryFile()
            FormReNew()
        End If

        ' PIMEA and PKBTHMEA load the same data through CallMeaRcfile and differ only in the
        ' captions and action tags used later.
        If ProSinMdl01.Para = "PIMEA" Then
            CallMeaRcfile()
            FormReNew()
        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then
            CallMeaRcfile()
            FormReNew()
        End If
    End Sub

    ''' <summary>
    ''' Re-lays out the form for the current Para. Load calls it, and so does every "no records"
    ''' branch, which returns the user to the button menu. ControlHide runs first, and then only the
    ''' buttons for this mode are made visible.
    ''' </summary>
    Sub FormReNew()

        ExpTableStru.MTN = "N"
        ControlHide()

        Me.Visible = True

        ' All sizes are base units scaled by ScrRate (vertical) and ScrRate2 (horizontal). The
        ' form is 9600 by 7200 base units at the top-left corner.
        Me.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        Me.Top = 0 * ProSinMdl01.ScrRate
        Me.Left = 0 * ProSinMdl01.ScrRate2
        Me.Height = 7200 * ProSinMdl01.ScrRate
        Me.Width = 9600 * ProSinMdl01.ScrRate2
        FSTPRT = "Y"

        ExpTableStru.Cmd0Trn = "1"


        ' NOCMB uses two rows of four buttons. Each is 9600/4 = 2400 units wide, so Cmd03's Left
        ' is 3*9600/4 = 7200 before scaling. Only Cmd00, Cmd01 and the exit Cmd07 get captions;
        ' Cmd02 to Cmd06 are shown with empty text.
        If ProSinMdl01.Para = "NOCMB" Then

            Me.Text = "目前操作的是 " + ExpTableStru.PINO
            For i = 0 To 3


                Me.Controls("Cmd0" + CStr(i)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 0 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = i * 9600 / 4 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 4 * ProSinMdl01.ScrRate2
            Next i

            Cmd00.Text = "裝箱單輸 SASO 編號[單批]"
            Cmd01.Text = "產生SASO裝箱單[單批]"
            Cmd02.Text = ""
            Cmd03.Text = ""

            ' The second row starts at Top 400, one button height down. Left uses (i - 4), so
            ' Cmd04 lines up under Cmd00.
            For i = 4 To 7

                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = (i - 4) * 9600 / 4 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 4 * ProSinMdl01.ScrRate2
            Next i


            If ProSinMdl01.CaseType = "RT" Then
                Cmd04.Text = ""
                Cmd05.Text = ""
            Else
                Cmd04.Text = ""
                Cmd05.Text = ""
            End If

            If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                Cmd06.Text = ""
            Else
                Cmd06.Text = ""
            End If

            Cmd07.Text = "結    束"

        End If

        ' CMB uses the same two-by-four grid as NOCMB, but Cmd02 and Cmd03 also carry export
        ' captions, matching the SAPKXLS and SAINVXLS tags set in their handlers.
        If ProSinMdl01.Para = "CMB" Then

            Me.Text = "目前操作的是[合併兩批以上的裝箱單} 出貨 "

            For i = 0 To 3
                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 0 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = i * 9600 / 4 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 4 * ProSinMdl01.ScrRate2

            Next i

            Cmd00.Text = "裝箱單輸 SASO 編號[合併]"
            Cmd01.Text = "產生SASO裝箱單[合併]"
            Cmd02.Text = "SASO裝箱單轉EXCEL[合併]"
            Cmd03.Text = "SASO INVOICE轉EXCEL[合併]"
            Cmd04.Text = ""
            For i = 4 To 7

                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = (i - 4) * 9600 / 4 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 4 * ProSinMdl01.ScrRate2
            Next i
            Cmd04.Text = ""
            Cmd05.Text = ""
            Cmd06.Text = ""
            Cmd07.Text = "結    束"

        End If

        ' ADVISE, PIMEA and PKBTHMEA use one row of six buttons, each 9600/6 = 1600 units wide;
        ' Cmd05 sits at Left 8000. Cmd05 is the exit button in these modes, while NOCMB and CMB
        ' exit through Cmd07.
        If ProSinMdl01.Para = "ADVISE" Then

            For i = 0 To 5
                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 0 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = i * 9600 / 6 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 6 * ProSinMdl01.ScrRate2
            Next i

            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "轉 EXCEL"
            Cmd04.Text = "印    表"
            Cmd05.Text = "結    束"

        End If

        If ProSinMdl01.Para = "PIMEA" Then

            For i = 0 To 5
                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 0 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = i * 9600 / 6 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 6 * ProSinMdl01.ScrRate2
            Next i

            Cmd00.Text = "新增記錄"
            Cmd01.Text = "修改記錄"
            Cmd02.Text = "刪除記錄"
            Cmd03.Text = ""
            Cmd04.Text = ""

            Cmd05.Text = "結    束"

        End If


        If ProSinMdl01.Para = "PKBTHMEA" Then

            For i = 0 To 5
                Me.Controls("Cmd0" + CStr(i)).Visible = True
                Me.Controls("Cmd0" + CStr(i)).Top = 0 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Left = i * 9600 / 6 * ProSinMdl01.ScrRate2
                Me.Controls("Cmd0" + CStr(i)).Height = 400 * ProSinMdl01.ScrRate
                Me.Controls("Cmd0" + CStr(i)).Width = 9600 / 6 * ProSinMdl01.ScrRate2
            Next i

            Cmd00.Text = "新增記錄"
            Cmd01.Text = "修改記錄"
            Cmd02.Text = "刪除記錄"
            Cmd03.Text = ""
            Cmd04.Text = ""

            Cmd05.Text = "結    束"

        End If

    End Sub


    ''' <summary>
    ''' The first button sets a tag and then calls a routine. NOCMB and CMB store the same PIQT
    ''' value but go to different selectors: PiQtRcChoose for a single batch and CmbRcChoose for
    ''' combined batches.
    ''' </summary>
    Private Sub Cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click

        If ProSinMdl01.Para = "NOCMB" Then

            ExpTableStru.PIQT = "SASOMARK"

            PiQtRcChoose()

        End If

        If ProSinMdl01.Para = "CMB" Then

            ExpTableStru.PIQT = "SASOMARK"

            CmbRcChoose()

        End If

        If ProSinMdl01.Para = "ADVISE" Then

            ProSinMdl01.Para2 = "ADVISEADD"

            DelAdvisePiInput()

        End If
        If ProSinMdl01.Para = "PIMEA" Then

            ProSinMdl01.Para2 = "MEARCAD"

            MeaRcrdAddAmd()

        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then

            ProSinMdl01.Para2 = "BTHMEARCAD"

            BthMeaRcrdAddAmd()

        End If
    End Sub

    ''' <summary>
    ''' In NOCMB and CMB this mirrors Cmd00 with PIQT "SASOPKINV". In the record modes it opens the
    ''' amend list, and only when the relevant recordset has at least one record.
    ''' </summary>
    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click

        If ProSinMdl01.Para = "NOCMB" Then

            ExpTableStru.PIQT = "SASOPKINV"

            PiQtRcChoose()

        End If

        If ProSinMdl01.Para = "CMB" Then

            ExpTableStru.PIQT = "SASOPKINV"

            CmbRcChoose()

        End If

        If ProSinMdl01.Para = "ADVISE" Then
            ' A RecordCount of zero or less shows a message and rebuilds the menu through
            ' FormReNew instead of opening the list.
            If ProSinMdl01.Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                ' Cmd01 and Cmd02 both call DeliveryListShow. Para2 ("ADVISEAMD" or "ADVISEDEL")
                ' is the only value that tells the two calls apart.
                ProSinMdl01.Para2 = "ADVISEAMD"
                DeliveryListShow()

            Else
                MsgBox("出貨通知檔沒有資料 !!! 無貨可催 !!")
                FormReNew()
            End If

        End If

        ' PIMEA and PKBTHMEA both test Rs12 and differ only in TxtR1Show, Para2 and the display
        ' routine they call.
        If ProSinMdl01.Para = "PIMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "MEA"
                ProSinMdl01.Para2 = "MEARCAM"
                MeaRcdShow()

            Else
                MsgBox("工廠材積記錄檔沒有資料 !!! 無法查 !! 請先加一筆記錄 !!!")
                FormReNew()
            End If
        End If
        If ProSinMdl01.Para = "PKBTHMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "BTHMEA"
                ProSinMdl01.Para2 = "BTHMEARCAM"
                BthMeaRcdShow()

            Else
                MsgBox("工廠材積記錄檔沒有資料 !!! 無法查 !! 請先加一筆記錄 !!!")
                FormReNew()
            End If

        End If
    End Sub

    ''' <summary>
    ''' In CMB this sets the SAPKXLS tag for CmbRcChoose. In the record modes it opens the same list
    ''' as Cmd01, with the delete tag in Para2.
    ''' </summary>
    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click


        If ProSinMdl01.Para = "NOCMB" Then

        End If

        If ProSinMdl01.Para = "CMB" Then

            ExpTableStru.PIQT = "SAPKXLS"

            CmbRcChoose()

        End If

        If ProSinMdl01.Para = "ADVISE" Then
            If ProSinMdl01.Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                ProSinMdl01.Para2 = "ADVISEDEL"
                DeliveryListShow()

            Else
                MsgBox("出貨通知檔沒有資料 !!! 無貨可催 !!")
                FormReNew()
            End If

        End If

        If ProSinMdl01.Para = "PIMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "MEA"
                ProSinMdl01.Para2 = "MEARCDEL"
                MeaRcdShow()

            Else
                MsgBox("工廠材積記錄檔沒有資料 !!! 無法刪 !!")
                FormReNew()
            End If
        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "BTHMEA"
                ProSinMdl01.Para2 = "BTHMEARCDEL"
                BthMeaRcdShow()

            Else
                MsgBox("工廠材積記錄檔沒有資料 !!! 無法刪 !!")
                FormReNew()
            End If
        End If
    End Sub

    ''' <summary>
    ''' In CMB this sets the SAINVXLS tag. In ADVISE, when Rs1 has records, it sets both PRTFORM and
    ''' Para2 to "ADVISEXLS" before calling DeliveryListDoKinds.
    ''' </summary>
    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click


        If ProSinMdl01.Para = "NOCMB" Then

        End If

        If ProSinMdl01.Para = "CMB" Then
            ExpTableStru.PIQT = "SAINVXLS"

            CmbRcChoose()

        End If

        If ProSinMdl01.Para = "ADVISE" Then

            If ProSinMdl01.Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                ExpTableStru.PRTFORM = "ADVISEXLS"
                ProSinMdl01.Para2 = "ADVISEXLS"
                DeliveryListDoKinds()


            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If

        End If

        If ProSinMdl01.Para = "PIMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "MEA"
                ProSinMdl01.Para2 = "MEAXLS"


            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If
        End If
        If ProSinMdl01.Para = "PKBTHMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "BTHMEA"
                ProSinMdl01.Para2 = "MEABTHXLS"

            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If


        End If
    End Sub

    ''' <summary>
    ''' In ADVISE, when Rs1 has records, this calls the same DeliveryListDoKinds as Cmd03 but with
    ''' Para2 "ADVISEPRT".
    ''' </summary>
    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click

        If ProSinMdl01.Para = "NOCMB" Then

        End If

        If ProSinMdl01.Para = "CMB" Then

        End If

        If ProSinMdl01.Para = "ADVISE" Then

            If ProSinMdl01.Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                ProSinMdl01.Para2 = "ADVISEPRT"
                DeliveryListDoKinds()


            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If

        End If
        If ProSinMdl01.Para = "PIMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "MEA"
                ProSinMdl01.Para2 = "MEAPRT"

            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If


        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then
            If ProSinMdl01.Rs12.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "BTHMEA"
                ProSinMdl01.Para2 = "MEABTHPRT"

            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If

        End If

    End Sub

    ''' <summary>
    ''' The exit button for the six-button modes. Each recordset is closed before its connection,
    ''' and its RsOp flag is then set to "N". After that the form closes and EXPALL is shown again.
    ''' </summary>
    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click


        If ProSinMdl01.Para = "NOCMB" Then

        End If
        If ProSinMdl01.Para = "CMB" Then

        End If


        If ProSinMdl01.Para = "ADVISE" Then


            ' ADVISE closes four recordset and connection pairs (1, 2, 8, 6). Rs1 is the one the
            ' other handlers in this file test.
            ProSinMdl01.Rs1.Close()
            ProSinMdl01.Conn1.Close()
            ProSinMdl01.RsOp1 = "N"

            ProSinMdl01.Rs2.Close()
            ProSinMdl01.Conn2.Close()
            ProSinMdl01.RsOp2 = "N"

            ProSinMdl01.Rs8.Close()
            ProSinMdl01.Conn8.Close()
            ProSinMdl01.RsOp8 = "N"

            ProSinMdl01.Rs6.Close()
            ProSinMdl01.Conn6.Close()
            ProSinMdl01.RsOp6 = "N"

            Me.Close()

            EXPALL.Show()

        End If

        ' PIMEA and PKBTHMEA close only Rs12 and Conn12, the pair their handlers test.
        If ProSinMdl01.Para = "PIMEA" Then
            ProSinMdl01.Rs12.Close()
            ProSinMdl01.Conn12.Close()
            ProSinMdl01.RsOp12 = "N"
            Me.Close()

            EXPALL.Show()
        End If
        If ProSinMdl01.Para = "PKBTHMEA" Then
            ProSinMdl01.Rs12.Close()
            ProSinMdl01.Conn12.Close()
            ProSinMdl01.RsOp12 = "N"
            Me.Close()

            EXPALL.Show()
        End If

    End Sub

    Private Sub Cmd06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd06.Click
        If ProSinMdl01.Para = "NOCMB" Then

        End If

        If ProSinMdl01.Para = "CMB" Then

        End If


        If ProSinMdl01.Para = "PIMEA" Then

        End If


        If ProSinMdl01.Para = "PKBTHMEA" Then

        End If
    End Sub

    ''' <summary>
    ''' The exit button for NOCMB and CMB. Unlike the Cmd05 branches, it closes no recordsets or
    ''' connections before closing the form and showing EXPALL.
    ''' </summary>
    Private Sub Cmd07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd07.Click

        If ProSinMdl01.Para = "NOCMB" Then
            Me.Close()

            EXPALL.Show()

        End If

        If ProSinMdl01.Para = "CMB" Then
            Me.Close()

            EXPALL.Show()

        End If

        If ProSinMdl01.Para = "PIMEA" Then

        End If


        If ProSinMdl01.Para = "PKBTHMEA" Then

        End If

    End Sub

    Private Sub Cmd08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd08.Click
        If ProSinMdl01.Para = "CMB" Then

        End If

        If ProSinMdl01.Para = "PIMEA" Then

        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then

        End If

    End Sub

    Private Sub Cmd09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd09.Click
        If ProSinMdl01.Para = "CMB" Then

        End If

        If ProSinMdl01.Para = "PIMEA" Then

        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then

        End If

    End Sub

    ''' <summary>
    ''' In CMB this sets Para2 to "CMBRCAD" before calling CmbRcrdAddAmd. FormReNew does not
    ''' position this button in any mode.
    ''' </summary>
    Private Sub Cmd010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd010.Click

        If ProSinMdl01.Para = "CMB" Then

            ProSinMdl01.Para2 = "CMBRCAD"

            CmbRcrdAddAmd()

        End If

        If ProSinMdl01.Para = "PIMEA" Then

        End If

        If ProSinMdl01.Para = "PKBTHMEA" Then

        End If

    End Sub
End Class
