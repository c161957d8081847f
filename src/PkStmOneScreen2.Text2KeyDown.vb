' Handles keyboard entry on an order lookup form: an order number field, then a chain of fields
' that each search the order's item table by a different index. Enter on the order number field
' checks that a matching .MDB file exists under OPIDIR. It then reopens the shared Rs5 recordset
' when the order or directory changed. Each search field runs only in AD or IN mode: it repeats
' that reopen check, requeries Rs5 and seeks on its own index. On a hit it copies CSREC and ITMREC
' into CSRECNO and RECN before handing off to PiItemFind or PiItemFindForRd0. An empty field
' passes focus forward, Up moves back, and Text28 can write a larger quantity to the current Rs5
' row.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches set DEPTDIR from OPIDIR, so the comparison below turns on OPINO against PINO;
    ''' NETORSIN only decides DEPTCODE.
    ''' </summary>
    Public Sub ReCheckPiFileSameOrNot()
        If NETORSIN = "NET1" Then
            DEPTDIR = OPIDIR : DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR : DEPTCODE = DptChoose
        End If
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' The current recordset is closed before CallPiFileOnly opens the new order's file;
            ' Conn5 is closed too, except when GoVer is LOCAL or AZURE, where the connection is
            ' kept open.
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn5.Close()
            End If
            ' OPIDIR and OPINO are updated before reopening so the next call sees this order as
            ' current and skips the reopen; entering the same order twice opens its file once.
            OPIDIR = DEPTDIR
            OPINO = PINO
            CallPiFileOnly()
        End If
    End Sub
    Private Sub Text20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown
        Dim T As String
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If Trim(Text20.Text) <> "" Then
                PINO = Trim(Text20.Text)
                ' Dir returns an empty string when no file matches, so an order number counts as
                ' valid only if OPIDIR & PINO & ".MDB" exists, for example PINO "A123" looks for
                ' A123.MDB in OPIDIR.
                T = Dir(Trim(OPIDIR & PINO & ".MDB"), vbNormal)
                If T = "" Then
                    MsgBox("系統沒有此訂單號碼 ! 請重輸 !!")
                    Text20.Focus()
                    Exit Sub
                Else
                    ' Same directory and reopen logic as ReCheckPiFileSameOrNot, run inline once
                    ' the file is known to exist.
                    If NETORSIN = "NET1" Then
                        DEPTDIR = OPIDIR : DEPTCODE = "1"
                    Else
                        DEPTDIR = OPIDIR : DEPTCODE = DptChoose
                    End If
                    If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
                        Rs5.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn5.Close()
                        End If
                        OPIDIR = DEPTDIR
                        OPINO = PINO
                        CallPiFileOnly()
                    End If
                    ' A valid order moves focus to Text21, the first search field.
                    T1 = 1
                    Text21.Focus()
                    Exit Sub
                End If
            Else
                MsgBox("必須要輸訂單號碼 !!")
                T1 = 0
                Text20.Focus()
                Exit Sub
            End If
        End If
        ' Up leaves focus where it is, since Text20 is the first field in the chain.
        If e.KeyCode = Keys.Up Then
            Exit Sub
        End If
    End Sub
    Private Sub Text21_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text21.KeyDown
        T1 = T1
        ' Outside the AD and IN modes every key is ignored here; the same gate guards the other
        ' search fields.
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                ' IsNumeric keeps CDbl below from failing; empty or non-numeric text skips the
                ' search and moves on to Text22.
                If Trim(Text21.Text) <> "" And IsNumeric(Text21.Text) Then
                    ' PINO is re-read from Text20 so an order number edited after the first Enter
                    ' still decides which file is open before the seek.
                    PINO = Trim(Text20.Text)
                    Call ReCheckPiFileSameOrNot()
                    ' Requery refreshes the rows before the index is set and the seek runs.
                    Rs5.Requery()
                    If ItmOrCsRec = "CSREC" Then
                        Rs5.Index = "CSREC"
                    Else
                        Rs5.Index = "ITMREC"
                    End If
                    ' The typed number is sought on the CSREC or ITMREC index, chosen by
                    ' ItmOrCsRec; a miss leaves Rs5 at EOF.
                    Rs5.Seek(CDbl(Text21.Text))
                    If Not Rs5.EOF Then
                        ' Both branches read the same two fields, so CSRECNO and RECN end up set
                        ' either way.
                        If ItmOrCsRec = "CSREC" Then
                            CSRECNO = Rs5.Fields("CSREC").Value
                            RECN = Rs5.Fields("ITMREC").Value
                        Else
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                        End If
                        ' RdBtnInput1 selects which item handler loads the found row.
                        If RdBtnInput1.Checked Then
                            PiItemFind()
                        Else
                            PiItemFindForRd0()
                        End If
                    Else
                        MsgBox("P/I 中沒有此系列的筆號 !!! 請重輸 !!")
                        T1 = 1
                        Text21.Focus()
                    End If
                Else
                    T1 = 2
                    Text22.Focus()
                End If
            End If
            ' Up returns to the order number field.
            If e.KeyCode = Keys.Up Then
                T1 = 0
                Text20.Focus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub Text22_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text22.KeyDown
        T1 = T1
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(Text22.Text) <> "" Then
                    PINO = Trim(Text20.Text)
                    Call ReCheckPiFileSameOrNot()
                    Rs5.Requery()
                    ' NBR index; the other text fields below follow the same flow with their own
                    ' index.
                    Rs5.Index = "NBR"
                    ' The empty check and the seek both use the trimmed text.
                    Rs5.Seek(Trim(Text22.Text))
                    If Not Rs5.EOF Then
                        If ItmOrCsRec = "CSREC" Then
                            CSRECNO = Rs5.Fields("CSREC").Value
                            RECN = Rs5.Fields("ITMREC").Value
                        Else
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                        End If
                        If RdBtnInput1.Checked Then
                            PiItemFind()
                        Else
                            PiItemFindForRd0()
                        End If
                    Else
                        MsgBox("P/I 中沒有此系列的[原廠編號] !!! 請重輸 !!")
                        T1 = 2
                        Text22.Focus()
                    End If
                Else
                    T1 = 3
                    Text23.Focus()
                End If
            End If
            If e.KeyCode = Keys.Up Then
                T1 = 1
                Text21.Focus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub Text23_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text23.KeyDown
        T1 = T1
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(Text23.Text) <> "" Then
                    PINO = Trim(Text20.Text)
                    Call ReCheckPiFileSameOrNot()
                    Rs5.Requery()
                    ' OURNBR index, seeking the text exactly as typed rather than trimmed.
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)
                    If Not Rs5.EOF Then
                        If ItmOrCsRec = "CSREC" Then
                            CSRECNO = Rs5.Fields("CSREC").Value
                            RECN = Rs5.Fields("ITMREC").Value
                        Else
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                        End If
                        If RdBtnInput1.Checked Then
                            PiItemFind()
                        Else
                            PiItemFindForRd0()
                        End If
                    Else
                        MsgBox("P/I 中沒有此系列的[公司編號] !!! 請重輸 !!")
                        T1 = 3
                        Text23.Focus()
                    End If
                Else
                    ' An empty field passes focus on to Text24.
                    T1 = 4
                    Text24.Focus()
                End If
            End If

            If e.KeyCode = Keys.Up Then
                Text22.Focus()
            End If
        End If
    End Sub
    Private Sub Text24_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text24.KeyDown
        T1 = T1
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(Text24.Text) <> "" Then
                    PINO = Trim(Text20.Text)
                    Call ReCheckPiFileSameOrNot()
                    Rs5.Requery()
                    ' PINBR index, again seeking the untrimmed text.
                    Rs5.Index = "PINBR"
                    Rs5.Seek(Text24.Text)
                    If Not Rs5.EOF Then
                        If ItmOrCsRec = "CSREC" Then
                            CSRECNO = Rs5.Fields("CSREC").Value
                            RECN = Rs5.Fields("ITMREC").Value
                        Else
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                        End If
                        If RdBtnInput1.Checked Then
                            PiItemFind()
                        Else
                            PiItemFindForRd0()
                        End If
                    Else
                        MsgBox("P/I 中沒有此系列的[客戶編號] !!! 請重輸 !!")
                        T1 = 4
                        Text24.Focus()
                    End If
                Else
                    ' An empty field moves on to Text25.
                    T1 = 5
                    Text25.Focus()
                End If
            End If

            If e.KeyCode = Keys.Up Then
                T1 = 3
                Text23.Focus()
            End If
        End If
    End Sub
    Private Sub Text25_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text25.KeyDown
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(Text25.Text) <> "" Then
                    PINO = Trim(Text20.Text)
                    Call ReCheckPiFileSameOrNot()
                    Rs5.Requery()
                    ' FCTYNBR index, the last search field in the chain.
                    Rs5.Index = "FCTYNBR"
                    Rs5.Seek(Text25.Text)
                    If Not Rs5.EOF Then
                        If ItmOrCsRec = "CSREC" Then
                            CSRECNO = Rs5.Fields("CSREC").Value
                            RECN = Rs5.Fields("ITMREC").Value
                        Else
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                        End If
                        If RdBtnInput1.Checked Then
                            PiItemFind()
                        Else
                            PiItemFindForRd0()
                        End If
                    Else
                        MsgBox("P/I 中沒有此系列的[工廠編號] !!! 請重輸 !!")
                        T1 = 5
                        Text25.Focus()
                    End If
                Else
                    ' An empty last field wraps focus back to Text21, so Enter cycles through the
                    ' search fields.
                    T1 = 1
                    Text21.Focus()
                End If
            End If
            ' Up steps back to Text24.
            If e.KeyCode = Keys.Up Then
                T1 = 4
                Text24.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves on to Text27; any other key, including ordinary typing, only resets the
    ''' background and returns.
    ''' </summary>
    Private Sub Text26_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text26.KeyDown
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                Text26.BackColor = Color.White
                T1 = 7
                Text27.Focus()
            Else
                T1 = 6 : Text26.BackColor = Color.White : Exit Sub
            End If
        End If
    End Sub
    Private Sub Text27_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text27.KeyDown
        If para2 = "AD" Or para2 = "IN" Then
            If e.KeyCode = Keys.Enter Then
                Text26.BackColor = Color.White
                ' Enter in Text27 reruns PiItemFind for the row already selected by the earlier
                ' searches.
                PiItemFind()
            Else
                T1 = 6 : Text26.BackColor = Color.White : Exit Sub
            End If
        End If
    End Sub

    Private Sub Text28_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text28.KeyDown
        ' The check runs only when Enter is pressed, so it sees the whole quantity as typed.
        If e.KeyCode = Keys.Enter And CaseType = "ELLEVAN" Then
            ' Only a numeric value larger than OldPiQty is saved; with OldPiQty 10, typing 12
            ' writes 12, while 10, 8 or text restores 10.
            If IsNumeric(Text28.Text) Then
                If CDbl((Text28.Text)) > OldPiQty Then
                    ' The write happens only when Rs5 sits on a row, so a quantity entered after a
                    ' failed seek is not saved.
                    If Not Rs5.EOF Then
                        Rs5.Fields("QTY").Value = CDbl((Text28.Text))
                        Rs5.Update()
                    End If
                Else
                    Text28.Text = OldPiQty
                End If
            Else
                Text28.Text = OldPiQty
            End If
        End If
        ' Whatever key was pressed and whatever CaseType is, focus stays in Text28.
        T1 = 8
        Text28.Focus()
    End Sub
End Class
