' Drives a form where the user picks a department with option buttons, then types lookup data into
' eight boxes, Text20 to Text27, moving between them with the keyboard. The index T1 is shared by
' the click handlers, the KeyDown handler and Text2Help, and it is kept in step with focus by
' hand, so every focus change made in code also updates it. Enter on the last box, or Page Down on
' any box, hides the entry panel and chooses one of three outcomes based on which boxes are filled
' and on Para2. Text2Help sets the F1 help text for the box T1 points at.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 to 7 of the current entry box; box n is named Text2n, and the code builds control
    ''' names from this value.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Set together by the option handlers, where each OptDptN stores code N+1; for example,
    ''' OptDpt3 gives "4" and DistDir4.
    ''' </summary>
    Dim DEPTDIR, DEPTCODE As String
    ''' <summary>
    ''' Set to "AM" at the same moment Para2 is switched to "AM", just before PkItemChoose.
    ''' </summary>
    Dim OperMode As String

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
    ''' A click sets T1 directly; otherwise, focus given by the mouse would leave the index pointing
    ''' at the box used before.
    ''' </summary>
    Private Sub Text20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text20.Click
        T1 = 0
    End Sub
    Private Sub Text21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text21.Click
        T1 = 1
    End Sub
    Private Sub Text22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text22.Click
        T1 = 2
    End Sub
    Private Sub Text23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text23.Click
        T1 = 3
    End Sub
    Private Sub Text24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text24.Click
        T1 = 4
    End Sub
    Private Sub Text25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text25.Click
        T1 = 5
    End Sub
    Private Sub Text26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text26.Click
        T1 = 6
    End Sub
    Private Sub Text27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text27.Click
        T1 = 7
    End Sub

    ''' <summary>
    ''' One handler serves all eight boxes, and it uses T1 rather than sender to know which box is
    ''' current.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown, Text21.KeyDown, Text22.KeyDown, Text23.KeyDown, Text24.KeyDown, Text25.KeyDown, Text26.KeyDown, Text27.KeyDown
        Dim f As Integer

        ' In a single-line If, every statement after Then is conditional, so PINO is refreshed
        ' from Text20 only while T1 is 0.
        T1 = T1 : If T1 = 0 Then PINO = Text20.Text : T1 = 0

        If T1 = 1 Then
            ' Runs on every key press in the second box, arrow keys included, as long as an order
            ' number is present.
            If Trim(Text20.Text) <> "" Then PiItemFind1st()
        End If

        If e.KeyCode = 13 Then
            If T1 < 7 Then
                ' Key 13 is Enter, which moves forward one box. Controls finds the box by name, so
                ' renaming a box breaks this lookup.
                Controls("Text2" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                If T1 = 7 Then

                    ' Hides the entry panel. For f = 2, it hides Label22, Text22 and Label1102,
                    ' and LblExp0 is hidden again on each pass.
                    For f = 0 To 7
                        Controls("Label2" & CStr(f)).Visible = False
                        Controls("Text2" & CStr(f)).Visible = False
                        LblExp0.Visible = False
                        Controls("Label1" & CStr(f + 100)).Visible = False
                    Next f

                    If Trim(Text20.Text) <> "" Then
                        ' Only boxes 1 to 5 count as search keys, so filling only the carton boxes
                        ' 6 and 7 does not lead to PiItemFind.
                        If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                            PiItemFind()
                        Else
                            ' With no search key, "AD" or "IN" mode switches to "AM" and goes to
                            ' PkItemChoose; any other mode closes this form and shows EXPALL.
                            If Para2 = "AD" Or Para2 = "IN" Then
                                Para2 = "AM" : OperMode = "AM"
                                PkItemChoose()
                            Else
                                CloseRsConn() : Me.Visible = False : Me.Close() : EXPALL.Show()
                            End If
                        End If
                    Else
                        If Para2 = "AD" Or Para2 = "IN" Then
                            Para2 = "AM" : OperMode = "AM"
                            PkItemChoose()
                        Else
                            CloseRsConn() : Me.Visible = False : Me.Close() : EXPALL.Show()
                        End If
                    End If

                End If
            End If
        End If


        ' Up arrow (38) steps back one box, and on the first box it stays there.
        If e.KeyCode = 38 Then
            If T1 > 0 Then
                Controls("Text2" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text20.Focus() : T1 = 0
            End If
        End If


        ' Down arrow (40) moves forward like Enter, but on Text27 it stays put instead of
        ' finishing.
        If e.KeyCode = 40 Then
            If T1 < 7 Then
                Controls("Text2" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text27.Focus() : T1 = 7
            End If
        End If
        ' F1 (112) sets the help text for the current box.
        If e.KeyCode = 112 Then

            Text2Help()

        End If
        ' Page Down (34) finishes from any box with the same outcome as Enter on the last box;
        ' unlike the Enter path, it resets T1 to 0 before PiItemFind.
        If e.KeyCode = 34 Then
            For f = 0 To 7
                Controls("Label2" & CStr(f)).Visible = False
                Controls("Text2" & CStr(f)).Visible = False
                LblExp0.Visible = False
                Controls("Label1" & CStr(f + 100)).Visible = False
            Next f
            If Trim(Text20.Text) <> "" Then
                If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                    T1 = 0 : PiItemFind()
                Else
                    If Para2 = "AD" Or Para2 = "IN" Then
                        Para2 = "AM" : OperMode = "AM"
                        PkItemChoose()
                    Else
                        CloseRsConn() : Me.Visible = False : Me.Close() : EXPALL.Show()
                    End If
                End If
            Else
                If Para2 = "AD" Or Para2 = "IN" Then
                    Para2 = "AM" : OperMode = "AM"
                    PkItemChoose()
                Else
                    CloseRsConn() : Me.Visible = False : Me.Close() : EXPALL.Show()
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Attaches popup help to the current box: 0 asks for an order number, 1 for the line number
    ''' within that order, 2 to 5 for a maker, company, factory or customer number to search in that
    ''' order, and 6 and 7 for carton count and quantity per carton, which turn on automatic carton
    ''' numbering.
    ''' </summary>
    Public Sub Text2Help()
        If T1 = 0 Then
            HelpProvider1.SetHelpString(Controls("Text2" & CStr(T1)), "此處是要求你輸入一個訂單編號, 表示你要從那張" & vbCrLf & "訂單出貨 ! " & vbCrLf)
        End If
        If T1 = 1 Then
            HelpProvider1.SetHelpString(Controls("Text2" & CStr(T1)), "此處是要求你輸入筆號, 表示你選上面那張" & vbCrLf & "訂單的第幾筆出貨. 這是最好的方式 ! 因為有時客戶會在同張訂單重覆訂貨." & vbCrLf & "原廠,公司..編號就可能重覆 ! 到時你還是得輸入訂單筆號 !" & vbCrLf & vbCrLf & "* 本系統在下訂單時, 都會標示訂單筆號[P/I 序號], 以利工廠及我方溝通 !")
        End If
        If T1 = 2 Or T1 = 3 Or T1 = 4 Or T1 = 5 Then
            HelpProvider1.SetHelpString(Controls("Text2" & CStr(T1)), "此處是要求你輸入一個原廠或公司或工廠或客戶編號, 然後從那張" & vbCrLf & "訂單去找出這個編號出貨 ! 如果你已經有輸入筆號了, 這欄就不用管了 !" & vbCrLf)
        End If

        If T1 = 6 Or T1 = 7 Then
            HelpProvider1.SetHelpString(Controls("Text2" & CStr(T1)), "(A)  該項裝幾箱:, (B)  一箱裝多少: 如果你在這裏有輸入資料," & vbCrLf & "系統就會自動為你編箱號 !!" & vbCrLf)
        End If
    End Sub

End Class
