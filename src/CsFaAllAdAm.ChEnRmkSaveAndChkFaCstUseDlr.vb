' Saves the Chinese or English order-remark record, copies factory e-mail addresses from a second
' Jet database, and runs the factory-code step that lays out currency, volume-unit and short-name
' prompts. ChEnRmkSave picks the Rs1 record by Para ("CHRMK" → GENERAL, "ENRMK" → ENGRMK), creates
' it if Seek finds nothing, then writes Text130–Text159 into RMK01–RMK30. FctyEmailAddIn walks
' Sheet1 of DB2.MDB and fills blank EMAIL1 values in Rs1 by matching CODE. Enter or PageDown in
' TextMfaCode sets MFA and OMFA, calls CallRs1File, then ChkFaCstUseDlr, whose prompts depend on
' DlrSet, MeaSet, FalistHaveMfa, OldMfaDlr, OldMfaMea and FaSnme.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Private OMFA As String
    ''' <summary>
    ''' Compared with "N" in ChkFaCstUseDlr; "N" selects the prompt saying the factory is not yet in
    ''' the factory list.
    ''' </summary>
    Private FalistHaveMfa As String
    ''' <summary>
    ''' Prefills Text62, which accepts at most 8 characters.
    ''' </summary>
    Private FaSnme As String
    Private OldMfaDlr As String
    Private OldMfaMea As String
    ''' <summary>
    ''' Read by ChkFaCstUseDlr: "N" gives the no-currency-yet prompt, "NOTSAME" names OldMfaDlr in
    ''' the prompt, and any other value gives the default-currency prompt. MeaSet follows the same
    ''' three-way rule with OldMfaMea.
    ''' </summary>
    Private DlrSet As String
    Private MeaSet As String

    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    Public Sub ChEnRmkSave()
        ' Requery refreshes Rs1 before Seek on the CODE index. If Para is neither value, Rs1 is
        ' not repositioned and the EOF test below uses its current position.
        If Para = "CHRMK" Then
            Rs1.Requery()
            Rs1.Index = "CODE"
            Rs1.Seek("GENERAL")
        End If

        If Para = "ENRMK" Then
            Rs1.Requery()
            Rs1.Index = "CODE"
            Rs1.Seek("ENGRMK")
        End If

        ' EOF after Seek means no record with that CODE exists, so a new one is built.
        If Rs1.EOF = True Then
            Rs1.AddNew()
            Dim I As Int32
            ' Every column gets a default so none stays Null: type 202 (ADO adVarWChar) gets "",
            ' any other type gets 0. The Update then commits the blank row, and the assignments
            ' after it edit that current row until the next Update.
            For I = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If

            Next I
            Rs1.Update()

            If Para = "CHRMK" Then
                Rs1.Fields("CODE").Value = "GENERAL"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印中文訂單的附註條件"
            End If

            If Para = "ENRMK" Then
                Rs1.Fields("CODE").Value = "ENGRMK"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印英文訂單的附註條件"
            End If

            ' TextN maps to RMK(N−129), so Text130 → RMK01 and Text145 → RMK16.
            Rs1.Fields("RMK01").Value = Text130.Text
            Rs1.Fields("RMK02").Value = Text131.Text
            Rs1.Fields("RMK03").Value = Text132.Text
            Rs1.Fields("RMK04").Value = Text133.Text
            Rs1.Fields("RMK05").Value = Text134.Text
            Rs1.Fields("RMK06").Value = Text135.Text
            Rs1.Fields("RMK07").Value = Text136.Text
            Rs1.Fields("RMK08").Value = Text137.Text
            Rs1.Fields("RMK09").Value = Text138.Text
            Rs1.Fields("RMK10").Value = Text139.Text
            Rs1.Fields("RMK11").Value = Text140.Text
            Rs1.Fields("RMK12").Value = Text141.Text
            Rs1.Fields("RMK13").Value = Text142.Text
            Rs1.Fields("RMK14").Value = Text143.Text
            Rs1.Fields("RMK15").Value = Text144.Text
            Rs1.Fields("RMK16").Value = Text145.Text
            Rs1.Fields("RMK17").Value = Text146.Text
            Rs1.Fields("RMK18").Value = Text147.Text
            Rs1.Fields("RMK19").Value = Text148.Text
            Rs1.Fields("RMK20").Value = Text149.Text
            Rs1.Fields("RMK21").Value = Text150.Text
            Rs1.Fields("RMK22").Value = Text151.Text
            Rs1.Fields("RMK23").Value = Text152.Text
            Rs1.Fields("RMK24").Value = Text153.Text
            Rs1.Fields("RMK25").Value = Text154.Text
            Rs1.Fields("RMK26").Value = Text155.Text
            Rs1.Fields("RMK27").Value = Text156.Text
            Rs1.Fields("RMK28").Value = Text157.Text
            Rs1.Fields("RMK29").Value = Text158.Text
            Rs1.Fields("RMK30").Value = Text159.Text

            Rs1.Update()

        Else
            Dim I As Int32

            For I = 0 To Rs1.Fields.Count - 1

                ' For an existing record, only Null columns are replaced with "" or 0, and each
                ' replacement is saved at once.
                If IsDBNull(Rs1.Fields(I).Value) = True Then

                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                    Rs1.Update()

                End If
            Next I
            ' CODE, SNME and NAME are rewritten on an existing record too, so they always end up
            ' with the fixed values for the chosen Para.
            If Para = "CHRMK" Then
                Rs1.Fields("CODE").Value = "GENERAL"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印中文訂單的附註條件"
            End If

            If Para = "ENRMK" Then
                Rs1.Fields("CODE").Value = "ENGRMK"
                Rs1.Fields("SNME").Value = "附註"
                Rs1.Fields("NAME").Value = "印英文訂單的附註條件"
            End If


            Rs1.Fields("RMK01").Value = Text130.Text
            Rs1.Fields("RMK02").Value = Text131.Text
            Rs1.Fields("RMK03").Value = Text132.Text
            Rs1.Fields("RMK04").Value = Text133.Text
            Rs1.Fields("RMK05").Value = Text134.Text
            Rs1.Fields("RMK06").Value = Text135.Text
            Rs1.Fields("RMK07").Value = Text136.Text
            Rs1.Fields("RMK08").Value = Text137.Text
            Rs1.Fields("RMK09").Value = Text138.Text
            Rs1.Fields("RMK10").Value = Text139.Text
            Rs1.Fields("RMK11").Value = Text140.Text
            Rs1.Fields("RMK12").Value = Text141.Text
            Rs1.Fields("RMK13").Value = Text142.Text
            Rs1.Fields("RMK14").Value = Text143.Text
            Rs1.Fields("RMK15").Value = Text144.Text
            Rs1.Fields("RMK16").Value = Text145.Text
            Rs1.Fields("RMK17").Value = Text146.Text
            Rs1.Fields("RMK18").Value = Text147.Text
            Rs1.Fields("RMK19").Value = Text148.Text
            Rs1.Fields("RMK20").Value = Text149.Text
            Rs1.Fields("RMK21").Value = Text150.Text
            Rs1.Fields("RMK22").Value = Text151.Text
            Rs1.Fields("RMK23").Value = Text152.Text
            Rs1.Fields("RMK24").Value = Text153.Text
            Rs1.Fields("RMK25").Value = Text154.Text
            Rs1.Fields("RMK26").Value = Text155.Text
            Rs1.Fields("RMK27").Value = Text156.Text
            Rs1.Fields("RMK28").Value = Text157.Text
            Rs1.Fields("RMK29").Value = Text158.Text
            Rs1.Fields("RMK30").Value = Text159.Text

            Rs1.Update()

        End If
        ' Rs1 is released through CloseRsConn, then a completion message is shown and control
        ' returns to EXPALL.
        CloseRsConn()

        MsgBox("完成了 !!!!!")
        Me.Close()
        EXPALL.Show()
    End Sub

    Public Sub FctyEmailAddIn()

        ' Mdb11 ends with ";", so the connection string runs directly into the Jet password
        ' attribute.
        Mdb11 = OFctyDir & "DB2.MDB;"
        SqlString11 = "Sheet1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")

        ' Server-side keyset cursor with optimistic locking, opened directly on the table named
        ' Sheet1.
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' RsOp11 marks Rs11 as open and is reset to "N" after it is closed. RsOp1 follows the same
        ' convention for Rs1.
        RsOp11 = "Y"
        If Not Rs11.EOF Then Rs11.MoveFirst()

        While Not Rs11.EOF

            ' Rows with a Null CODE or EMAIL1 are skipped. Both branches call MoveNext, so the
            ' loop always advances.
            If Not IsDBNull(Rs11.Fields("CODE").Value) And Not IsDBNull(Rs11.Fields("EMAIL1").Value) Then
                MNBR = Trim(Rs11.Fields("CODE").Value)
                If Trim(MNBR) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "CODE"
                    Rs1.Seek(MNBR)
                    If Not Rs1.EOF Then
                        ' An address is copied only when the target EMAIL1 is Null or blank. For
                        ' example, Sheet1 code A01 fills Rs1's A01 only if its EMAIL1 is empty; an
                        ' existing address is never overwritten.
                        If IsDBNull(Rs1.Fields("EMAIL1").Value) OrElse Trim(Rs1.Fields("EMAIL1").Value) = "" Then
                            Rs1.Fields("EMAIL1").Value = Trim(Rs11.Fields("EMAIL1").Value)
                            Rs1.Update()
                        End If
                    End If
                End If
                Rs11.MoveNext()
            Else
                Rs11.MoveNext()
            End If

        End While

        ' Rs1 and Conn1 are closed here directly rather than through CloseRsConn, with RsOp1
        ' cleared to match.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"

        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"

        MsgBox("finished !!!!!")
        Me.Close()
        EXPALL.Show()

    End Sub

    Private Sub TextMfaCode_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextMfaCode.KeyDown
        ' Keys.Next is the PageDown key.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next Then
            If Trim(TextMfaCode.Text) <> "" Then
                WCStr = Trim(TextMfaCode.Text)
                ' WildChrChk checks WCStr. A WCChk of "R" means symbols were replaced with "-",
                ' and NewStr holds the replaced text, which is written back to the box.
                WildChrChk()
                If WCChk = "R" Then
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    TextMfaCode.Text = NewStr
                End If
                MFA = Trim(TextMfaCode.Text)
                OMFA = Trim(TextMfaCode.Text)

                ' CallRs1File runs before ChkFaCstUseDlr, whose prompts read DlrSet, MeaSet,
                ' FalistHaveMfa, MfaDlr, MfaMea and FaSnme.
                CallRs1File()
                ChkFaCstUseDlr()
            Else
                ' An empty code shows a message, closes the form and returns to EXPALL.
                MsgBox("你沒有輸入工廠代碼 !!!")
                Me.Close()
                EXPALL.Show()
            End If
        End If

    End Sub

    Public Sub ChkFaCstUseDlr()
        ' Everything is hidden first, then only this step's labels, boxes and button are shown.
        ControlHide()

        CmdDo.Visible = False

        Dim I As Int32
        ' Labels are stacked at Top = ScrRate × (100 + 300·I), so I = 2 sits at ScrRate × 700.
        ' Each label is 300 × ScrRate tall, so they do not overlap. ScrRate scales heights and
        ' ScrRate2 scales widths.
        For I = 0 To 2

            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 100 + (ScrRate * 300) * I
            Me.Controls("LblExp" & I).Left = Me.Left + (ScrRate2 * 500)
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500

        Next I


        LblExp0.Text = "1. 你可能向國外的工廠採購產品, 而這些工廠報給你的價錢不是用你本國的貨幣報的 !"
        LblExp1.Text = "  那你就需要先設定這家工廠的報價貨幣 ! 以及他報給你的材積是用 CFT 的 或 CBM 的 !"
        LblExp2.Text = "2. 至於貨幣及兌換率, 請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定 !!"

        Cmd015.Visible = True
        Cmd015.Top = ScrRate * 6000
        Cmd015.Left = Me.Left + 0
        Cmd015.Height = ScrRate * 600
        Cmd015.Width = ScrRate2 * 9600
        Cmd015.Text = "輸入完成後點此一下開始"
        ' In tutorial mode ("Y" or "X"), the pointer is moved onto Cmd015 and Timer1 is stopped,
        ' with TimerClose set to "Y".
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            Cmd015.Text = "教學模式下看完後請點此一下開始"
            Cmd015.Cursor = Cursors.Hand

            pt01 = New Point(Cmd015.Left + 200, Cmd015.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = Screen.GetBounds(pts1)

            ' mouse_event flag &H8001 is absolute plus move, which needs coordinates scaled to
            ' 0–65535 of the screen. A point at X = 960 on a 1920-wide screen becomes about 32767.
            x1 = (pts1.X * 65535) / Screen1.Width
            y1 = (pts1.Y * 65535) / Screen1.Height

            mouse_event(&H8001, x1, y1, 0, 0)
            Timer1.Stop()
            Timer1.Enabled = False
            TimerClose = "Y"
        End If

        Label20.Visible = True
        Label20.Top = TextMfaCode.Top + (ScrRate * 1000)
        Label20.Left = Me.Left + (ScrRate2 * 500)
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 6000
        ' The currency prompt varies with DlrSet. The volume-unit prompt below varies with MeaSet,
        ' where 1 is CFT and 2 is CBM.
        If DlrSet = "N" Then
            Label20.Text = "此工廠尚未設定貨幣, 內定如右, 如果是用其他貨幣時, 可於此修改 !!"
        Else
            If DlrSet = "NOTSAME" Then
                Label20.Text = "此工廠貨幣用 " & OldMfaDlr & ", 如果要用其他貨幣時, 可於此修改 !!!!"
            Else
                Label20.Text = "此工廠內定貨幣如右, 如果是用其他貨幣時, 可於此修改 !!!!"
            End If
        End If
        Label21.Visible = True
        Label21.Top = TextMfaCode.Top + (ScrRate * 1500)
        Label21.Left = Me.Left + (ScrRate2 * 500)
        Label21.Height = ScrRate * 300
        Label21.Width = ScrRate2 * 6000
        If MeaSet = "N" Then
            Label21.Text = "此工廠尚未設定材積, 內定如右, 1 是 CFT  2 是 CBM, 可於此修改 !!"
        Else
            If MeaSet = "NOTSAME" Then
                Label21.Text = "此工廠材積用第 " & OldMfaMea & "種,  1 是 CFT  2 是 CBM, 可於此修改 !!"
            Else
                Label21.Text = "此工廠材積計算方式右, 1 是 CFT  2 是 CBM, 可於此修改 !"
            End If
        End If
        ' Each input box sits just right of its label, at the same Top and Height. Text60 is
        ' prefilled with MfaDlr and Text61 with MfaMea.
        Text60.Visible = True
        Text60.Left = Label20.Left + Label20.Width
        Text60.Top = Label20.Top
        Text60.Height = Label20.Height
        Text60.Width = ScrRate2 * 500
        Text60.Text = MfaDlr
        Text61.Visible = True
        Text61.Left = Label21.Left + Label21.Width
        Text61.Top = Label21.Top
        Text61.Height = Label21.Height
        Text61.Width = ScrRate2 * 500
        Text61.Text = MfaMea

        Label22.Visible = True
        Label22.Top = TextMfaCode.Top + (ScrRate * 2000)
        Label22.Left = Me.Left + (ScrRate2 * 500)
        Label22.Height = ScrRate * 300
        Label22.Width = ScrRate2 * 6000

        If FalistHaveMfa = "N" Then
            Label22.Text = "此工廠還沒登記到工廠名錄中, 請輸入這工廠的簡名方便你記憶 !"
        Else
            Label22.Text = "如果右邊是空白的話, 請輸入這工廠的簡名方便你記憶 !"
        End If
        Text62.Visible = True
        Text62.Left = Label22.Left + Label22.Width
        Text62.Top = Label22.Top
        Text62.Height = Label22.Height
        Text62.Width = ScrRate2 * 500
        Text62.Text = FaSnme

        ' Limits are 3 characters for the currency code, 1 for the volume choice (1 or 2) and 8
        ' for the short name.
        Text60.MaxLength = 3
        Text61.MaxLength = 1
        Text62.MaxLength = 8

        ' Input starts at the currency box.
        Text60.Focus()

    End Sub

End Class
