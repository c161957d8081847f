' Drives a menu form of two rows of four buttons whose captions and actions depend on the shared
' mode ProSinMdl01.Para ("NOCMB" or "CMB") and on ProSinMdl01.CaseType. Load sizes the form from
' the shared screen ratios and calls FormReNew, which lays out Cmd00 to Cmd07 and sets their
' captions. Each click handler then writes selector strings such as PIQT and PRTFORM into
' ExpTableStru before handing off to a chooser, copy or print routine. Recordsets and connections
' live in ProSinMdl01 as numbered slots, each with an RsOp flag that is "Y" while open. CMB
' handlers close slot 1 before acting, and the merged-list handlers read slot 7's current record
' and then close it. Leaving the menu closes this form and shows EXPALL or a print form.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OldPiDir and NewPiDir are both set from ProSinMdl01.DistDir during Load, so they start
    ''' equal.
    ''' </summary>
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim TxtR1Show As String
    ''' <summary>
    ''' Set to "Y" each time FormReNew runs.
    ''' </summary>
    Dim FSTPRT As String

    Public Sub TEXTX()
    End Sub
    ''' <summary>
    ''' Empty; Load calls it after FormBgn is back to "N", so code added here runs outside that
    ''' span.
    ''' </summary>
    Public Sub ControlHide2()
    End Sub

    ''' <summary>
    ''' Closes each shared recordset/connection pair whose RsOp flag is "Y", recordset before its
    ''' connection, then clears the flag. Slot Auto is reset to "N" and slots 1 to 10 to "", but
    ''' either value fails the "Y" test, so a repeat call does not close the same pair twice. Slots
    ''' are checked independently, and an already closed slot is simply skipped.
    ''' </summary>
    Public Sub CloseRsConn()
        If ProSinMdl01.RsOpAuto = "Y" Then
            ProSinMdl01.RsAuto.Close()
            ProSinMdl01.ConnAuto.Close()
            ProSinMdl01.RsOpAuto = "N"
        End If
        If ProSinMdl01.RsOp1 = "Y" Then
            ProSinMdl01.Rs1.Close()
            ProSinMdl01.Conn1.Close()
            ProSinMdl01.RsOp1 = ""
        End If
        If ProSinMdl01.RsOp2 = "Y" Then
            ProSinMdl01.Rs2.Close()
            ProSinMdl01.Conn2.Close()
            ProSinMdl01.RsOp2 = ""
        End If
        If ProSinMdl01.RsOp3 = "Y" Then
            ProSinMdl01.Rs3.Close()
            ProSinMdl01.Conn3.Close()
            ProSinMdl01.RsOp3 = ""
        End If
        If ProSinMdl01.RsOp4 = "Y" Then
            ProSinMdl01.Rs4.Close()
            ProSinMdl01.Conn4.Close()
            ProSinMdl01.RsOp4 = ""
        End If

        If ProSinMdl01.RsOp5 = "Y" Then
            ProSinMdl01.Rs5.Close()
            ProSinMdl01.Conn5.Close()
            ProSinMdl01.RsOp5 = ""
        End If
        If ProSinMdl01.RsOp6 = "Y" Then
            ProSinMdl01.Rs6.Close()
            ProSinMdl01.Conn6.Close()
            ProSinMdl01.RsOp6 = ""
        End If

        If ProSinMdl01.RsOp7 = "Y" Then
            ProSinMdl01.Rs7.Close()
            ProSinMdl01.Conn7.Close()
            ProSinMdl01.RsOp7 = ""
        End If
        If ProSinMdl01.RsOp8 = "Y" Then
            ProSinMdl01.Rs8.Close()
            ProSinMdl01.Conn8.Close()
            ProSinMdl01.RsOp8 = ""
        End If
        If ProSinMdl01.RsOp9 = "Y" Then
            ProSinMdl01.Rs9.Close()
            ProSinMdl01.Conn9.Close()
            ProSinMdl01.RsOp9 = ""
        End If
        If ProSinMdl01.RsOp10 = "Y" Then
            ProSinMdl01.Rs10.Close()
            ProSinMdl01.Conn10.Close()
            ProSinMdl01.RsOp10 = ""
        End If
    End Sub
    Private Sub ExpStJalrinexInv_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' FormBgn is "Y" only for the span of ControlHide and CHANGETEXTBOXSTYLE, and back to "N"
        ' before the rest of Load.
        ProSinMdl01.FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        ProSinMdl01.FormBgn = "N"
        ControlHide2()
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        EXPALL.Visible = False
        ' Pins the form to the top-left corner and sizes it to a 9600 by 7200 base, scaled by
        ' ScrRate2 for width and ScrRate for height; FormReNew repeats the same geometry.
        Top = ProSinMdl01.ScrRate * 0
        Left = ProSinMdl01.ScrRate2 * 0
        Me.Height = ProSinMdl01.ScrRate * 7200
        Me.Width = ProSinMdl01.ScrRate2 * 9600
        OldPiDir = ProSinMdl01.DistDir
        NewPiDir = ProSinMdl01.DistDir
        ' Only these three Para values build the menu; any other value leaves the buttons as
        ' ControlHide set them. ADVISE goes through FormReNew but matches neither of its branches,
        ' so it gets the common setup and no captions.
        If ProSinMdl01.Para = "NOCMB" Then
            FormReNew()
        End If
        If ProSinMdl01.Para = "CMB" Then
            FormReNew()
        End If
        If ProSinMdl01.Para = "ADVISE" Then
            FormReNew()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the menu for the current Para: resets MTN and Cmd0Trn in ExpTableStru, reshows and
    ''' resizes the form, then lays out the buttons and captions for NOCMB or CMB.
    ''' </summary>
    Sub FormReNew()
        ExpTableStru.MTN = "N"
        ControlHide()
        Me.Visible = True
        Top = ProSinMdl01.ScrRate * 0
        Left = ProSinMdl01.ScrRate2 * 0
        Me.Height = ProSinMdl01.ScrRate * 7200
        Me.Width = ProSinMdl01.ScrRate2 * 9600
        FSTPRT = "Y"
        ExpTableStru.Cmd0Trn = "1"

        If ProSinMdl01.Para = "NOCMB" Then
            Me.Text = "目前操作的是 " & ExpTableStru.PINO

            Dim X As Integer

            ' Row one: four equal buttons of 9600 / 4 = 2400 base units side by side at top 0; for
            ' X = 2 the left edge is ScrRate2 * 2 * 2400 = 4800 * ScrRate2.
            For X = 0 To 3
                Me.Controls("Cmd0" & X).Visible = True
                Me.Controls("Cmd0" & X).Top = ProSinMdl01.ScrRate * 0
                Me.Controls("Cmd0" & X).Left = ProSinMdl01.ScrRate2 * X * 9600 / 4
                Me.Controls("Cmd0" & X).Height = ProSinMdl01.ScrRate * 400
                Me.Controls("Cmd0" & X).Width = ProSinMdl01.ScrRate2 * 9600 / 4
            Next X
            Cmd00.Text = "PI修改單價品名編號"
            Cmd01.Text = "INVOICE修改單價品名編號"
            ' Because of the leading <> "RT" test, the ST, STB and STM terms add nothing: the
            ' caption appears for every CaseType except RT. Cmd02_Click uses the same test, so the
            ' blank button does nothing.
            If ProSinMdl01.CaseType <> "RT" _
             Or ProSinMdl01.CaseType = "ST" _
               Or ProSinMdl01.CaseType = "STB" _
                Or ProSinMdl01.CaseType = "STM" Then
                Cmd02.Text = "印CBC..等[單一批裝箱單]"
            Else
                Cmd02.Text = ""
            End If
            If ProSinMdl01.CaseType = "ST" _
                Or ProSinMdl01.CaseType = "STB" _
                Or ProSinMdl01.CaseType = "STM" Then
                Cmd03.Text = "不出貨設定, 移批"
            Else
                Cmd03.Text = ""
            End If

            ' Row two repeats the layout at top 400 * ScrRate, mapping X = 4 to 7 onto columns 0
            ' to 3 through X - 4.
            For X = 4 To 7
                Me.Controls("Cmd0" & X).Visible = True
                Me.Controls("Cmd0" & X).Top = ProSinMdl01.ScrRate * 400
                Me.Controls("Cmd0" & X).Left = ProSinMdl01.ScrRate2 * (X - 4) * 9600 / 4
                Me.Controls("Cmd0" & X).Height = ProSinMdl01.ScrRate * 400
                Me.Controls("Cmd0" & X).Width = ProSinMdl01.ScrRate2 * 9600 / 4
            Next X
            If ProSinMdl01.CaseType = "ST" _
                Or ProSinMdl01.CaseType = "STB" _
                Or ProSinMdl01.CaseType = "STM" Then
                Cmd04.Text = "裝船文件附註條件COPY"
                Cmd05.Text = ""
            Else
                Cmd04.Text = ""
                Cmd05.Text = ""
            End If


            ' Both branches leave Cmd06 blank, and Cmd05 is blank for every case type; these
            ' buttons stay visible, but their click handlers are empty.
            If ProSinMdl01.CaseType = "ST" _
                Or ProSinMdl01.CaseType = "STB" _
                Or ProSinMdl01.CaseType = "STM" Then
                Cmd06.Text = ""
            Else
                Cmd06.Text = ""
            End If
            Cmd07.Text = "結    束"
        End If
        ' Merged mode uses the same two-row grid; Cmd02, Cmd04, Cmd05 and Cmd06 are blank, and
        ' Cmd03 gets a caption only for ST, STB and STM.
        If ProSinMdl01.Para = "CMB" Then
            Me.Text = "目前操作的是[合併兩批以上的裝箱單} 出貨 "

            Dim X As Integer

            For X = 0 To 3
                Me.Controls("Cmd0" & X).Visible = True
                Me.Controls("Cmd0" & X).Top = ProSinMdl01.ScrRate * 0
                Me.Controls("Cmd0" & X).Left = ProSinMdl01.ScrRate2 * X * 9600 / 4
                Me.Controls("Cmd0" & X).Height = ProSinMdl01.ScrRate * 400
                Me.Controls("Cmd0" & X).Width = ProSinMdl01.ScrRate2 * 9600 / 4
            Next X
            Cmd00.Text = "多批裝箱單合併出貨"
            Cmd01.Text = "INVOICE修改單價品名編號"
            Cmd02.Text = ""
            If ProSinMdl01.CaseType = "ST" _
                Or ProSinMdl01.CaseType = "STB" _
                Or ProSinMdl01.CaseType = "STM" Then
                Cmd03.Text = "裝船文件附註條件COPY[合併]"
            Else
                Cmd03.Text = ""
            End If

            For X = 4 To 7
                Me.Controls("Cmd0" & X).Visible = True
                Me.Controls("Cmd0" & X).Top = ProSinMdl01.ScrRate * 400
                Me.Controls("Cmd0" & X).Left = ProSinMdl01.ScrRate2 * (X - 4) * 9600 / 4
                Me.Controls("Cmd0" & X).Height = ProSinMdl01.ScrRate * 400
                Me.Controls("Cmd0" & X).Width = ProSinMdl01.ScrRate2 * 9600 / 4
            Next X
            Cmd04.Text = ""
            Cmd05.Text = ""
            Cmd06.Text = ""
            Cmd07.Text = "結    束"
        End If
    End Sub

    Private Sub Cmd00_Click(sender As System.Object, e As System.EventArgs) Handles Cmd00.Click
        ' In NOCMB mode PIQT selects the task for PiQtRcChoose. In CMB mode slot 1 is released
        ' first and its flag set to "N" so CloseRsConn skips it, then PIQT, PRTFORM and TxtR1Show
        ' are set before CmbRcChoose runs.
        If ProSinMdl01.Para = "NOCMB" Then
            ExpTableStru.PIQT = "DOCA"
            PiQtRcChoose()
        End If
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ExpTableStru.PIQT = "CMB"
            ' Para is written back with the value it already holds.
            ProSinMdl01.Para = "CMB"
            ExpTableStru.PRTFORM = "CMBSTM"
            TxtR1Show = "CMBRCRD"
            CmbRcChoose()
        End If
    End Sub

    Private Sub Cmd01_Click(sender As System.Object, e As System.EventArgs) Handles Cmd01.Click
        ' Same flow as Cmd00_Click with PIQT "INVEDIT" in both modes; in CMB mode PRTFORM becomes
        ' "INV".
        If ProSinMdl01.Para = "NOCMB" Then
            ExpTableStru.PIQT = "INVEDIT"
            PiQtRcChoose()
        End If
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ExpTableStru.PIQT = "INVEDIT"
            ProSinMdl01.Para = "CMB"
            ExpTableStru.PRTFORM = "INV"
            TxtR1Show = "CMBRCRD"
            CmbRcChoose()
        End If
    End Sub

    Private Sub Cmd02_Click(sender As System.Object, e As System.EventArgs) Handles Cmd02.Click
        ' Acts only where FormReNew gave Cmd02 a caption, that is NOCMB with CaseType not RT; PIQT
        ' and PRTFORM are both "XLSCBC".
        If ProSinMdl01.Para = "NOCMB" Then
            If ProSinMdl01.CaseType <> "RT" _
              Or ProSinMdl01.CaseType = "ST" _
               Or ProSinMdl01.CaseType = "STB" _
                Or ProSinMdl01.CaseType = "STM" Then
                ExpTableStru.PIQT = "XLSCBC"
                ExpTableStru.PRTFORM = "XLSCBC"
                PiQtRcChoose()
            End If
        End If
    End Sub

    Private Sub Cmd03_Click(sender As System.Object, e As System.EventArgs) Handles Cmd03.Click
        ' NOCMB with ST, STB or STM sends "PKGA" to PiQtRcChoose.
        If ProSinMdl01.Para = "NOCMB" Then
            If ProSinMdl01.CaseType = "ST" _
              Or ProSinMdl01.CaseType = "STB" _
               Or ProSinMdl01.CaseType = "STM" Then
                ExpTableStru.PIQT = "PKGA"
                ExpTableStru.PRTFORM = "PKGA"
                PiQtRcChoose()
            End If
        End If
        ' Slot 1 is closed for every case type, but the remark copy runs only for ST, STB and STM,
        ' with PIQT "CMB" where Cmd04_Click passes "NOCMB"; both use PRTFORM "TRMCOPY".
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            If ProSinMdl01.CaseType = "ST" _
         Or ProSinMdl01.CaseType = "STB" _
          Or ProSinMdl01.CaseType = "STM" Then
                ExpTableStru.PIQT = "CMB"
                ExpTableStru.PRTFORM = "TRMCOPY"
                ShippingDocRemarkCopy()
            End If
        End If
    End Sub

    Private Sub Cmd04_Click(sender As System.Object, e As System.EventArgs) Handles Cmd04.Click
        If ProSinMdl01.Para = "NOCMB" Then
            If ProSinMdl01.CaseType = "ST" _
             Or ProSinMdl01.CaseType = "STB" _
              Or ProSinMdl01.CaseType = "STM" Then
                ExpTableStru.PIQT = "NOCMB"
                ExpTableStru.PRTFORM = "TRMCOPY"
                ShippingDocRemarkCopy()
            End If
        End If
    End Sub

    Private Sub Cmd05_Click(sender As System.Object, e As System.EventArgs) Handles Cmd05.Click
    End Sub

    Private Sub Cmd06_Click(sender As System.Object, e As System.EventArgs) Handles Cmd06.Click
    End Sub

    Private Sub Cmd07_Click(sender As System.Object, e As System.EventArgs) Handles Cmd07.Click
        ' Closes this form and shows EXPALL again, which Load hid; in CMB mode slot 1 is released
        ' first.
        If ProSinMdl01.Para = "NOCMB" Then
            Me.Close()
            EXPALL.Show()
        End If
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub Cmd08_Click(sender As System.Object, e As System.EventArgs) Handles Cmd08.Click
    End Sub

    Private Sub Cmd09_Click(sender As System.Object, e As System.EventArgs) Handles Cmd09.Click
    End Sub

    Private Sub Cmd010_Click(sender As System.Object, e As System.EventArgs) Handles Cmd010.Click
        ' Cmd010 is not placed by FormReNew; in CMB mode it frees slot 1, sets Para2 to "CMBRCAD"
        ' and hands off to CmbRcrdAddAmd.
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ProSinMdl01.Para2 = "CMBRCAD"
            CmbRcrdAddAmd()
        End If
    End Sub

    Private Sub Cmd011_Click(sender As System.Object, e As System.EventArgs) Handles Cmd011.Click
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ' Starts the merge from the current record of Rs7, which must already be open. An
            ' empty recordset, or a blank PI01, BTH01 or DPT01 after trimming, stops with a
            ' message and changes nothing.
            If ProSinMdl01.Rs7.RecordCount > 0 Then
                If Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "") <> "" _
                       And Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "") <> "" _
                         And Trim(ProSinMdl01.Rs7.Fields("DPT01").Value & "") <> "" Then
                    ProSinMdl01.CC = "CMB"
                    ExpTableStru.PINO = Trim(ProSinMdl01.Rs7.Fields("PI01").Value)
                    ' The packing number is batch then PI: BTH01 "B2" and PI01 "P100" give PKNO
                    ' "B2P100". The O-prefixed copies start equal to the new values.
                    ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value) & Trim(ProSinMdl01.Rs7.Fields("PI01").Value)
                    ExpTableStru.OPINO = ExpTableStru.PINO
                    ExpTableStru.OPKNO = ExpTableStru.PKNO
                    ExpTableStru.AdoPkFile()
                    ' InvKind is "CMB" only for the duration of AdoInFile and is cleared right
                    ' after, so later code sees it empty.
                    InvKind = "CMB" : ExpOdrToHistory.AdoInFile() : InvKind = ""
                    DoCmbOperation()
                Else
                    MsgBox("為首的 P/I 編號或部門或批次沒有填, 無法進行合併作業 !!!!")
                End If
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd012_Click(sender As System.Object, e As System.EventArgs) Handles Cmd012.Click
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ' The key fields are read from Rs7 before it is closed, since a closed recordset
            ' cannot be read. Slot 7 is then released and its flag set to "N", this form closes,
            ' and ExpPkInvPrt opens with PRTFORM "PKPRNT".
            If ProSinMdl01.Rs7.RecordCount > 0 Then
                ExpTableStru.PINO = Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "")
                ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "") & Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "")
                ExpTableStru.PKTRN = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "")
                ExpTableStru.PIQT = "CMB"
                ExpTableStru.PRTFORM = "PKPRNT"
                ProSinMdl01.Rs7.Close()
                ProSinMdl01.Conn7.Close()
                ProSinMdl01.RsOp7 = "N"
                Me.Close()
                ExpPkInvPrt.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd013_Click(sender As System.Object, e As System.EventArgs) Handles Cmd013.Click
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ' Identical to Cmd012_Click except that PRTFORM is "INPRNT".
            If ProSinMdl01.Rs7.RecordCount > 0 Then
                ExpTableStru.PINO = Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "")
                ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "") & Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "")
                ExpTableStru.PKTRN = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "")
                ExpTableStru.PIQT = "CMB"
                ExpTableStru.PRTFORM = "INPRNT"
                ProSinMdl01.Rs7.Close()
                ProSinMdl01.Conn7.Close()
                ProSinMdl01.RsOp7 = "N"
                Me.Close()
                ExpPkInvPrt.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd014_Click(sender As System.Object, e As System.EventArgs) Handles Cmd014.Click
        If ProSinMdl01.Para = "CMB" Then
            If ProSinMdl01.RsOp1 = "Y" Then
                ProSinMdl01.Rs1.Close()
                ProSinMdl01.Conn1.Close()
                ProSinMdl01.RsOp1 = "N"
            End If
            ' Same read-then-close sequence as the two print handlers, with PRTFORM "JALRINEX".
            If ProSinMdl01.Rs7.RecordCount > 0 Then
                ExpTableStru.PINO = Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "")
                ExpTableStru.PKNO = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "") & Trim(ProSinMdl01.Rs7.Fields("PI01").Value & "")
                ExpTableStru.PKTRN = Trim(ProSinMdl01.Rs7.Fields("BTH01").Value & "")
                ExpTableStru.PIQT = "CMB"
                ExpTableStru.PRTFORM = "JALRINEX"
                ' This closes like the print buttons, clears KillMdb and shows the JALRINEX print form.
                ProSinMdl01.Rs7.Close()
                ProSinMdl01.Conn7.Close()
                ProSinMdl01.RsOp7 = "N"
                Me.Close()
                ' KillMdb is emptied after this form closes and before ExpOrigin is shown; the
                ' other two print handlers leave it untouched.
                ExpOdrToHistory.KillMdb = ""
                ExpOrigin.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

End Class
