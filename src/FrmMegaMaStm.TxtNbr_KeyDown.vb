' Handles key presses in the form's TxtNbr text box array and routes them by the mode string Para.
' Depending on the mode, a key press adds, looks up or copies description records, adds list
' items, jumps to a material number, or picks an open mode. Lookups and copies go through the ADO
' recordset Rs1 and its index-based Seek, store the found key in PageBeginItem, and then call a
' show routine. A separate public routine rewrites the order number in MON into MfaBom.MPRN one
' character at a time. A click handler on TxtR2 fills box 0 and TxtGmkNbr, then seeks with those
' values.
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Private AldaRixOpen As String

    ''' <summary>
    ''' Reacts to Enter, PageDown (Keys.Next) and the Up and Down arrows. Which action runs depends
    ''' on Para, Para2 (and CaseType for lists) and on which box raised the event.
    ''' </summary>
    Private Sub TxtNbr_KeyDown(sender As Object, e As KeyEventArgs)
        Dim i As Integer
        Dim MySubNbr As Object

        ' Tab indexes are reset to 0 through 5 on every key press, so the sender's TabIndex always
        ' equals its position in TxtNbr; the branches below compare it with 0, 1 and 2.
        For i = 0 To 5
            TxtNbr(i).TabIndex = i
        Next

        ' Held as Object, so TabIndex is read through late binding.
        MySubNbr = sender

        If Para = "MATDES" Then
            ' Box 0: PageDown or Enter adds the entry through MatDesAdd, or calls FormRenew when
            ' the box is blank or only spaces.
            If MySubNbr.TabIndex = 0 Then
                If e.KeyCode = Keys.Next Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        FormRenew()
                    Else
                        MatDesAdd()
                    End If
                End If


                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(0).Text) = "" Then
                        FormRenew()
                    Else
                        MatDesAdd()
                    End If
                End If
            End If


            ' Box 1 jumps to a description code: an exact match wins, otherwise the next higher
            ' key is taken. With keys A10 and A20, typing A15 misses, adSeekBefore lands on A10
            ' and MoveNext gives A20. Typing A30 lands on A20 and MoveNext hits EOF, so message
            ' [2] shows. Typing A05 has nothing before it, so the AfterEQ fallback lands on A10,
            ' MovePrevious hits BOF and message [3] shows. An empty recordset gives message [1].
            If MySubNbr.TabIndex = 1 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(1).Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1.Fields("DESCODE").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBefore)
                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields("DESCODE").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1.Fields("DESCODE").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !!")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                End If
                            End If
                        End If
                        ' Runs on hits and misses alike; on a miss PageBeginItem keeps its earlier
                        ' value.
                        MatDesItemShow()
                    End If
                End If
            End If
            ' Box 2 copies the shown entry under a new code. A code that already exists is
            ' refused; otherwise a new row gets the typed code plus the contents of Text1.
            If MySubNbr.TabIndex = 2 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(2).Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr(2).Text), SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            MsgBox("此代碼已經有了 !!  不能複製到此代碼 !!")
                            PageBeginItem = PageBeginItem
                        Else
                            Rs1.AddNew()
                            Rs1.Fields("DESCODE").Value = Trim(TxtNbr(2).Text)
                            ' Field i takes Text1(i - 1) for i from 1 to 22. A table with 23 or
                            ' more fields therefore needs at least 22 Text1 boxes. The loop never
                            ' touches field 0, and every field after 22 is set to an empty string.
                            For i = 1 To Rs1.Fields.Count - 1
                                If i <= 22 Then
                                    If i <= 9 Then
                                        DD = "0" + Str(i)
                                    Else
                                        DD = Str(i)
                                    End If
                                    Rs1.Fields(i).Value = Text1(i - 1).Text
                                Else
                                    Rs1.Fields(i).Value = "" ''此欄位為訂爌時存料號用
                                End If
                            Next
                            Rs1.Update()
                            ' Pointing PageBeginItem at the new code makes the following show call
                            ' start from the copy.
                            PageBeginItem = Rs1.Fields("DESCODE").Value
                            MsgBox("此筆資料已經複製好了 !!")
                        End If
                        MatDesItemShow()
                    End If
                End If
            End If
        End If
        If Para = "MATLIST" Then
            ' In AD mode the arrows and Enter only move focus between boxes 0 and 1. Down or Enter
            ' on box 1 wraps to box 0, while Up on box 0 stays on box 0.
            If Para2 = "AD" Then
                If e.KeyCode = Keys.Up Then
                    If MySubNbr.TabIndex > 0 Then
                        TxtNbr(MySubNbr.TabIndex - 1).Focus()
                    Else
                        TxtNbr(0).Focus()
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If MySubNbr.TabIndex < 1 Then
                        TxtNbr(MySubNbr.TabIndex + 1).Focus()
                    Else
                        TxtNbr(0).Focus()
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If MySubNbr.TabIndex < 1 Then
                        TxtNbr(MySubNbr.TabIndex + 1).Focus()
                    Else
                        If MySubNbr.TabIndex = 1 Then
                            TxtNbr(0).Focus()
                        End If
                    End If
                End If
                ' PageDown from either box submits box 0 through MatListAdd1, or calls FormRenew
                ' when box 0 is blank.
                If e.KeyCode = Keys.Next Then
                    ' For SELRELIA the trimmed entry is also stored in MON before the add.
                    If CaseType = "SELRELIA" Then
                        If Trim(TxtNbr(0).Text) = "" Then
                            FormRenew()
                        Else
                            ' All three branches do the same thing: MON gets the trimmed order
                            ' number and TxtGmkNbr is cleared. RightGrade and AldaRixOpen change
                            ' nothing here.
                            If RightGrade <> "1" Then
                                If AldaRixOpen = "Y" Then
                                    MON = Trim(TxtNbr(0).Text)
                                    TxtGmkNbr = ""
                                Else
                                    MON = Trim(TxtNbr(0).Text)
                                    TxtGmkNbr = ""
                                End If
                            Else
                                MON = Trim(TxtNbr(0).Text)
                                TxtGmkNbr = ""
                            End If
                            MatListAdd1()
                        End If
                    Else

                        If Trim(TxtNbr(0).Text) = "" Then
                            FormRenew()
                        Else
                            TxtGmkNbr = ""
                            MatListAdd1()
                        End If
                    End If
                End If
            Else
                ' Outside AD mode, box 0 adds its entry on either Enter or PageDown.
                If MySubNbr.TabIndex = 0 Then
                    If e.KeyCode = Keys.Next Then
                        If Trim(TxtNbr(0).Text) = "" Then
                            FormRenew()
                        Else
                            MatListAdd1()
                        End If
                    End If
                    If e.KeyCode = Keys.Enter Then
                        If Trim(TxtNbr(0).Text) = "" Then
                            FormRenew()
                        Else
                            MatListAdd1()
                        End If
                    End If
                End If

                ' Same next-higher-key lookup as for description codes, keyed on MATNBR. The
                ' second seek uses adSeekBeforeEQ, but since the exact seek has already missed, it
                ' lands where adSeekBefore would.
                If MySubNbr.TabIndex = 1 Then
                    If e.KeyCode = Keys.Enter Then
                        If Trim(TxtNbr(1).Text) <> "" Then
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("MATNBR").Value
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then
                                        PageBeginItem = Rs1.Fields("MATNBR").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                    If Rs1.EOF = False Then
                                        Rs1.MovePrevious()
                                        If Rs1.BOF = False Then
                                            PageBeginItem = Rs1.Fields("MATNBR").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !!")

                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else

                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                    End If
                                End If
                            End If
                            MatListItemShow()
                        End If
                    End If
                End If

            End If
        End If

        ' These five modes share only the box 1 MATNBR lookup, followed by MatListItemShow.
        If Para = "SFLPQSET" Or Para = "CHKMASTK" Or Para = "LPHQCHK" Or Para = "STKSCRAP" Or Para = "REALSTK" Then
            If MySubNbr.TabIndex = 1 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(1).Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1.Fields("MATNBR").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ)
                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields("MATNBR").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1.Fields("MATNBR").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !!")

                                        PageBeginItem = PageBeginItem
                                    End If
                                Else

                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                End If
                            End If
                        End If
                        MatListItemShow()
                    End If
                End If
            End If
        End If

        ' OPENMODE repeats the MATNBR lookup but calls no show routine afterwards, so only
        ' PageBeginItem moves.
        If Para = "OPENMODE" Then
            If MySubNbr.TabIndex = 1 Then
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr(1).Text) <> "" Then
                        Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekFirstEQ)
                        If Rs1.EOF = False Then
                            PageBeginItem = Rs1.Fields("MATNBR").Value
                        Else
                            Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekBeforeEQ)
                            If Rs1.EOF = False Then
                                Rs1.MoveNext()
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields("MATNBR").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !!")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs1.Seek(Trim(TxtNbr(1).Text), SeekEnum.adSeekAfterEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MovePrevious()
                                    If Rs1.BOF = False Then
                                        PageBeginItem = Rs1.Fields("MATNBR").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !!")

                                        PageBeginItem = PageBeginItem
                                    End If
                                Else

                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !!")
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Box 2 accepts only "1". Any other non-blank entry is replaced with "1" after a
            ' message, and SetOpenModel runs in both cases; a blank entry leaves without doing
            ' anything.
            If MySubNbr.TabIndex = 2 Then
                If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Next) Then
                    If Trim(TxtNbr(2).Text) = "" Then
                        Exit Sub
                    End If

                    If Trim(TxtNbr(2).Text) <> "1" Then
                        MsgBox("目前只開放木模部門 !! 所以你只能選 1  !")
                        TxtNbr(2).Text = "1"
                        SetOpenModel()
                    Else
                        TxtNbr(2).Text = Trim(TxtNbr(2).Text)
                        SetOpenModel()
                    End If

                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Builds MfaBom.MPRN from MON one character at a time. A digit d becomes d - 1, with 0
    ''' wrapping to 9; P becomes A, T becomes X, and any other character is kept. For example, MON =
    ''' "P102T" gives "A091X". MPRN is cleared first, so a blank MON leaves it empty.
    ''' </summary>
    Public Sub AldaRixToSelreliaToPronbr()

        Dim MySmn As String
        Dim i As Integer

        MfaBom.MPRN = ""
        If Trim(MON) = "" Then Exit Sub
        If Len(MON) <= 0 Then Exit Sub
        ' The loop bound uses the untrimmed length while characters are read from the trimmed
        ' value. Positions past the trimmed end make Mid return an empty string, which adds
        ' nothing to MPRN.
        For i = 1 To Len(MON)
            MySmn = "MN" + CStr(i)
            If IsNumeric(Mid(Trim(MON), i, 1)) Then
                If CDbl(Mid(Trim(MON), i, 1)) = 0 Then
                    MySmn = "9"
                Else
                    ' The Double result is stored as a String; for example, the character "7"
                    ' becomes "6".
                    MySmn = CDbl(Mid(Trim(MON), i, 1)) - 1
                    MySmn = MySmn
                End If
            Else
                If Mid(Trim(MON), i, 1) = "P" Then
                    MySmn = "A"
                Else
                    If Mid(Trim(MON), i, 1) = "T" Then
                        MySmn = "X"
                    Else
                        MySmn = Mid(Trim(MON), i, 1)
                    End If
                End If
            End If
            MfaBom.MPRN += MySmn
        Next

    End Sub

    ''' <summary>
    ''' Indexes 0 to 9 all do the same thing, whichever element was clicked: box 0 gets TxtR2(0),
    ''' TxtGmkNbr gets TxtR2(1), and then MatDesListItemSeek runs with those values.
    ''' </summary>
    Private Sub TxtR2_Click(Index As Integer)

        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Then
            TxtNbr(0).Text = TxtR2(0).Text
            TxtGmkNbr = TxtR2(1).Text
            MatDesListItemSeek()
        End If
    End Sub

End Class
