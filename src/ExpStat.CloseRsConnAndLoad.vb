' An order-and-shipment statistics screen whose title and button captions are chosen at load from
' the shared Para value, which can be CSBUY, FABUY or TOTAL. Five buttons laid across the top
' either store a mode code in Para3 and call ChooseKinds, or leave the screen. Leaving goes
' through CloseRsConn, closes the form and shows EXPALL. Twenty recordset/connection pairs are
' tracked by RsOp flags, where "Y" marks a pair as open; load clears every flag before any button
' can run.
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

#Region "變數設定"

    ''' <summary>
    ''' Graphics created from Pic1 at load; it paints straight onto Pic1's surface, so anything
    ''' drawn through it is not redrawn when Pic1 repaints.
    ''' </summary>
    Dim g As System.Drawing.Graphics

#End Region

    Public Sub TEXTX()

    End Sub

    Public Sub ControlHide2()

    End Sub

#Region "關閉 RECORESET & Connections"


    ''' <summary>
    ''' Each pair is touched only when its flag is "Y": the recordset is closed, then the flag is
    ''' cleared, so calling this twice closes nothing the second time. Pairs 1 and 3 always close
    ''' their connection. Pairs 2 and 4 through 20 close it only outside the LOCAL and AZURE modes.
    ''' </summary>
    Public Sub CloseRsConn()


        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = ""
        End If

        If RsOp2 = "Y" Then
            Rs2.Close()
            ' Example: with GoVer = "AZURE", Rs2 is closed, Conn2 stays open and RsOp2 still
            ' becomes "", so later calls skip the pair even though its connection was not closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = ""
        End If

        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If

        If RsOp4 = "Y" Then
            Rs4.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn4.Close()
            End If
            RsOp4 = ""
        End If

        If RsOp5 = "Y" Then
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn5.Close()
            End If
            RsOp5 = ""
        End If

        If RsOp6 = "Y" Then
            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = ""
        End If

        If RsOp7 = "Y" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = ""
        End If

        If RsOp8 = "Y" Then
            Rs8.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = ""
        End If


        If RsOp9 = "Y" Then
            Rs9.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn9.Close()
            End If
            RsOp9 = ""
        End If


        If RsOp10 = "Y" Then
            Rs10.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn10.Close()
            End If
            RsOp10 = ""
        End If


        If RsOp11 = "Y" Then
            Rs11.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn11.Close()
            End If
            RsOp11 = ""
        End If


        If RsOp12 = "Y" Then
            Rs12.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn12.Close()
            End If
            RsOp12 = ""
        End If


        If RsOp13 = "Y" Then
            Rs13.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn13.Close()
            End If
            RsOp13 = ""
        End If


        If RsOp14 = "Y" Then
            Rs14.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn14.Close()
            End If
            RsOp14 = ""
        End If


        If RsOp15 = "Y" Then
            Rs15.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn15.Close()
            End If
            RsOp15 = ""
        End If


        If RsOp16 = "Y" Then
            Rs16.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn16.Close()
            End If
            RsOp16 = ""
        End If


        If RsOp17 = "Y" Then
            Rs17.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn17.Close()
            End If
            RsOp17 = ""
        End If


        If RsOp18 = "Y" Then
            Rs18.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn18.Close()
            End If
            RsOp18 = ""
        End If


        If RsOp19 = "Y" Then
            Rs19.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn19.Close()
            End If
            RsOp19 = ""
        End If


        If RsOp20 = "Y" Then
            Rs20.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn20.Close()
            End If
            RsOp20 = ""
        End If


    End Sub

#End Region

#Region "回主畫面"


    ''' <summary>
    ''' Same order as CmdReturn0 and Cmd04: release recordsets while the form still exists, close
    ''' it, then bring EXPALL back.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

#End Region


#Region "相關Load&More"

    Private Sub ExpStat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ImeMode() = System.Windows.Forms.ImeMode.Alpha

        CHANGETEXTBOXSTYLE()

        ' Must run after the form's controls exist, because it binds g to Pic1's current window.
        g = Pic1.CreateGraphics

        ' Vertical values scale by ScrRate and horizontal ones by ScrRate2, so the form is 7200 by
        ' 9600 base units, placed at the top-left corner.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' Starting every flag empty means CloseRsConn skips all twenty pairs until something sets
        ' a flag to "Y".
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""
        RsOp11 = ""
        RsOp12 = ""
        RsOp13 = ""
        RsOp14 = ""
        RsOp15 = ""
        RsOp16 = ""
        RsOp17 = ""
        RsOp18 = ""
        RsOp19 = ""
        RsOp20 = ""


        ' Any Para value other than these three leaves the title unchanged.
        If Para = "CSBUY" Then
            Me.Text = "客戶下單出貨統計"
        End If

        If Para = "FABUY" Then
            Me.Text = "工廠下單出貨統計"
        End If

        If Para = "TOTAL" Then
            Me.Text = "總體下單出貨統計"
        End If


        FormReNew()

    End Sub

    ''' <summary>
    ''' Hides controls through ControlHide, then shows Cmd00 to Cmd04 as one row of equal buttons
    ''' and captions them according to Para.
    ''' </summary>
    Public Sub FormReNew()

        Dim i As Integer

        ControlHide()

        For i = 0 To 4
            ' Buttons are found by the name "Cmd0" & i, so the control names must match exactly,
            ' or the lookup yields Nothing and this line fails.
            Me.Controls("Cmd0" & i).Visible = True
            Me.Controls("Cmd0" & i).Top = ScrRate * 0
            ' Example: for i = 2, Left is ScrRate2 * 3840 and Width is ScrRate2 * 1920, so the
            ' five buttons exactly fill the 9600-unit width.
            Me.Controls("Cmd0" & i).Left = ScrRate2 * i * 9600 / 5
            Me.Controls("Cmd0" & i).Height = ScrRate * 400
            Me.Controls("Cmd0" & i).Width = ScrRate2 * 9600 / 5
        Next i

        ' Each Para value gives query-period, recompute-period, query-all and recompute-all
        ' captions for its scope; an unknown Para keeps the designer captions.
        If Para = "CSBUY" Then
            Cmd00.Text = "查詢某段期間[客戶]"
            Cmd01.Text = "重算某段期間[客戶]"
            Cmd02.Text = "查詢全部[客戶]"
            Cmd03.Text = "重算全部[客戶]"
            Cmd04.Text = "結    束"
        End If

        If Para = "FABUY" Then
            Cmd00.Text = "查詢某段期間[工廠]"
            Cmd01.Text = "重算某段期間[工廠]"
            Cmd02.Text = "查詢全部[工廠]"
            Cmd03.Text = "重算全部[工廠]"
            Cmd04.Text = "結    束"
        End If

        If Para = "TOTAL" Then
            Cmd00.Text = "查詢某段期間[總體]"
            Cmd01.Text = "重算某段期間[總體]"
            Cmd02.Text = "查詢全部[總體]"
            Cmd03.Text = "重算全部[總體]"
            Cmd04.Text = "結    束"

        End If

    End Sub

#End Region

#Region "Cmdn"

    ''' <summary>
    ''' Cmd00 to Cmd03 differ only in the Para3 code they set before ChooseKinds runs: CHKYEAR and
    ''' TFRYEAR for a period, CHKALL and TFRALL for everything.
    ''' </summary>
    Private Sub Cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        Para3 = "CHKYEAR"
        ChooseKinds()
    End Sub

    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        Para3 = "TFRYEAR"
        ChooseKinds()
    End Sub

    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        Para3 = "CHKALL"
        ChooseKinds()
    End Sub

    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        Para3 = "TFRALL"
        ChooseKinds()
    End Sub

    ''' <summary>
    ''' Same exit path as the two return buttons.
    ''' </summary>
    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click

    End Sub

    Private Sub Cmd06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd06.Click

    End Sub

#End Region

End Class
