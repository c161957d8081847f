' Lays out and runs a lookup form whose controls and behaviour depend on the shared Para mode
' value. CSCNFA and ODQTSTAT show number-entry rows plus country and customer filters, while
' ALLCSCNFA skips the layout and goes straight to showing all data items. Load positions controls
' by scaling fixed units with ScrRate and ScrRate2, then opens the data sources for the chosen
' mode. CmdDo turns the entered fields into the shared search values MdbIndex, MNBR, MCSTM and
' CsCnFlds before calling the check routines, and CmdMore pages backward through RsQtst using the
' AA and BB counters. Closing through CmdEnd or CmdReturn0 hands control back to the EXPALL form,
' which Load hides on entry.
Imports System.Data.SqlClient
Imports ADODB
Imports JRO
Imports ADOX
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.DirectoryServices


Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field index read by Text1_KeyDownold: the target control's name is "Text1" followed by this
    ''' number, so 0 names Text10 and 40 names Text140.
    ''' </summary>
    Dim T1 As Integer
    Dim BeginShow As String
    Dim TxtR1Show As String
    ''' <summary>
    ''' Search key set by CmdDo to NBR, OURNBR or PINBR, depending on which number box is the first
    ''' non-blank one.
    ''' </summary>
    Dim MdbIndex As String
    ''' <summary>
    ''' Number of records CmdMore steps back from the last MNBR match when MCSTM holds a customer or
    ''' country filter.
    ''' </summary>
    Dim NPassTrn As Double

    Dim OMFA As String
    Dim FADO, CNDO, CSDO, ALLDO As String
    Dim Fa1Rec, CsItemRec, CnItemRec, AllItemRec As Object

    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    Public Sub TEXTX()

    End Sub


    ''' <summary>
    ''' Load hides EXPALL, so leaving through this button must make it enabled and visible again.
    ''' </summary>
    Private Sub CmdEnd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdEnd.Click
        Me.Close()
        EXPALL.Enabled = True
        EXPALL.Show()
    End Sub
    ''' <summary>
    ''' Pages backward from the last record matching MNBR. With a filter in MCSTM the step is
    ''' NPassTrn; without one it is 15 times AA. With AA=1 the first click moves back 15 rows, and
    ''' the next click, with AA=2, moves back 30. Both moves are measured from the last match, not
    ''' from the current row.
    ''' </summary>
    Private Sub CmdMore__Click(sender As System.Object, e As System.EventArgs) Handles CmdMore.Click
        If Trim(MCSTM) <> "" Then
            RsQtst.Seek(MNBR, SeekEnum.adSeekLastEQ)
            RsQtst.Move(-NPassTrn)
            ' BB counts the remaining pages. At BB=2 the button stays visible and BB drops to 1;
            ' the next click sees BB=1, hides the button and drops BB to 0. The seek and move
            ' above run whatever BB holds; only the counters and the button are guarded.
            If BB >= 1 Then
                If BB > 1 Then
                    CmdMore.Visible = True
                Else
                    CmdMore.Visible = False
                End If
                BB = BB - 1
                AA = AA + 1
            End If
        Else
            RsQtst.Seek(MNBR, SeekEnum.adSeekLastEQ)
            RsQtst.Move(-(15 * AA))
            If BB >= 1 Then
                If BB > 1 Then
                    CmdMore.Visible = True
                Else
                    CmdMore.Visible = False
                End If
                BB = BB - 1
                AA = AA + 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the ALLCSCNFA mode has cleanup here; in any other mode the click does nothing.
    ''' </summary>
    Private Sub CmdReturn0__Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn0.Click
        If Para = "ALLCSCNFA" Then
            RsAuto.Close()
            ' The connection is closed only for GoVer values other than LOCAL and AZURE; in those
            ' two cases only the recordset is closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ConnAuto.Close()
            End If
            ' Resetting the open flags records that the recordsets are closed. Rs5 is closed only
            ' when its flag shows it was opened.
            RsOpAuto = "N"
            If RsOp5 = "Y" Then
                Rs5.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn5.Close()
                End If
                RsOp5 = "N"
            End If
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub ExpMdbChk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EXPALL.Visible = False

        Call ControlHide() '先 隱藏 所有 控制 項 !!!
        CHANGETEXTBOXSTYLE()

        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = True

        ' Positions and sizes are fixed units scaled by ScrRate vertically and ScrRate2
        ' horizontally, so the form is 7200 by 9600 units before scaling.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        Dim A As Integer = 0
        ' Exact-number mode: four label and textbox rows, for the original factory, company,
        ' customer and plant numbers.
        If Para = "CSCNFA" Then
            OCSTM = ""
            OCNTY = ""
            RsOp5 = ""
            ' Controls are looked up by name, so LblNbr0 to LblNbr3 and TxtNbr0 to TxtNbr3 must be
            ' direct children of the form; a missing name returns Nothing and the property access
            ' throws. Row A sits at 250 times A, so row 2 starts at ScrRate times 500.
            For A = 0 To 3
                Controls("LblNbr" & A).Visible = True
                Controls("LblNbr" & A).Font = New Font("細明體", FontRate * 9)
                Controls("LblNbr" & A).Left = ScrRate2 * 0
                Controls("LblNbr" & A).Top = ScrRate * 0 + ScrRate * 250 * A
                Controls("LblNbr" & A).Height = ScrRate * 250
                Controls("LblNbr" & A).Width = ScrRate2 * 1200

                Controls("TxtNbr" & A).Visible = True
                Controls("TxtNbr" & A).Font = New Font("細明體", FontRate * 9)
                Controls("TxtNbr" & A).Left = ScrRate2 * 1200
                Controls("TxtNbr" & A).Top = ScrRate * 0 + ScrRate * 250 * A
                Controls("TxtNbr" & A).Height = ScrRate * 250
                Controls("TxtNbr" & A).Width = ScrRate2 * 1800
                Controls("TxtNbr" & A).Text = ""
            Next

            LblNbr0.Text = "請輸原廠編號"
            LblNbr1.Text = "或輸公司編號"
            LblNbr2.Text = "或輸客戶編號"
            LblNbr3.Text = "或輸工廠編號"

            LblExp20.Visible = True
            LblExp20.Font = New Font("細明體", FontRate * 9)
            LblExp20.Left = ScrRate2 * 3600
            LblExp20.Top = ScrRate * 0
            LblExp20.Height = ScrRate * 1000
            LblExp20.Width = ScrRate2 * 6000
            LblExp20.Text = "請輸入左述編號之一, 按 PageDown 鍵進行查詢. 編號要輸入正確的編號 !!"

            Label20.Visible = True
            Label20.Font = New Font("細明體", FontRate * 9)
            Label20.Top = ScrRate * 6100
            Label20.Left = ScrRate2 * 0
            Label20.Height = ScrRate * 300
            Label20.Width = ScrRate2 * 2000
            Label20.Text = "請輸入國家代碼:"

            TxtCnty.Visible = True
            TxtCnty.Font = New Font("細明體", FontRate * 9)
            TxtCnty.Top = ScrRate * 6100
            TxtCnty.Left = ScrRate2 * 2000
            TxtCnty.Height = ScrRate * 300
            TxtCnty.Width = ScrRate2 * 1200
            TxtCnty.Text = ""

            Label21.Visible = True
            Label21.Font = New Font("細明體", FontRate * 9)
            Label21.Top = ScrRate * 6100
            Label21.Left = ScrRate2 * 3200
            Label21.Height = ScrRate * 300
            Label21.Width = ScrRate2 * 2000
            Label21.Text = "請輸入客戶簡名:"

            TxtCstm.Visible = True
            TxtCstm.Font = New Font("細明體", FontRate * 9)
            TxtCstm.Top = ScrRate * 6100
            TxtCstm.Left = ScrRate2 * 5200
            TxtCstm.Height = ScrRate * 300
            TxtCstm.Width = ScrRate2 * 1200
            TxtCstm.Text = ""

            Label22.Visible = True
            Label22.Font = New Font("細明體", FontRate * 9)
            Label22.Top = ScrRate * 6100
            Label22.Left = ScrRate2 * 6400
            Label22.Height = ScrRate * 300
            Label22.Width = ScrRate2 * 2000
            Label22.Text = "請輸入工廠代碼:"

            Label23.Visible = True
            Label23.Font = New Font("細明體", FontRate * 9)
            Label23.Top = ScrRate * 6100
            Label23.Left = ScrRate2 * 8400
            Label23.Height = ScrRate * 300
            Label23.Width = ScrRate2 * 1200
            Label23.Text = ""

            ' CmdEnd sits at 2400 and CmdDo at 4800, each 2400 wide, so the two buttons sit side
            ' by side with no gap.
            CmdDo.Visible = True
            CmdDo.Font = New Font("細明體", FontRate * 9)
            CmdDo.Top = ScrRate * 6400
            CmdDo.Left = ScrRate2 * 2400 * 2
            CmdDo.Height = ScrRate * 400
            CmdDo.Width = ScrRate2 * 2400
            CmdDo.Text = "點此也可以進行查詢"

            CmdEnd.Visible = True
            CmdEnd.Font = New Font("細明體", FontRate * 9)
            CmdEnd.Top = ScrRate * 6400
            CmdEnd.Left = ScrRate2 * 2400 * 1
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Width = ScrRate2 * 2400
            CmdEnd.Text = "點此處結束"
            ' The data sources are opened only after the layout is built; CmdDo in this mode goes
            ' to CheckCsCnFaNbr.
            Call OpenAllMdb()
        End If

        ' Partial-number mode: three rows spaced 300 apart starting at 100, with no plant row and
        ' no CmdEnd. The instruction text states the same original-factory, company, customer
        ' priority that CmdDo applies.
        If Para = "ODQTSTAT" Then

            BeginShow = "Y"

            Dim B As Integer = 0
            For B = 0 To 2
                Controls("LblNbr" & B).Visible = True
                Controls("LblNbr" & B).Font = New Font("細明體", FontRate * 9)
                Controls("LblNbr" & B).Left = ScrRate2 * 0
                Controls("LblNbr" & B).Top = ScrRate * 100 + ScrRate * 300 * B
                Controls("LblNbr" & B).Height = ScrRate * 300
                Controls("LblNbr" & B).Width = ScrRate2 * 1200

                Controls("TxtNbr" & B).Visible = True
                Controls("TxtNbr" & B).Font = New Font("細明體", FontRate * 9)
                Controls("TxtNbr" & B).Left = ScrRate2 * 1200
                Controls("TxtNbr" & B).Top = ScrRate * 100 + ScrRate * 300 * B
                Controls("TxtNbr" & B).Height = ScrRate * 300
                Controls("TxtNbr" & B).Width = ScrRate2 * 1800
                Controls("TxtNbr" & B).Text = ""
            Next

            LblNbr0.Text = "請輸原廠編號"
            LblNbr1.Text = "或輸公司編號"
            LblNbr2.Text = "或輸客戶編號"

            LblExp20.Visible = True
            LblExp20.Font = New Font("細明體", FontRate * 9)
            LblExp20.Left = ScrRate2 * 3600
            LblExp20.Top = ScrRate * 0
            LblExp20.Height = ScrRate * 1200
            LblExp20.Width = ScrRate2 * 6000
            LblExp20.Text = "[A] 請輸入左述編號之一, 按 PageDown 鍵進行查詢. 您不一定要輸完整的編號, 系統自會搜尋類似編號 !  三種編號的優先順序為 1. 原廠 2. 公司 3. 客戶. 所以要以客戶編號查詢時, 原廠及公司編號請空白.....!   [B] 如需將範圍縮小到某個國家或更小到某一客戶時, 請將國家代碼, 客戶簡名 輸入到下面的提示格中 !!"

            Label20.Visible = True
            Label20.Font = New Font("細明體", FontRate * 9)
            Label20.Top = ScrRate * 6100
            Label20.Left = ScrRate2 * 0
            Label20.Height = ScrRate * 300
            Label20.Width = ScrRate2 * 2500
            Label20.Text = "查某國家, 請輸入國家代碼:"

            TxtCnty.Visible = True
            TxtCnty.Font = New Font("細明體", FontRate * 9)
            TxtCnty.Top = ScrRate * 6100
            TxtCnty.Left = ScrRate2 * 2500
            TxtCnty.Height = ScrRate * 300
            TxtCnty.Width = ScrRate2 * 1800
            TxtCnty.Text = ""

            Label21.Visible = True
            Label21.Font = New Font("細明體", FontRate * 9)
            Label21.Top = ScrRate * 6100
            Label21.Left = ScrRate2 * 4800
            Label21.Height = ScrRate * 300
            Label21.Width = ScrRate2 * 2500
            Label21.Text = "查某客戶, 請輸入客戶簡名:"

            TxtCstm.Visible = True
            TxtCstm.Font = New Font("細明體", FontRate * 9)
            TxtCstm.Top = ScrRate * 6100
            TxtCstm.Left = ScrRate2 * 7300
            TxtCstm.Height = ScrRate * 300
            TxtCstm.Width = ScrRate2 * 1800
            TxtCstm.Text = ""

            CmdDo.Visible = True
            CmdDo.Font = New Font("細明體", FontRate * 9)
            CmdDo.Top = ScrRate * 6400
            CmdDo.Left = ScrRate2 * 2400 * 2
            CmdDo.Height = ScrRate * 400
            CmdDo.Width = ScrRate2 * 2400
            CmdDo.Text = "點此也可以進行查詢"
            Call CallMdbFile()
        End If


        ' Show-all mode builds no entry layout. It clears the previous customer, country and plant
        ' values, opens the databases, and sets TxtR1Show and BeginShow before calling
        ' AllDataItemShow.
        If Para = "ALLCSCNFA" Then
            OCSTM = ""
            OCNTY = ""
            OMFA = ""
            RsOp5 = ""
            Call OpenAllMdb()
            TxtR1Show = "ALLCSCNFA"
            BeginShow = "Y"
            Call AllDataItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Key handler for the 41 fields Text10 to Text140, addressed through T1 rather than Index.
    ''' Because &amp; binds looser than arithmetic, "Text1" &amp; T1 - 1 with T1=5 yields Text14.
    ''' </summary>
    Private Sub Text1_KeyDownold(ByVal Index As Integer, ByVal KeyCode As Integer, ByVal Shift As Integer)

        ' In ODAD and ODAM modes, Text12 is field 2. When Text139, the special-price mark named in
        ' the message, is blank, any numeric entry there is rejected with the below-minimum-price
        ' message and cleared.
        If Para = "ODAD" Or Para = "ODAM" Then
            If T1 = 2 Then
                If Trim(Text139.Text) = "" Then
                    If IsNumeric(Text12.Text) Then
                        MsgBox("你輸入的-- 接單價 -- 已經比最低的底價還要低了 ! 如果是特價, 請於特價處輸 * 號 ! ")
                        Text12.Text = ""
                    End If
                End If
            End If
        End If

        ' These field indexes accept only a number or blank; any other text is cleared with a
        ' warning.
        If T1 = 0 Or T1 = 2 Or T1 = 3 Or T1 = 5 Or T1 = 14 Or T1 = 15 Or T1 = 16 Or T1 = 17 Or T1 = 40 Then
            If Not IsNumeric(Me.Controls("Text1" & T1).Text) And Trim(Me.Controls("Text1" & T1).Text) <> "" Then
                Me.Controls("Text1" & T1).Text = ""
                MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
            End If
        End If

        ' Key codes 38, 40 and 13 are Up, Down and Enter. Up at field 0 and Down at field 40
        ' refocus the same field, while Enter at field 40 wraps to Text10.
        If KeyCode = 38 Then
            If T1 > 0 Then
                Me.Controls("Text1" & T1 - 1).Focus()
            Else
                Text10.Focus()
            End If
        End If

        If KeyCode = 40 Then
            If T1 < 40 Then
                Me.Controls("Text1" & T1 + 1).Focus()
            Else
                Text140.Focus()
            End If
        End If

        If KeyCode = 13 Then
            If T1 < 40 Then
                Me.Controls("Text1" & T1 + 1).Focus()
            Else
                If T1 = 40 Then
                    Text10.Focus()
                End If
            End If
        End If

        ' PageDown, code 34, is refused until Text12 holds a number, and focus returns to Text12.
        If KeyCode = 34 Then
            If Not IsNumeric(Text12.Text) Or Trim(Text12.Text) = "" Then
                MsgBox("一定要輸入接單價錢 !  否則系統部會讓你繼續 !!")
                Text12.Focus()
                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' CSCNFA mode uses its own exact-number check and skips the filter logic below.
    ''' </summary>
    Private Sub CmdDo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdDo.Click
        If Para = "CSCNFA" Then
            Call CheckCsCnFaNbr()
            Exit Sub
        End If

        ' The first non-blank number box wins: TxtNbr0, then TxtNbr1, then TxtNbr2. Customer beats
        ' country as the narrowing filter; either one is stored in MCSTM, with CsCnFlds naming the
        ' field, and with neither DoCheckAll runs. For example, TxtNbr0 blank, TxtNbr1 "A12" and
        ' TxtCnty "US" give MdbIndex OURNBR, MNBR "A12", MCSTM "US" and CsCnFlds COUNTRY.
        If Trim(TxtNbr0.Text) <> "" Then
            MdbIndex = "NBR"
            MNBR = Trim(TxtNbr0.Text)
            If Trim(TxtCstm.Text) <> "" Then
                MCSTM = Trim(TxtCstm.Text)
                CsCnFlds = "CSTM"
                Call DoCheckCsCn()

            Else
                If Trim(TxtCnty.Text) <> "" Then
                    MCSTM = Trim(TxtCnty.Text)
                    CsCnFlds = "COUNTRY"
                    Call DoCheckCsCn()
                Else
                    Call DoCheckAll()
                End If
            End If

        Else
            If Trim(TxtNbr1.Text) <> "" Then
                MdbIndex = "OURNBR"
                MNBR = Trim(TxtNbr1.Text)

                If Trim(TxtCstm.Text) <> "" Then
                    MCSTM = Trim(TxtCstm.Text)
                    CsCnFlds = "CSTM"
                    Call DoCheckCsCn()
                Else
                    If Trim(TxtCnty.Text) <> "" Then
                        MCSTM = Trim(TxtCnty.Text)
                        CsCnFlds = "COUNTRY"
                        Call DoCheckCsCn()
                    Else
                        Call DoCheckAll()
                    End If
                End If
            Else
                If Trim(TxtNbr2.Text) <> "" Then
                    MdbIndex = "PINBR"
                    MNBR = Trim(TxtNbr2.Text)

                    If Trim(TxtCstm.Text) <> "" Then
                        MCSTM = Trim(TxtCstm.Text)
                        CsCnFlds = "CSTM"
                        Call DoCheckCsCn()
                    Else
                        If Trim(TxtCnty.Text) <> "" Then
                            MCSTM = Trim(TxtCnty.Text)
                            CsCnFlds = "COUNTRY"
                            Call DoCheckCsCn()
                        Else
                            Call DoCheckAll()
                        End If
                    End If

                Else
                    ' With all three number boxes blank, nothing is searched and focus returns to
                    ' the first box.
                    MsgBox("您沒有輸入任何編號 !!  無法查詢 !!  請輸入編號 !!!")
                    TxtNbr0.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub


End Class
