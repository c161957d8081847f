' Keyboard handling for this form's order-entry fields. Text20 takes an order number that picks a
' per-order database file. Text21 through Text25 each look up an item in that file by a different
' key, using the Rs5 recordset. Each handler stores in T1 the index of the field it moves focus
' to, so Enter and Up walk a fixed chain of fields. A lookup first calls ReCheckPiFileSameOrNot to
' make sure Rs5 is on the right file, then requeries and seeks, copies CSRECNO and RECN from the
' match, and hands off to PiItemFind or PiItemFindForRd0.
Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Private Sub Text26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Text27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Sets T1 to 11, the same value Text211_KeyDown sets, so the form treats Text211 as the
    ''' current field.
    ''' </summary>
    Private Sub Text211_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        T1 = 11
    End Sub
    Private Sub Text212_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        T1 = 12
    End Sub
    ''' <summary>
    ''' Makes sure Rs5 is open on the file for the current PINO before a lookup. Callers copy PINO
    ''' from Text20 first. DEPTCODE is set here but not read in this file.
    ''' </summary>
    Sub ReCheckPiFileSameOrNot()
        '檢查開啟檔案1
        If NETORSIN = "NET1" Then
            ' Both branches set DEPTDIR to OPIDIR. So the directory half of the test below is
            ' false, and only a change of order number forces a reopen.
            DEPTDIR = OPIDIR
            DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR
            DEPTCODE = DptChoose
        End If
        '--------開啟檔案1
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' The recordset is closed before its connection. With GoVer "LOCAL" or "AZURE" the
            ' connection stays open and only the recordset is reopened by CallPiFileOnly.
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn5.Close()
            End If

            ' Records which file is now open, so a later call with the same PINO skips the close
            ' and reopen.
            OPIDIR = DEPTDIR
            OPINO = PINO
            Call CallPiFileOnly()
        End If
    End Sub

    Private Sub Text20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If Trim(Text20.Text) <> "" Then
                PINO = Trim(Text20.Text)
                ' Dir returns "" when no file matches, so the order number must name an existing
                ' .MDB file. The path is plain concatenation: with OPIDIR "D:\PI\" and order
                ' "A123" the file checked is D:\PI\A123.MDB, so OPIDIR must end with a separator.
                If Dir(Trim(OPIDIR + PINO + ".MDB")) = "" Then
                    MsgBox("系統沒有此訂單號碼 ! 請重輸 !!")
                    Text20.Focus()
                    Exit Sub
                Else
                    '檢查開啟檔案1
                    If NETORSIN = "NET1" Then
                        DEPTDIR = OPIDIR
                        DEPTCODE = "1"
                    Else
                        DEPTDIR = OPIDIR
                        DEPTCODE = DptChoose
                    End If
                    '--------開啟檔案1
                    If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
                        Rs5.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn5.Close()
                        End If

                        OPIDIR = DEPTDIR
                        OPINO = PINO
                        Call CallPiFileOnly()
                    End If
                    ' A valid order number moves the cursor to the item-number field, with T1
                    ' following the focus.
                    T1 = 1
                    Text21.Focus()
                End If
            Else
                MsgBox("必須要輸訂單號碼 !!")
                T1 = 0
                Text20.Focus()
            End If
        End If
    End Sub
    Private Sub Text21_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text21.KeyDown

        ' In any other Para2 mode, every key here is ignored, including Up.
        If Para2 <> "AD" And Para2 <> "IN" Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            ' Blank or non-numeric text skips to Text22 without a lookup. The IsNumeric test is
            ' what lets the CDbl conversion below succeed.
            If Trim(Text21.Text) <> "" And IsNumeric(Text21.Text) Then
                PINO = Trim(Text20.Text)
                ReCheckPiFileSameOrNot()
                ' Requery re-runs the recordset's query so the seek sees the file's current rows.
                ' It comes before Index and Seek because those act on the refreshed recordset.
                Rs5.Requery()
                ' ItmOrCsRec decides whether the typed number is matched against the CSREC
                ' numbering or the ITMREC numbering.
                If ItmOrCsRec = "CSREC" Then
                    Rs5.Index = "CSREC"
                Else
                    Rs5.Index = "ITMREC"
                End If

                ' Seek with its default option finds the first record whose key equals the number.
                ' When nothing matches, Rs5 is left at EOF, which the next test checks.
                Rs5.Seek(CDbl(Text21.Text))

                If Rs5.EOF = False Then
                    '按照所選資料直接塞入
                    If ItmOrCsRec = "CSREC" Then
                        CSRECNO = Rs5.Fields("CSREC").Value
                        RECN = Rs5.Fields("ITMREC").Value
                    Else
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                    End If
                    '---------以上主鍵資料----------
                    If RdBtnInput1.Checked = True Then
                        Call PiItemFind()
                    Else
                        Call PiItemFindForRd0()
                    End If
                Else
                    MsgBox("P/I 中沒有此系列的筆號 !!! 請重輸 !!")
                    T1 = 1
                    Text21.Focus()
                End If
            Else
                ' An empty or non-numeric item number moves on to the next key field, so a user
                ' can tab through the chain until one key is typed.
                T1 = 2
                Text22.Focus()
            End If
        End If

        ' Up steps back one field in the chain. Here that returns to the order number with T1
        ' reset to 0.
        If e.KeyCode = Keys.Up Then
            T1 = 0
            Text20.Focus()
        End If
    End Sub
    Private Sub Text22_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text22.KeyDown
        T1 = T1
        If Para2 <> "AD" And Para2 <> "IN" Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            ' The emptiness check and Seek both use the trimmed text.
            If Trim(Text22.Text) <> "" Then
                PINO = Trim(Text20.Text)
                ReCheckPiFileSameOrNot()
                Rs5.Requery()
                Rs5.Index = "NBR"
                ' Both the emptiness check and the seek key use the trimmed text, and the NBR
                ' index is searched for its first equal entry.
                Rs5.Seek(Trim(Text22.Text), SeekEnum.adSeekFirstEQ)

                If Rs5.EOF = False Then
                    '按照所選資料直接塞入
                    If ItmOrCsRec = "CSREC" Then
                        CSRECNO = Rs5.Fields("CSREC").Value
                        RECN = Rs5.Fields("ITMREC").Value
                    Else
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                    End If
                    '---------以上主鍵資料----------
                    If RdBtnInput1.Checked = True Then
                        Call PiItemFind()
                    Else
                        Call PiItemFindForRd0()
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
        End If

    End Sub
    Private Sub Text23_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text23.KeyDown
        T1 = T1
        If Para2 <> "AD" And Para2 <> "IN" Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            If Trim(Text23.Text) <> "" Then
                PINO = Trim(Text20.Text)
                ReCheckPiFileSameOrNot()
                Rs5.Requery()
                Rs5.Index = "OURNBR"
                ' Unlike Text22, the untrimmed text goes to Seek, so leading or trailing spaces
                ' become part of the key for OURNBR.
                Rs5.Seek(Text23.Text, SeekEnum.adSeekFirstEQ)

                If Rs5.EOF = False Then
                    '按照所選資料直接塞入
                    If ItmOrCsRec = "CSREC" Then
                        CSRECNO = Rs5.Fields("CSREC").Value
                        RECN = Rs5.Fields("ITMREC").Value
                    Else
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                    End If
                    '---------以上主鍵資料----------
                    If RdBtnInput1.Checked = True Then
                        Call PiItemFind()
                    Else
                        Call PiItemFindForRd0()
                    End If
                Else
                    MsgBox("P/I 中沒有此系列的[公司編號] !!! 請重輸 !!")
                    T1 = 3
                    Text23.Focus()
                End If
            Else
                T1 = 4
                Text24.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            T1 = 2
            Text22.Focus()
        End If
    End Sub
    Private Sub Text24_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text24.KeyDown
        T1 = T1
        If Para2 <> "AD" And Para2 <> "IN" Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            If Trim(Text24.Text) <> "" Then
                PINO = Trim(Text20.Text)
                ReCheckPiFileSameOrNot()
                Rs5.Requery()
                Rs5.Index = "PINBR"
                ' Also sought untrimmed, here against the PINBR index.
                Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)

                If Rs5.EOF = False Then
                    '按照所選資料直接塞入
                    If ItmOrCsRec = "CSREC" Then
                        CSRECNO = Rs5.Fields("CSREC").Value
                        RECN = Rs5.Fields("ITMREC").Value
                    Else
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                    End If
                    '---------以上主鍵資料----------
                    If RdBtnInput1.Checked = True Then
                        Call PiItemFind()
                    Else
                        Call PiItemFindForRd0()
                    End If
                Else
                    MsgBox("P/I 中沒有此系列的[客戶編號] !!! 請重輸 !!")
                    T1 = 4
                    Text24.Focus()
                End If
            Else
                T1 = 5
                Text25.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            T1 = 3
            Text23.Focus()
        End If
    End Sub
    Private Sub Text25_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text25.KeyDown
        T1 = T1
        If Para2 <> "AD" And Para2 <> "IN" Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            If Trim(Text25.Text) <> "" Then
                PINO = Trim(Text20.Text)
                ReCheckPiFileSameOrNot()
                Rs5.Requery()
                Rs5.Index = "FCTYNBR"
                ' Also sought untrimmed, here against the FCTYNBR index.
                Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)

                If Rs5.EOF = False Then
                    '按照所選資料直接塞入
                    If ItmOrCsRec = "CSREC" Then
                        CSRECNO = Rs5.Fields("CSREC").Value
                        RECN = Rs5.Fields("ITMREC").Value
                    Else
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                    End If
                    '---------以上主鍵資料----------
                    If RdBtnInput1.Checked = True Then
                        Call PiItemFind()
                    Else
                        Call PiItemFindForRd0()
                    End If
                Else
                    MsgBox("P/I 中沒有此系列的[工廠編號] !!! 請重輸 !!")
                    T1 = 5
                    Text25.Focus()
                End If
            Else
                ' An empty Text25 wraps back to Text21 (T1 = 1), closing the loop over the five
                ' key fields.
                T1 = 1
                Text21.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            T1 = 4
            Text24.Focus()
        End If
    End Sub
    Private Sub Text26_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text26.KeyDown
        ' In the RT case, any key in Text26 sends focus back to Text10 before the Para2 check, so
        ' the field cannot be edited through this handler.
        If CaseType = "RT" Then
            T1 = 0
            Text10.Focus()
            Exit Sub
        End If

        If Para2 <> "AD" And Para2 <> "IN" Then
            Exit Sub
        End If

        ' Enter moves on to Text27. Any other key keeps T1 at 6. Both paths turn the background
        ' white.
        If e.KeyCode = Keys.Enter Then
            Text26.BackColor = System.Drawing.Color.White
            T1 = 7
            Text27.Focus()
        Else
            T1 = 6
            Text26.BackColor = System.Drawing.Color.White
        End If
    End Sub
    Private Sub Text27_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text27.KeyDown
        If CaseType = "RT" Then
            T1 = 0
            Text10.Focus()
            Exit Sub
        End If

        If Para2 <> "AD" And Para2 <> "IN" Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            T1 = 6
            Text26.BackColor = System.Drawing.Color.White
            ' Enter runs PiItemFind with whatever CSRECNO and RECN the last lookup left. It does
            ' not consult RdBtnInput1 the way the key fields do.
            Call PiItemFind()
        Else
            T1 = 6
            Text26.BackColor = System.Drawing.Color.White
        End If
    End Sub
    Private Sub Text28_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text28.KeyDown
        ' The quantity write-back applies only in the ELLEVAN case, and only on Enter.
        If CaseType = "ELLEVAN" And e.KeyCode = Keys.Enter Then
            If IsNumeric(Text28.Text) = True Then
                ' The check runs only when Enter is pressed, so it sees the quantity as typed.
                ' Only a quantity above OldPiQty is written back: with OldPiQty 100, a box
                ' holding 120 saves 120, while 80, 100 or non-numeric text puts 100 back.
                If CDbl(Text28.Text) > OldPiQty Then
                    ' Writes into whichever record Rs5 is currently on, then saves it with Update.
                    Rs5.Fields("QTY").Value = CDbl(Text28.Text)
                    Rs5.Update()
                Else
                    Text28.Text = OldPiQty
                End If
            Else
                Text28.Text = OldPiQty
            End If
        End If
        ' These two lines run for every key and every CaseType, so Text28 keeps focus and T1 stays
        ' 8.
        T1 = 8
        Text28.Focus()
    End Sub

    Private Sub Text211_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text211.KeyDown
        T1 = 11
        ' Enter in Text211 moves to Text212 (T1 = 12). Other keys just keep T1 at 11.
        If e.KeyCode = Keys.Enter Then
            T1 = 12
            Text212.Focus()
        End If
    End Sub
    Private Sub Text212_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text212.KeyDown
        T1 = 12
        ' Enter in Text212 ends at Text10 with T1 back at 0, the same place the RT case sends
        ' Text26 and Text27.
        If e.KeyCode = Keys.Enter Then
            T1 = 0
            Text10.Focus()
            Exit Sub
        End If
    End Sub

End Class
