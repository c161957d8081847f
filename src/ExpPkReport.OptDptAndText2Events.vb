' Drives the field-by-field input panel of the shipment form. The department buttons set the
' shared DEPTDIR/DEPTCODE pair, and clicking any of the eight Text2n boxes records its index in
' T1. One KeyDown handler, shared by all eight boxes, uses T1 to move focus and to decide when to
' call PiItemFind1st. On Enter at the last box, or on Page Down, it hides the panel and then does
' one of three things: searches with PiItemFind, switches to AM mode through PkItemChoose, or
' closes the form and shows EXPALL.
Imports ADODB
Partial Public Class ExpPkReport ' 02. 等來自系統的“出貨”功能作業
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written here only together with Para2, and always set to "AM" when the form switches to
    ''' PkItemChoose.
    ''' </summary>
    Dim OperMode As String

    Friend WithEvents Label21 As System.Windows.Forms.Label

    ''' <summary>
    ''' Flips ItmOrCsRec between "ITM" and "CSREC". The label then names the key now expected, and
    ''' the button names the other mode. For example, starting from "ITM", one click gives "CSREC":
    ''' the label asks for a customer-order serial and the button offers to switch back.
    ''' </summary>
    Private Sub CmdItmCsRec_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdItmCsRec.Click
        If ItmOrCsRec = "ITM" Then
            ItmOrCsRec = "CSREC"
            Label21.Text = "1. 客單序號[最多 5碼]"
            CmdItmCsRec.Text = "改為依訂單筆號"
        Else
            ItmOrCsRec = "ITM"
            Label21.Text = "1. 訂單筆號[最多 5碼]"
            CmdItmCsRec.Text = "改為依客戶序號"
        End If
    End Sub

    ''' <summary>
    ''' Each of the ten department handlers pairs a DistDir folder with a code string one higher
    ''' than the button index. OptDpt9 therefore gives DistDir10 and "10", the only two-character
    ''' code.
    ''' </summary>
    Private Sub OptDpt0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt0.Click
        OptDpt0.Checked = True
        DEPTDIR = DistDir1 : DEPTCODE = "1"
    End Sub
    Private Sub OptDpt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt1.Click
        OptDpt1.Checked = True
        DEPTDIR = DistDir2 : DEPTCODE = "2"
    End Sub
    Private Sub OptDpt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt2.Click
        OptDpt2.Checked = True
        DEPTDIR = DistDir3 : DEPTCODE = "3"
    End Sub
    Private Sub OptDpt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt3.Click
        OptDpt3.Checked = True
        DEPTDIR = DistDir4 : DEPTCODE = "4"
    End Sub
    Private Sub OptDpt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt4.Click
        OptDpt4.Checked = True
        DEPTDIR = DistDir5 : DEPTCODE = "5"
    End Sub
    Private Sub OptDpt5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt5.Click
        OptDpt5.Checked = True
        DEPTDIR = DistDir6 : DEPTCODE = "6"
    End Sub
    Private Sub OptDpt6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt6.Click
        OptDpt6.Checked = True
        DEPTDIR = DistDir7 : DEPTCODE = "7"
    End Sub
    Private Sub OptDpt7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt7.Click
        OptDpt7.Checked = True
        DEPTDIR = DistDir8 : DEPTCODE = "8"
    End Sub
    Private Sub OptDpt8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt8.Click
        OptDpt8.Checked = True
        DEPTDIR = DistDir9 : DEPTCODE = "9"
    End Sub
    Private Sub OptDpt9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDpt9.Click
        OptDpt9.Checked = True
        DEPTDIR = DistDir10 : DEPTCODE = "10"
    End Sub

    ''' <summary>
    ''' T1 holds the index (0 to 7) of the box the user is on. The shared KeyDown handler never
    ''' looks at sender, so it depends on these click handlers and its own focus moves to keep T1 in
    ''' step.
    ''' </summary>
    Private Sub Text20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text20.Click ' [訂單/客單]編號或序號
        T1 = 0
    End Sub
    Private Sub Text21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text21.Click ' P/I 序號, 亦即訂單筆號
        T1 = 1
    End Sub
    Private Sub Text22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text22.Click ' 原廠/訂貨編號
        T1 = 2
    End Sub
    Private Sub Text23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text23.Click ' [工廠/廠商]編號
        T1 = 3
    End Sub
    Private Sub Text24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text24.Click ' [客戶]編號
        T1 = 4
    End Sub
    Private Sub Text25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text25.Click ' [品名]編號
        T1 = 5
    End Sub
    Private Sub Text26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text26.Click ' [規格]型號
        T1 = 6
    End Sub
    Private Sub Text27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text27.Click '[出貨量]數
        T1 = 7
    End Sub

    Private Sub Text20_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown, Text21.KeyDown, Text22.KeyDown, Text23.KeyDown, Text24.KeyDown, Text25.KeyDown, Text26.KeyDown, Text27.KeyDown ' 當客廠/工廠或客戶非空白時, 必有包含上面某一個條件 !
        T1 = T1
        ' While on box 0, every key press copies the order number into PINO, including the Enter
        ' that moves on.
        If T1 = 0 Then PINO = Text20.Text : T1 = 0 ' 給予變數 PINO 是因為 KeyDown 後, 立即找出那一張訂單

        If e.KeyCode = 13 Then ' Keys.Return = 13 Mean Enter key
            ' Below box 7, Enter always moves focus to the next box. Box 1 searches when an order
            ' number is present. Boxes 2 to 4 search only when the order number and their own box
            ' are both filled. Boxes 0, 5 and 6 just advance. For example, with T1=3, Text20="A1"
            ' and Text23="F9", PiItemFind1st runs, focus goes to Text24 and T1 becomes 4.
            If T1 < 7 Then
                If T1 = 1 Then
                    If Trim(Text20.Text) <> "" Then PiItemFind1st() ' 亦即訂單筆號
                    ' The target box is found by name, so "Text2" & 2 gives "Text22". This step
                    ' relies on the boxes being named Text20 to Text27 in order.
                    Me.Controls("Text2" & (T1 + 1)).Focus() : T1 = T1 + 1
                Else
                    If T1 = 2 Then If Trim(Text20.Text) <> "" And Trim(Text22.Text) <> "" Then PiItemFind1st()
                    If T1 = 3 Then If Trim(Text20.Text) <> "" And Trim(Text23.Text) <> "" Then PiItemFind1st()
                    If T1 = 4 Then If Trim(Text20.Text) <> "" And Trim(Text24.Text) <> "" Then PiItemFind1st()
                    Me.Controls("Text2" & (T1 + 1)).Focus() : T1 = T1 + 1
                End If
            Else
                If T1 = 7 Then
                    Dim n As Integer
                    For n = 0 To 7
                        ' Hides the whole panel. "Label1" & (n + 100) yields Label1100 to
                        ' Label1107.
                        Me.Controls("Label2" & n).Visible = False
                        Me.Controls("Text2" & n).Visible = False
                        LblExp0.Visible = False
                        Me.Controls("Label1" & (n + 100)).Visible = False
                    Next
                    ' A full search needs the order number plus at least one of boxes 1 to 5.
                    ' Boxes 6 and 7 do not count toward this test.
                    If Trim(Text20.Text) <> "" Then
                        If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or _
                           Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or _
                           Trim(Text25.Text) <> "" Then
                            Call PiItemFind()
                        Else
                            ' Without enough search keys, modes "AD" and "IN" turn into "AM" and
                            ' go to item choosing. Any other mode leaves the form.
                            If Para2 = "AD" Or Para2 = "IN" Then
                                Para2 = "AM"
                                OperMode = "AM"
                                PkItemChoose()
                            Else
                                ' Called before the form is hidden and closed and EXPALL is shown.
                                Call CloseRsConn()
                                Me.Visible = False
                                Me.Close()
                                EXPALL.Show()
                            End If
                        End If
                    Else
                        If Para2 = "AD" Or Para2 = "IN" Then
                            Para2 = "AM"
                            OperMode = "AM"
                            PkItemChoose()
                        Else
                            Call CloseRsConn()
                            Me.Visible = False
                            Me.Close()
                            EXPALL.Show()
                        End If
                    End If
                End If
            End If
        End If

        ' Up steps back one box. On box 0 it stays on Text20. Unlike Enter, moving with Up or Down
        ' never runs a search.
        If e.KeyCode = 38 Then ' Keys.UP = 38 Mean UP key
            If T1 > 0 Then Me.Controls("Text2" & (T1 - 1)).Focus() : T1 = T1 - 1 Else Text20.Focus() : T1 = 0
        End If

        If e.KeyCode = 40 Then ' Keys.Down = 40 Mean Down key
            ' Down steps forward one box and stops at Text27 on box 7.
            If T1 < 7 Then Me.Controls("Text2" & (T1 + 1)).Focus() : T1 = T1 + 1 Else Text27.Focus() : T1 = 7
        End If

        If e.KeyCode = 112 Then ' Keys.F1 = 112 Mean F1 key
            ' Only registers help text for the current box through Text2Help. The HelpProvider
            ' shows that text when help is requested on the box.
            Call Text2Help()
        End If

        ' Page Down runs the same hide-and-decide steps as Enter on box 7, but from any box. It
        ' also resets T1 to 0 before PiItemFind.
        If e.KeyCode = 34 Then ' Keys.Next = 34 Mean Page down
            Dim p As Integer
            For p = 0 To 7
                Me.Controls("Label2" & p).Visible = False
                Me.Controls("Text2" & p).Visible = False
                LblExp0.Visible = False
                Me.Controls("Label1" & (p + 100)).Visible = False
            Next
            If Trim(Text20.Text) <> "" Then
                If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or _
                   Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or _
                   Trim(Text25.Text) <> "" Then
                    T1 = 0 : Call PiItemFind()
                Else
                    If Para2 = "AD" Or Para2 = "IN" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        PkItemChoose()
                    Else
                        Call CloseRsConn()
                        Me.Visible = False
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
            Else
                If Para2 = "AD" Or Para2 = "IN" Then
                    Para2 = "AM"
                    OperMode = "AM"
                    PkItemChoose()
                Else
                    Call CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the help string by T1 and attaches it to the box named "Text2" &amp; T1. Boxes 2 to 5
    ''' share one text and boxes 6 and 7 share another, so an index outside 0 to 7 sets nothing.
    ''' </summary>
    Public Sub Text2Help()
        If T1 = 0 Then HelpProvider1.SetHelpString(Me.Controls.Item("Text2" & T1), _
           "此處是要求你輸入一個訂單編號, 表示你要從那張" & vbCrLf & _
           "訂單出貨 ! " & vbCrLf)
        If T1 = 1 Then HelpProvider1.SetHelpString(Me.Controls.Item("Text2" & T1), _
           "此處是要求你輸入筆號, 表示你選上面那張" & vbCrLf & _
           "訂單的第幾筆出貨. 這是最好的方式 ! 因為有時客戶會在同張訂單重覆訂貨." & vbCrLf & _
           "原廠,公司..編號就可能重覆 ! 到時你還是得輸入訂單筆號 !" & vbCrLf & vbCrLf & _
           "* 本系統在下訂單時, 都會標示訂單筆號[P/I 序號], 以利工廠及我方溝通 !")
        If T1 = 2 Or T1 = 3 Or T1 = 4 Or T1 = 5 Then HelpProvider1.SetHelpString(Me.Controls.Item("Text2" & T1), _
           "此處是要求你輸入一個原廠或公司或工廠或客戶編號, 然後從那張" & vbCrLf & _
           "訂單去找出這個編號出貨 ! 如果你已經有輸入筆號了, 這欄就不用管了 !" & vbCrLf)
        If T1 = 6 Or T1 = 7 Then HelpProvider1.SetHelpString(Me.Controls.Item("Text2" & T1), _
           "(A)  該項裝幾箱:, (B)  一箱裝多少: 如果你在這裏有輸入資料," & vbCrLf & _
           "系統就會自動為你編箱號 !!" & vbCrLf)
    End Sub

End Class
