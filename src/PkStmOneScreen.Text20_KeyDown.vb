' Moves focus through the boxes Text20 to Text25, with T1 set to the digit after "Text2" in the
' focused box's name. In case ELLEVAN, Enter at T1 = 5 saves a larger Text25 quantity to Rs5. When
' Para2 is AD or IN, Enter and Right step forward and Left steps back. Passing the fifth box, or
' pressing PageDown, checks that the order's .MDB file exists under OPIDIR and that an item or
' product number is filled before PiItemFind runs.
Imports ADODB

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Private Sub Text20_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown, Text21.KeyDown _
            , Text22.KeyDown, Text23.KeyDown, Text24.KeyDown, Text25.KeyDown
        T1 = T1
        If T1 = 5 And e.KeyCode = Keys.Enter Then
            If CaseType = "ELLEVAN" Then
                If IsNumeric(Text25.Text) = True Then
                    ' The new quantity must be strictly greater: with OldPiQty 100, typing 120
                    ' stores 120, while 100 or 80 resets the box to "100".
                    If CDbl(Text25.Text) > OldPiQty Then
                        Rs5.Fields("QTY").Value = CDbl(Text25.Text)
                        Rs5.Update()
                    Else
                        Text25.Text = CStr(OldPiQty)
                    End If
                Else
                    ' Non-numeric text also falls back to OldPiQty, leaving Rs5 unchanged.
                    Text25.Text = CStr(OldPiQty)
                End If
            End If
            T1 = 5 : Text25.Focus()
        End If
        ' This block runs after the ELLEVAN block, so the same Enter press at T1 = 5 also reaches
        ' the order check when Para2 is AD or IN.
        If Para2 = "AD" Or Para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                ' Control names are built from T1: at T1 = 2, Enter focuses "Text23" and T1
                ' becomes 3.
                If T1 < 4 Then
                    PanelText1.Controls("Text2" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else

                    If Trim$(Text20.Text) <> "" Then
                        PINO = Trim$(Text20.Text)
                        '接單號碼相同
                        If Dir$(Trim$(OPIDIR + PINO + ".MDB")) = "" Then
                            MsgBox("沒有此訂單號碼 !!") : T1 = 0 : Text20.Focus()
                        Else
                            ' Either Text21 or Text24 is enough to search.
                            If Trim$(Text21.Text) <> "" Or Trim$(Text24.Text) <> "" Then
                                T1 = 0
                                PiItemFind()
                            Else
                                MsgBox("請輸入筆號或產品編號 !!") : T1 = 1 : Text21.Focus()
                            End If

                        End If
                    Else
                        MsgBox("請輸入訂單號碼 !!") : T1 = 0 : Text20.Focus()
                    End If
                End If
            End If
            If e.KeyCode = Keys.Left Then
                If T1 > 0 Then
                    ' At T1 = 0, Left stays on Text20 instead of building the name "Text2-1".
                    PanelText1.Controls("Text2" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text20.Focus() : T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Right Then
                If T1 < 4 Then
                    PanelText1.Controls("Text2" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    If Trim$(Text20.Text) <> "" Then
                        PINO = Trim$(Text20.Text)
                        '接單號碼相同
                        If Dir$(Trim$(OPIDIR + PINO + ".MDB")) = "" Then
                            MsgBox("沒有此訂單號碼 !!") : T1 = 0 : Text20.Focus()
                        Else
                            If Trim$(Text21.Text) <> "" Or Trim$(Text24.Text) <> "" Then
                                T1 = 0
                                PiItemFind()
                            Else
                                MsgBox("請輸入筆號或產品編號 !!") : T1 = 1 : Text21.Focus()
                            End If

                        End If
                    Else
                        MsgBox("請輸入訂單號碼 !!") : T1 = 0 : Text20.Focus()
                    End If
                End If
            End If
            If e.KeyCode = Keys.F1 Then
            End If
            ' PageDown runs the order check from any box, without moving focus first.
            If e.KeyCode = Keys.Next Then
                If Trim$(Text20.Text) <> "" Then
                    PINO = Trim$(Text20.Text)
                    '接單號碼相同
                    If Dir$(Trim$(OPIDIR + PINO + ".MDB")) = "" Then
                        MsgBox("沒有此訂單號碼 !!") : T1 = 0 : Text20.Focus()
                    Else
                        If Trim$(Text21.Text) <> "" Or Trim$(Text24.Text) <> "" Then
                            T1 = 0
                            PiItemFind()
                        Else
                            MsgBox("請輸入筆號或產品編號 !!") : T1 = 1 : Text21.Focus()
                        End If

                    End If
                Else
                    MsgBox("請輸入訂單號碼 !!") : T1 = 0 : Text20.Focus()
                End If
            End If
        End If
    End Sub

End Class
