' Drives keyboard navigation and saving for an item-entry form backed by ADO recordsets. Pressing
' Enter in TxtNbr4 or TxtNbr5 searches Rs7, Rs2 or Rs1 for the typed key and stores the key it
' finds in PageBeginItem. The recordset and index are picked by Para, TxtR1Show, PRTFORM and
' ItmOrCsRec, and a display routine then uses the result. In Text20, the Enter, arrow and PageDown
' keys move focus through boxes named Text20 to Text239, tracked by the shared index T1, and check
' the numeric boxes Text222 to Text224 before the entry finishes. JalrinexInvSaveItem copies those
' boxes into the current Rs1 row and commits it.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Y when any of Text222, Text223 or Text224 holds non-blank text that IsNumeric rejects,
    ''' otherwise N; it is recomputed on each Enter at the last box and on each PageDown.
    ''' </summary>
    Dim ChkNumeric2 As String
    ''' <summary>
    ''' Set to "3" when Text20_KeyDown accepts the entry, either on Enter at the last box or on
    ''' PageDown outside CBCINV mode.
    ''' </summary>
    Dim AMDKIND As String

    ''' <summary>
    ''' Handles both number boxes, but T1 decides which branch runs: 4 for TxtNbr4 searches, 5 for
    ''' TxtNbr5. Each search first tries an exact match with FirstEQ. Failing that, BeforeEQ plus
    ''' MoveNext reaches the first key above the text, and where a third step exists, AfterEQ is
    ''' tried last. A found value goes to PageBeginItem; on a miss a tagged message appears and
    ''' PageBeginItem keeps its earlier value.
    ''' </summary>
    Private Sub TxtNbr4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr4.KeyDown, TxtNbr5.KeyDown

        T1 = T1

        ' CMB mode searches Rs7 through the PINOBTH index and sets both PageBeginItem (from PI01)
        ' and PageBeginItem2 (from BTH01).
        If Para = "CMB" Then
            If e.KeyCode = Keys.Enter Then
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) <> "" Then

                        ' Every seek attempt is preceded by Requery and a fresh Index assignment,
                        ' so each try starts from newly fetched rows under the intended index.
                        Rs7.Requery()
                        Rs7.Index = "PINOBTH"
                        ' FirstEQ lands on the first row whose key equals the trimmed text; EOF
                        ' here means there is no exact match.
                        Rs7.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs7.EOF Then
                            PageBeginItem = Rs7.Fields("PI01").Value
                            PageBeginItem2 = Rs7.Fields("BTH01").Value
                        Else
                            ' With no exact key, BeforeEQ places the cursor on the last key below
                            ' the text, and MoveNext steps to the next key above it. For example,
                            ' typing AB with keys AA9 and AB01 lands on AB01.
                            Rs7.Requery()
                            Rs7.Index = "PINOBTH"
                            Rs7.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                            If Not Rs7.EOF Then
                                Rs7.MoveNext()
                                If Not Rs7.EOF Then
                                    ' Only a key that starts with the typed text is accepted. With
                                    ' AB typed, AB01 passes because Mid of its first 2 characters
                                    ' is AB, while AC01 fails and shows message [1-1].
                                    If Mid(Rs7.Fields("PI01").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                        PageBeginItem = Rs7.Fields("PI01").Value
                                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBeginItem2 = PageBeginItem2
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PageBeginItem2 = PageBeginItem2
                                End If
                            Else
                                ' EOF after BeforeEQ has no AfterEQ fallback in this mode, so
                                ' PageBeginItem and PageBeginItem2 stay unchanged.
                                MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ")
                            End If
                        End If
                        ' CmbRcdShow runs after every search, including a miss, so it draws with
                        ' whatever PageBeginItem values are current.
                        CmbRcdShow()
                    End If
                End If
            End If
        End If
        ' NOCMB mode with ODQTRCD searches Rs2 by PINUMBER. Unlike CMB there is no prefix check,
        ' so the next higher key is taken even when it does not start with the typed text.
        If Para = "NOCMB" Then
            If TxtR1Show = "ODQTRCD" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 = 4 Then
                        If Trim(TxtNbr4.Text) <> "" Then
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MoveNext()
                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    ' This runs when BeforeEQ finds no lower key. AfterEQ then
                                    ' takes the next higher key on the other side of the text. If
                                    ' no such key exists, message [1] appears.
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                    If Not Rs2.EOF Then
                                        ' A BOF position after AfterEQ counts as a miss and shows
                                        ' message [3].
                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' PiQtRcdShow runs after the search whether or not a key was found.
                            PiQtRcdShow()

                        End If
                    End If
                End If
            End If
        End If
        ' This block is not nested under a Para test, so it runs in CMB and NOCMB mode alike
        ' whenever TxtR1Show is ODAM.
        If TxtR1Show = "ODAM" Then
            If e.KeyCode = Keys.Enter Then
                If PRTFORM = "INV" Or PRTFORM = "JALRINEX" Or PRTFORM = "PKAM" Then
                    If T1 = 5 Then
                        If Trim(TxtNbr5.Text) <> "" Then
                            ' INV and PKAM search Rs1 by BRCN when ItmOrCsRec is BRCN and by
                            ' ITMREC otherwise; the field with the same name as the index supplies
                            ' PageBeginItem.
                            If PRTFORM = "INV" Or PRTFORM = "PKAM" Then
                                Rs1.Requery()
                                If ItmOrCsRec = "BRCN" Then
                                    Rs1.Index = "BRCN"
                                Else
                                    Rs1.Index = "ITMREC"
                                End If
                                Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekFirstEQ)
                                If Not Rs1.EOF Then
                                    If ItmOrCsRec = "BRCN" Then
                                        PageBeginItem = Rs1.Fields("BRCN").Value
                                    Else
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    End If
                                Else
                                    ' This is the same fallback as the Rs2 search: BeforeEQ then
                                    ' MoveNext yields the next key above the text, with no prefix
                                    ' check.
                                    Rs1.Requery()
                                    If ItmOrCsRec = "BRCN" Then
                                        Rs1.Index = "BRCN"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MoveNext()
                                        If Not Rs1.EOF Then
                                            If ItmOrCsRec = "BRCN" Then
                                                PageBeginItem = Rs1.Fields("BRCN").Value
                                            Else
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        ' Reached when BeforeEQ leaves Rs1 at EOF. AfterEQ is the
                                        ' last attempt, and message [1] appears if it also fails.
                                        Rs1.Requery()
                                        If ItmOrCsRec = "BRCN" Then
                                            Rs1.Index = "BRCN"
                                        Else
                                            Rs1.Index = "ITMREC"
                                        End If
                                        Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                        If Not Rs1.EOF Then
                                            If Not Rs1.BOF Then
                                                If ItmOrCsRec = "BRCN" Then
                                                    PageBeginItem = Rs1.Fields("BRCN").Value
                                                Else
                                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                                End If
                                            Else
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If
                                End If
                                ' PKAM passes the result to PkItemChoose and INV to
                                ' LodrQtItemShowINV; both run even after a miss.
                                If PRTFORM = "PKAM" Then
                                    PkItemChoose()
                                Else
                                    LodrQtItemShowINV()
                                End If
                            End If
                            ' JALRINEX allows three modes. FCTYITMREC and FCTY both take the page start
                            ' from the FCTY field. Any other value falls back to ITMREC.
                            If PRTFORM = "JALRINEX" Then
                                Rs1.Requery()
                                If ItmOrCsRec = "FCTYITMREC" Then
                                    Rs1.Index = "FCTYITMREC"
                                Else
                                    If ItmOrCsRec = "FCTY" Then
                                        Rs1.Index = "FCTY"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                End If
                                Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekFirstEQ)
                                If Not Rs1.EOF Then
                                    If ItmOrCsRec = "FCTYITMREC" Or ItmOrCsRec = "FCTY" Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                    Else
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    End If
                                Else
                                    Rs1.Requery()
                                    If ItmOrCsRec = "FCTYITMREC" Or ItmOrCsRec = "FCTY" Then
                                        ' Assigning ItmOrCsRec picks the same index as the first
                                        ' seek, because ItmOrCsRec is already known here to be
                                        ' FCTYITMREC or FCTY.
                                        Rs1.Index = ItmOrCsRec
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MoveNext()
                                        If Not Rs1.EOF Then
                                            If ItmOrCsRec = "FCTYITMREC" Or ItmOrCsRec = "FCTY" Then
                                                PageBeginItem = Rs1.Fields("FCTY").Value
                                            Else
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        Rs1.Requery()
                                        If ItmOrCsRec = "FCTYITMREC" Or ItmOrCsRec = "FCTY" Then
                                            Rs1.Index = ItmOrCsRec
                                        Else
                                            Rs1.Index = "ITMREC"
                                        End If
                                        Rs1.Seek(Trim(TxtNbr5.Text), ADODB.SeekEnum.adSeekAfterEQ)
                                        If Not Rs1.EOF Then
                                            If Not Rs1.BOF Then
                                                If ItmOrCsRec = "FCTYITMREC" Or ItmOrCsRec = "FCTY" Then
                                                    PageBeginItem = Rs1.Fields("FCTY").Value
                                                Else
                                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                                End If
                                            Else
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If
                                End If
                                ' LodrQtItemShowJALRINEX runs after every JALRINEX search, found
                                ' or not.
                                LodrQtItemShowJALRINEX()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the entry boxes into the current Rs1 row and commits it, so Rs1 must already be
    ''' positioned on the row to save, or be adding it. Text220 and Text221 go straight to CBCNBR
    ''' and CODENBR. DESC1 to DESC10 come from Text20 to Text29, and DESE1 to DESE10 from Text210 to
    ''' Text219.
    ''' </summary>
    Sub JalrinexInvSaveItem()
        Rs1.Fields("CBCNBR").Value = Text220.Text
        Rs1.Fields("CODENBR").Value = Text221.Text
        ' A numeric field is written only when its box is non-blank and passes IsNumeric, then
        ' converted with CDbl. Otherwise the field keeps its stored value; for example, a blank
        ' Text222 leaves UPCBC unchanged.
        If Trim(Text222.Text) <> "" Then
            If IsNumeric(Text222.Text) Then
                Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
            End If
        End If
        If Trim(Text223.Text) <> "" Then
            If IsNumeric(Text223.Text) Then
                Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
            End If
        End If
        If Trim(Text224.Text) <> "" Then
            If IsNumeric(Text224.Text) Then
                Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
            End If
        End If
        Rs1.Fields("DESC1").Value = Text20.Text
        Rs1.Fields("DESC2").Value = Text21.Text
        Rs1.Fields("DESC3").Value = Text22.Text
        Rs1.Fields("DESC4").Value = Text23.Text
        Rs1.Fields("DESC5").Value = Text24.Text
        Rs1.Fields("DESC6").Value = Text25.Text
        Rs1.Fields("DESC7").Value = Text26.Text
        Rs1.Fields("DESC8").Value = Text27.Text
        Rs1.Fields("DESC9").Value = Text28.Text
        Rs1.Fields("DESC10").Value = Text29.Text
        Rs1.Fields("DESE1").Value = Text210.Text
        Rs1.Fields("DESE2").Value = Text211.Text
        Rs1.Fields("DESE3").Value = Text212.Text
        Rs1.Fields("DESE4").Value = Text213.Text
        Rs1.Fields("DESE5").Value = Text214.Text
        Rs1.Fields("DESE6").Value = Text215.Text
        Rs1.Fields("DESE7").Value = Text216.Text
        Rs1.Fields("DESE8").Value = Text217.Text
        Rs1.Fields("DESE9").Value = Text218.Text
        Rs1.Fields("DESE10").Value = Text219.Text

        ' Update commits all of the field assignments above in one write.
        Rs1.Update()
        If TODES = "Y" Then
        End If
    End Sub
    ''' <summary>
    ''' Handles Text20 only. T1 holds the number of the focused box, and each box is reached by
    ''' building the name "Text2" &amp; T1, so T1 runs from 0 (Text20) to 39 (Text239). Me.Controls
    ''' finds controls by name among the form's direct children, so each of these boxes must sit
    ''' directly on the form.
    ''' </summary>
    Private Sub Text20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text20.KeyDown

        T1 = T1

        If e.KeyCode = Keys.Enter Then
            If T1 < 39 Then
                ' + binds tighter than &, so T1 + 1 is added first: with T1 = 9 the name is
                ' "Text2" & 10, which is "Text210".
                Me.Controls("Text2" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                ' At the last box, Enter checks Text222 to Text224, the same boxes
                ' JalrinexInvSaveItem converts with CDbl. A blank box passes; only non-blank,
                ' non-numeric text fails.
                If Not IsNumeric(Text222.Text) And Trim(Text222.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Text223.Text) And Trim(Text223.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        If Not IsNumeric(Text224.Text) And Trim(Text224.Text) <> "" Then
                            ChkNumeric2 = "Y"
                        Else
                            ChkNumeric2 = "N"
                        End If
                    End If
                End If
                ' Either way focus returns to Text20 with T1 reset to 0; only valid input sets
                ' AMDKIND to "3".
                If ChkNumeric2 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text20.Focus()
                    T1 = 0
                Else
                    AMDKIND = "3"
                    Text20.Focus()
                    T1 = 0
                End If
            End If
        End If

        ' Up at Text20 (T1 = 0) keeps focus there rather than building the name of a box before
        ' the first.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Me.Controls("Text2" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text20.Focus()
                T1 = 0
            End If
        End If

        ' Down at the last box stays on Text239 with T1 held at 39.
        If e.KeyCode = Keys.Down Then
            If T1 < 39 Then
                Me.Controls("Text2" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text239.Focus()
                T1 = 39
            End If
        End If

        ' PageDown runs the same numeric check as Enter at the last box, but from any position.
        If e.KeyCode = Keys.PageDown Then
            If Not IsNumeric(Text222.Text) And Trim(Text222.Text) <> "" Then
                ChkNumeric2 = "Y"
            Else
                If Not IsNumeric(Text223.Text) And Trim(Text223.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Text224.Text) And Trim(Text224.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        ChkNumeric2 = "N"
                    End If
                End If
            End If
            If ChkNumeric2 = "Y" Then
                MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                Text20.Focus()
                T1 = 0
            Else
                ' In CBCINV mode a Yes/No prompt sets TODES, which JalrinexInvSaveItem reads after
                ' Update. Focus and T1 are left where they are in this mode.
                If Para = "CBCINV" Then
                    HH1 = MsgBox("品名是否要灌進總擋 !", MsgBoxStyle.YesNo)
                    If HH1 = MsgBoxResult.Yes Then
                        TODES = "Y"
                    Else
                        TODES = "N"
                    End If
                Else
                    ' Outside CBCINV mode, PageDown finishes the entry the same way as Enter at
                    ' the last box.
                    AMDKIND = "3"
                    Text20.Focus()
                    T1 = 0
                End If
            End If
        End If

    End Sub

End Class
