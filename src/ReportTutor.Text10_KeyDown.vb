' Handles keyboard and click navigation over a column of text boxes named "Text1" plus an index,
' and validates entries before calling LodrQtSaveItem. Each click handler stores the clicked box's
' index in the shared field T1. Text10_KeyDown rebuilds the current box's name from T1, checks it,
' moves focus with Up, Down and Enter, and saves on PageDown. Cmd120_Click runs the same
' check-and-save sequence as PageDown. When StatuChkMark holds "STATU", the key handler only
' refreshes Text111, and Escape in AM mode clears that mark.
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quantities used to guard Text18: OLDSHPQ is the lowest value accepted, and OLDQTY is written
    ''' back into Text18 when an entry falls below it.
    ''' </summary>
    Dim OLDQTY, OLDSHPQ As Double
    ''' <summary>
    ''' StatuChkMark decides which branch of Text10_KeyDown runs; Escape in AM mode clears both
    ''' fields.
    ''' </summary>
    Dim TxtROrTextC, StatuChkMark As String
    ''' <summary>
    ''' Every save path in this file sets this to "1" just before calling LodrQtSaveItem.
    ''' </summary>
    Dim AMDKIND As String

    ''' <summary>
    ''' The stored index must match the control name, because "Text1" &amp; T1 is used to find the
    ''' box again, e.g. 35 gives "Text135".
    ''' </summary>
    Private Sub Text135_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text135.Click
        T1 = 35
    End Sub

    Private Sub Text136_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text136.Click
        T1 = 36
    End Sub

    Private Sub Text137_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text137.Click
        T1 = 37
    End Sub

    Private Sub Text138_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text138.Click
        T1 = 38
    End Sub

    Private Sub Text139_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text139.Click
        T1 = 39
    End Sub

    Private Sub Text140_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text140.Click
        T1 = 40
    End Sub

    Private Sub Text141_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text141.Click
        T1 = 41
    End Sub

    Private Sub Text142_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text142.Click
        T1 = 42
    End Sub

    Private Sub Text143_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text143.Click
        T1 = 43
    End Sub

    Private Sub Text144_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text144.Click
        T1 = 44
    End Sub

    Private Sub Text145_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text145.Click
        T1 = 45
    End Sub

    Private Sub Text146_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text146.Click
        T1 = 46
    End Sub

    Private Sub Text147_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text147.Click
        T1 = 47
    End Sub

    Private Sub Text148_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text148.Click
        T1 = 48
    End Sub

    Private Sub Text149_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text149.Click
        T1 = 49
    End Sub

    Private Sub Text181_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text181.Click
        T1 = 81
    End Sub

    ''' <summary>
    ''' One handler serves all fifty boxes, so it relies on T1 rather than sender to know which box
    ''' is current.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown, Text118.KeyDown, Text119.KeyDown, Text120.KeyDown, Text121.KeyDown, Text122.KeyDown, Text123.KeyDown, Text124.KeyDown, Text125.KeyDown, Text126.KeyDown, Text127.KeyDown, Text128.KeyDown, Text129.KeyDown, Text130.KeyDown, Text131.KeyDown, Text132.KeyDown, Text133.KeyDown, Text134.KeyDown, Text135.KeyDown, Text136.KeyDown, Text137.KeyDown, Text138.KeyDown, Text139.KeyDown, Text140.KeyDown, Text141.KeyDown, Text142.KeyDown, Text143.KeyDown, Text144.KeyDown, Text145.KeyDown, Text146.KeyDown, Text147.KeyDown, Text148.KeyDown, Text149.KeyDown
        T1 = T1
        Timer1.Enabled = False
        If StatuChkMark <> "STATU" Then
            ' These indices are numeric fields; the check looks at the box being left, before any
            ' navigation below. Typing "abc" in Text18 and pressing Down clears the box, shows the
            ' message, then still moves focus to Text19.
            If T1 = 8 Or T1 = 10 Or T1 = 11 Or T1 = 13 Or T1 = 14 Or T1 = 15 Or T1 = 16 Or T1 = 17 Or T1 = 18 Or T1 = 19 Or T1 = 40 Then
                If Not IsNumeric(Me.Controls("Text1" & T1).Text) And Trim(Me.Controls("Text1" & T1).Text) <> "" Then
                    Me.Controls("Text1" & T1).Text = ""
                    MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
                End If
            End If
            If T1 = 81 Then
                Text181.Focus()
                T1 = 81
            End If
            If e.KeyCode = Keys.F1 Then
                Timer1.Enabled = False
                Call Text1HelpTextExplain()
            End If
            ' Concatenation binds looser than arithmetic, so "Text1" & T1 - 1 names the box above;
            ' from T1 = 12 that is "Text111". At index 0 focus stays on Text10.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            ' Moves down one box but stops at index 41: from 41 or above, including 81, focus goes
            ' to Text141 and T1 becomes 41.
            If e.KeyCode = Keys.Down Then
                If T1 < 41 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text141.Focus()
                    T1 = 41
                End If
            End If
            ' Enter advances like Down but wraps from 41 back to Text10. Before leaving Text18 in
            ' AM mode (outside QTAD and QTAM), a numeric quantity below OLDSHPQ is reset to OLDQTY
            ' and focus stays on Text18.
            If e.KeyCode = Keys.Enter Then
                If T1 = 8 Then
                    If Para2 = "AM" Then
                        If Para <> "QTAD" And Para <> "QTAM" Then
                            If IsNumeric(Text18.Text) Then
                                If CDbl(Text18.Text) < OLDSHPQ Then
                                    MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                    Text18.Text = OLDQTY
                                    Text18.Focus()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
                ' When T1 is above 41, for example 81, Enter changes neither focus nor T1.
                If T1 < 41 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 41 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' Save path. For AM and AD, a non-blank Text112 is first passed to WildChrChk through
            ' WCStr; a WCChk of "R" clears Text112 and cancels the save. Other Para2 values save
            ' with no checks.
            If e.KeyCode = Keys.PageDown Then
                HelpProvider1.SetHelpString(Me, "請點操作說明按鈕[按鈕是黃底紅字]就可看到此畫面的說明及注意事項 !!!")
                If Para2 = "AM" Or Para2 = "AD" Then
                    If Trim(Text112.Text) <> "" Then
                        WCStr = Trim(Text112.Text)
                        WildChrChk()
                        If WCChk = "R" Then
                            MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 請重輸入 !!")
                            Text112.Text = ""
                            Text112.Focus()
                        Else
                            ' Unlike the Enter check, this quantity test runs in AD mode as well
                            ' as AM. Para values QTAD and QTAM skip it, and a non-numeric Text18
                            ' also saves with no comparison. With OLDSHPQ = 5, an entry of 3 is
                            ' reset to OLDQTY, while 5 or more is saved.
                            If IsNumeric(Text18.Text) Then
                                If Para <> "QTAD" And Para <> "QTAM" Then
                                    If CDbl(Text18.Text) < OLDSHPQ Then
                                        MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                        Text18.Text = OLDQTY
                                        Text18.Focus()
                                    Else
                                        AMDKIND = "1"
                                        LodrQtSaveItem()
                                    End If
                                Else
                                    AMDKIND = "1"
                                    LodrQtSaveItem()
                                End If
                            Else
                                AMDKIND = "1"
                                LodrQtSaveItem()
                            End If
                        End If
                    Else
                        ' Same quantity rule as above, applied when Text112 is blank and the
                        ' wildcard check is skipped.
                        If IsNumeric(Text18.Text) Then
                            If Para <> "QTAD" And Para <> "QTAM" Then
                                If CDbl(Text18.Text) < OLDSHPQ Then
                                    MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                    Text18.Text = OLDQTY
                                    Text18.Focus()
                                Else
                                    AMDKIND = "1"
                                    LodrQtSaveItem()
                                End If
                            Else
                                AMDKIND = "1"
                                LodrQtSaveItem()
                            End If
                        Else
                            AMDKIND = "1"
                            LodrQtSaveItem()
                        End If
                    End If
                Else
                    AMDKIND = "1"
                    LodrQtSaveItem()
                End If
            End If
            ' Escape only acts in AM mode. It clears both marks and calls LodrQtItemShow, which
            ' puts the handler back into the full branch.
            If e.KeyCode = Keys.Escape Then
                If Para2 = "AM" Then
                    TxtROrTextC = ""
                    StatuChkMark = ""
                    LodrQtItemShow()
                End If
            End If
        Else
            ' In "STATU" mode every other key is ignored, and Text111 is only redrawn.
            If e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.Enter Then
                If T1 = 11 Then
                    Text111.Refresh()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Button counterpart of the PageDown branch: the same wildcard check on Text112 and the same
    ''' shipped-quantity floor. Keep the two in step when changing either.
    ''' </summary>
    Private Sub Cmd120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd120.Click
        If Para2 = "AM" Or Para2 = "AD" Then
            If Trim(Text112.Text) <> "" Then
                WCStr = Trim(Text112.Text)
                WildChrChk()
                If WCChk = "R" Then
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 請重輸入 !!")
                    Text112.Text = ""
                    Text112.Focus()
                Else
                    ' A non-numeric Text18 bypasses the OLDSHPQ comparison and is saved.
                    If IsNumeric(Text18.Text) Then
                        If Para <> "QTAD" And Para <> "QTAM" Then
                            If CDbl(Text18.Text) < OLDSHPQ Then
                                MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                                Text18.Text = OLDQTY
                                Text18.Focus()
                            Else
                                AMDKIND = "1"
                                LodrQtSaveItem()
                            End If
                        Else
                            AMDKIND = "1"
                            LodrQtSaveItem()
                        End If
                    Else
                        AMDKIND = "1"
                        LodrQtSaveItem()
                    End If
                End If
            Else
                If IsNumeric(Text18.Text) Then
                    If Para <> "QTAD" And Para <> "QTAM" Then
                        If CDbl(Text18.Text) < OLDSHPQ Then
                            MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                            Text18.Text = OLDQTY
                            Text18.Focus()
                        Else
                            AMDKIND = "1"
                            LodrQtSaveItem()
                        End If
                    Else
                        AMDKIND = "1"
                        LodrQtSaveItem()
                    End If
                Else
                    AMDKIND = "1"
                    LodrQtSaveItem()
                End If
            End If
        Else
            AMDKIND = "1"
            LodrQtSaveItem()
        End If
    End Sub
End Class
