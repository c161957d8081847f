' Form logic for choosing a department, switching the lookup key, and moving through eight input
' boxes named Text20 to Text27, whose last digit is kept in the shared field T1. Clicks and key
' presses keep T1 pointing at the active box. Text2Help reads T1 to pick a help text, and the
' Enter and Page Down paths read it to decide when to search. Finishing the last box, or pressing
' Page Down, hides the prompts. It then either looks up order items, switches Para2 and OperMode
' to "AM" and opens the item chooser, or closes the connection and returns to EXPALL.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 to 7 of the box whose name is "Text2" followed by this digit. Focus moves are built
    ''' from it, so it must stay in that range.
    ''' </summary>
    Private T1 As Integer
    ''' <summary>
    ''' Set to "AM" together with Para2 whenever add or insert mode hands over to item choosing.
    ''' </summary>
    Private OperMode As String

    Friend WithEvents Label21 As System.Windows.Forms.Label

    ''' <summary>
    ''' Any value other than "ITM" falls to the second branch and becomes "ITM". Label21 and the
    ''' button caption are rewritten each time, so box 1's prompt always matches the key mode in
    ''' ItmOrCsRec.
    ''' </summary>
    Private Sub CmdItmCsRec_Click1(sender As Object, e As EventArgs) Handles CmdItmCsRec.Click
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
    ''' Each department option writes a directory and a code together, so later steps that use
    ''' DEPTDIR and DEPTCODE see a matching pair. Option n maps to DistDir(n+1) and code n+1, so
    ''' OptDpt9 gives "10". Checked is set explicitly in the handler.
    ''' </summary>
    Private Sub OptDpt0_Click(sender As Object, e As EventArgs) Handles OptDpt0.Click
        OptDpt0.Checked = True
        DEPTDIR = DistDir1
        DEPTCODE = "1"
    End Sub

    Private Sub OptDpt1_Click(sender As Object, e As EventArgs) Handles OptDpt1.Click
        OptDpt1.Checked = True
        DEPTDIR = DistDir2
        DEPTCODE = "2"
    End Sub

    Private Sub OptDpt2_Click(sender As Object, e As EventArgs) Handles OptDpt2.Click
        OptDpt2.Checked = True
        DEPTDIR = DistDir3
        DEPTCODE = "3"
    End Sub

    Private Sub OptDpt3_Click(sender As Object, e As EventArgs) Handles OptDpt3.Click
        OptDpt3.Checked = True
        DEPTDIR = DistDir4
        DEPTCODE = "4"
    End Sub

    Private Sub OptDpt4_Click(sender As Object, e As EventArgs) Handles OptDpt4.Click
        OptDpt4.Checked = True
        DEPTDIR = DistDir5
        DEPTCODE = "5"
    End Sub

    Private Sub OptDpt5_Click(sender As Object, e As EventArgs) Handles OptDpt5.Click
        OptDpt5.Checked = True
        DEPTDIR = DistDir6
        DEPTCODE = "6"
    End Sub

    Private Sub OptDpt6_Click(sender As Object, e As EventArgs) Handles OptDpt6.Click
        OptDpt6.Checked = True
        DEPTDIR = DistDir7
        DEPTCODE = "7"
    End Sub

    Private Sub OptDpt7_Click(sender As Object, e As EventArgs) Handles OptDpt7.Click
        OptDpt7.Checked = True
        DEPTDIR = DistDir8
        DEPTCODE = "8"
    End Sub

    Private Sub OptDpt8_Click(sender As Object, e As EventArgs) Handles OptDpt8.Click
        OptDpt8.Checked = True
        DEPTDIR = DistDir9
        DEPTCODE = "9"
    End Sub

    Private Sub OptDpt9_Click(sender As Object, e As EventArgs) Handles OptDpt9.Click
        OptDpt9.Checked = True
        DEPTDIR = DistDir10
        DEPTCODE = "10"
    End Sub

    ''' <summary>
    ''' Clicking a box records its index, so that a later F1 or arrow key works from the clicked box
    ''' and not from the one last reached by keyboard.
    ''' </summary>
    Private Sub Text20_Click(sender As Object, e As EventArgs) Handles Text20.Click
        T1 = 0
    End Sub

    Private Sub Text21_Click(sender As Object, e As EventArgs) Handles Text21.Click
        T1 = 1
    End Sub

    Private Sub Text22_Click(sender As Object, e As EventArgs) Handles Text22.Click
        T1 = 2
    End Sub

    Private Sub Text23_Click(sender As Object, e As EventArgs) Handles Text23.Click
        T1 = 3
    End Sub

    Private Sub Text24_Click(sender As Object, e As EventArgs) Handles Text24.Click
        T1 = 4
    End Sub

    Private Sub Text25_Click(sender As Object, e As EventArgs) Handles Text25.Click
        T1 = 5
    End Sub

    Private Sub Text26_Click(sender As Object, e As EventArgs) Handles Text26.Click
        T1 = 6
    End Sub

    Private Sub Text27_Click(sender As Object, e As EventArgs) Handles Text27.Click
        T1 = 7
    End Sub

    ''' <summary>
    ''' One handler serves all eight boxes and first sets T1 from the sender's name, so T1 names
    ''' the box that got the key. Every focus move made below updates T1 right after Focus.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown, Text21.KeyDown, Text22.KeyDown, Text23.KeyDown, Text24.KeyDown, Text25.KeyDown, Text26.KeyDown, Text27.KeyDown
        ' "Text24".Substring(5) is "4". This only works while every handled box keeps the
        ' six-character "Text2n" name.
        T1 = CInt(CType(sender, Control).Name.Substring(5))
        If T1 = 0 Then
            PINO = Text20.Text
            T1 = 0
        End If
        Dim f As Integer
        ' Enter on boxes 0 to 6 may run a first lookup and then advances. Enter on box 7 ends
        ' input.
        If e.KeyCode = Keys.Enter Then
            If T1 < 7 Then
                ' Leaving box 1 runs the first lookup only when box 0 holds an order number.
                If T1 = 1 Then
                    If Trim(Text20.Text) <> "" Then
                        PiItemFind1st()
                    End If
                End If
                ' Leaving box 2 runs the first lookup only when box 0 is blank and box 1 is
                ' filled.
                If T1 = 2 Then
                    If Trim(Text20.Text) = "" And Trim(Text21.Text) <> "" Then
                        PiItemFind1st()
                    End If
                End If
                ' For example, with T1 = 3 this focuses "Text24" and T1 becomes 4. The lookup by
                ' name needs the boxes to be direct children of the form.
                Me.Controls("Text2" + CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                If T1 = 7 Then
                    ' Hides each prompt, box and side label. For f = 0 the side label is
                    ' "Label1100", and for f = 7 it is "Label1107".
                    For f = 0 To 7
                        Me.Controls("Label2" + CStr(f)).Visible = False
                        Me.Controls("Text2" + CStr(f)).Visible = False
                        LblExp0.Visible = False
                        Me.Controls("Label1" + CStr(f + 100)).Visible = False
                    Next
                    If Trim(Text20.Text) <> "" Then
                        ' Box 26 and box 27 are not part of this test. Only boxes 21 to 25 decide
                        ' whether an item search runs.
                        If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                            PiItemFind() '依訂單及筆號為條件取出訂單檔資料
                        Else
                            ' With no item key, add or insert mode ("AD" or "IN") switches to "AM"
                            ' and goes to item choosing. Any other mode leaves the form and shows
                            ' EXPALL.
                            If Para2 = "AD" Or Para2 = "IN" Then
                                Para2 = "AM"
                                OperMode = "AM"
                                PkItemChoose() '出貨作業選擇出貨項目
                            Else
                                ' The connection is closed before the form closes and EXPALL is
                                ' shown.
                                CloseRsConn()
                                Me.Visible = False
                                Me.Close()
                                EXPALL.Show()
                            End If
                        End If
                    Else
                        If Para2 = "AD" Or Para2 = "IN" Then
                            Para2 = "AM"
                            OperMode = "AM"
                            PkItemChoose() '出貨作業選擇出貨項目
                        Else
                            CloseRsConn()
                            Me.Visible = False
                            Me.Close()
                            EXPALL.Show()
                        End If
                    End If
                End If
            End If
        End If
        If (e.KeyCode = Keys.Up) Then
            ' Up stops at box 0 instead of wrapping.
            If T1 > 0 Then
                Me.Controls("Text2" + CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text20.Focus()
                'T1 現在是0
                T1 = 0
            End If
            '如果是箭頭向下
        End If
        If (e.KeyCode = Keys.Down) Then
            ' Down stops at box 7 instead of wrapping.
            If T1 < 7 Then
                Me.Controls("Text2" + CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text27.Focus()
                T1 = 7
            End If
            '如果要求 Help
        End If
        ' The help text is attached to the box that T1 names at the time of the key press.
        If e.KeyCode = Keys.F1 Then Text2Help()
        ' Page Down finishes input from any box, with the same outcomes as Enter on box 7.
        If (e.KeyCode = Keys.Next) Then '翻下頁
            For f = 0 To 7
                Me.Controls("Label2" + CStr(f)).Visible = False
                Me.Controls("Text2" + CStr(f)).Visible = False
                LblExp0.Visible = False
                Me.Controls("Label1" + CStr(f + 100)).Visible = False
            Next
            If Trim(Text20.Text) <> "" Then
                If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                    ' T1 is reset to 0 before the item search.
                    T1 = 0
                    PiItemFind() '依訂單及筆號為條件取出訂單檔資料
                Else
                    If Para2 = "AD" Or Para2 = "IN" Then
                        Para2 = "AM"
                        OperMode = "AM"
                        PkItemChoose() '出貨作業選擇出貨項目
                    Else
                        CloseRsConn()
                        Me.Visible = False
                        Me.Close()
                        EXPALL.Show()
                    End If
                End If
            Else
                If Para2 = "AD" Or Para2 = "IN" Then
                    Para2 = "AM"
                    OperMode = "AM"
                    PkItemChoose() '出貨作業選擇出貨項目
                Else
                    CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Attaches one of four fixed texts to the box named by T1: box 0, box 1, boxes 2 to 5, or
    ''' boxes 6 and 7. It sets help strings through HelpProvider1 and returns nothing.
    ''' </summary>
    Sub Text2Help()
        '訂單敘號
        If T1 = 0 Then
            HelpProvider1.SetHelpString(Me.Controls("Text2" + CStr(T1)), "此處是要求你輸入一個訂單編號, 表示你要從那張" + vbCrLf _
            + "訂單出貨 ! " + vbCrLf)
        End If
        If T1 = 1 Then
            HelpProvider1.SetHelpString(Me.Controls("Text2" + CStr(T1)), "此處是要求你輸入筆號, 表示你選上面那張" + vbCrLf _
                                                          + "訂單的第幾筆出貨. 這是最好的方式 ! 因為有時客戶會在同張訂單重覆訂貨." + vbCrLf _
                                                          + "原廠,公司..編號就可能重覆 ! 到時你還是得輸入訂單筆號 !" + vbCrLf + vbCrLf _
                                                          + "* 本系統在下訂單時, 都會標示訂單筆號[P/I 序號], 以利工廠及我方溝通 !")
        End If
        If T1 = 2 Or T1 = 3 Or T1 = 4 Or T1 = 5 Then
            HelpProvider1.SetHelpString(Me.Controls("Text2" + CStr(T1)), "此處是要求你輸入一個原廠或公司或工廠或客戶編號, 然後從那張" + vbCrLf _
            + "訂單去找出這個編號出貨 ! 如果你已經有輸入筆號了, 這欄就不用管了 !" + vbCrLf)
        End If
        If T1 = 6 Or T1 = 7 Then
            ' Boxes 6 and 7 share one text that covers both fields, and it notes that entering
            ' data here turns on automatic box numbering.
            HelpProvider1.SetHelpString(Me.Controls("Text2" + CStr(T1)), "(A)  該項裝幾箱:, (B)  一箱裝多少: 如果你在這裏有輸入資料," + vbCrLf _
            + "系統就會自動為你編箱號 !!" + vbCrLf)
        End If
    End Sub
End Class
