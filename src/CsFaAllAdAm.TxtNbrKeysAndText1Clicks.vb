' Keyboard and click handlers for a form whose behavior is chosen by the mode string Para. In
' CSLIST, NTUCSRMK and FALIST modes, Enter in TxtNbr4 searches the Rs1 recordset for the typed
' key, first exactly and then by prefix. It stores the key it finds in PageBeginItem and redraws
' the list through CsListItemShow or FctyListItemShow. Ninety click handlers each write a distinct
' cell number, from 0 to 89, into the shared T1. CmdHelp builds a help-page path from Version and
' HelpCode and opens it only when the file exists. The lookups depend on Rs1 being open and able
' to Seek on indexes named SNME and CODE.
Imports ADODB

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every mode block below is empty, so a key pressed in TxtNbr2 has no effect whatever Para
    ''' holds. Behavior for a mode belongs inside that mode's block.
    ''' </summary>
    Private Sub TxtNbr2_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles TxtNbr2.KeyDown

        ' The modes are tested with separate If statements rather than ElseIf. Because Para can
        ' equal only one of these distinct strings, at most one block runs per key press.
        If Para = "SETUNIT" Then
        End If

        If Para = "CSLIST" Then
        End If


        If Para = "FALIST" Then
        End If

        If Para = "ALL" Then
        End If

        If Para = "FCTY" Then
        End If

        If Para = "SASO" Then
        End If

        If Para = "NTUCSRMK" Then
        End If

    End Sub

    ''' <summary>
    ''' As with TxtNbr2, every mode block is empty, so a key press here changes nothing in any mode.
    ''' </summary>
    Private Sub TxtNbr3_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles TxtNbr3.KeyDown

        If Para = "SETUNIT" Then
        End If

        If Para = "CSLIST" Then
        End If


        If Para = "FALIST" Then
        End If

        If Para = "ALL" Then
        End If

        If Para = "FCTY" Then
        End If

        If Para = "SASO" Then
        End If

        If Para = "NTUCSRMK" Then
        End If

    End Sub

    ''' <summary>
    ''' In CSLIST and NTUCSRMK modes, Enter looks up the typed text in the SNME index; in FALIST
    ''' mode it uses the CODE index. Blank or whitespace-only text does nothing, not even a redraw.
    ''' Other keys are ignored.
    ''' </summary>
    Private Sub TxtNbr4_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles TxtNbr4.KeyDown

        ' SETUNIT, ALL, FCTY and SASO have empty blocks in this handler, so TxtNbr4 acts in only
        ' three of the seven modes it tests.
        If Para = "SETUNIT" Then
        End If

        If Para = "CSLIST" Then

            ' Only Enter starts a search, so typing characters leaves Rs1 and PageBeginItem
            ' untouched until the user confirms the text.
            If e.KeyCode = Keys.Enter Then
                ' Trim strips leading and trailing spaces, so typing "  AB " searches for "AB".
                ' The trimmed text is recomputed at each use rather than stored once, so every
                ' comparison below works on the same trimmed value.
                If Trim(TxtNbr4.Text) <> "" Then
                    With Rs1
                        ' Requery comes before each Seek so the lookup reads the table as it is
                        ' now rather than the rows fetched earlier. Index is then set because Seek
                        ' searches on the recordset's current index.
                        .Requery()
                        .Index = "SNME"
                        ' An exact key match is tried first, and a hit makes that record the first
                        ' item on the page.
                        .Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                    End With
                    ' A failed adSeekFirstEQ leaves the recordset at EOF, so EOF alone tells a hit
                    ' from a miss at this point.
                    If Not Rs1.EOF Then
                        ' PageBeginItem holds a key value rather than a row position. Typing "ABC"
                        ' when an "ABC" key exists stores "ABC" itself.
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        With Rs1
                            .Requery()
                            .Index = "SNME"
                            ' With no exact key, adSeekBeforeEQ lands on the last key that sorts
                            ' before the text. MoveNext then steps to the first key after it,
                            ' which is the only possible prefix match. For example, typing "AB"
                            ' with keys "AA9" and "ABC" lands on "AA9" and steps to "ABC".
                            ' Mid("ABC", 1, 2) = "AB", so the page starts at "ABC".
                            .Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                        End With
                        If Not Rs1.EOF Then
                            ' The EOF test above must come before MoveNext, because ADO raises an
                            ' error when MoveNext is called while EOF is already true.
                            Rs1.MoveNext()
                            ' A second EOF test is needed because MoveNext from the last record
                            ' leaves the recordset at EOF, where there is no current record whose
                            ' SNME field could be read.
                            If Not Rs1.EOF Then
                                ' The first Len(trimmed text) characters of the next key must
                                ' equal the typed text. With keys "AA9" and "AC1", typing "AB"
                                ' steps to "AC1", the test fails and message [1-1] is shown.
                                If Mid(Rs1.Fields("SNME").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                    ' On a prefix hit the page begins at the full stored key, not
                                    ' at the typed text, so typing "AB" stores "ABC".
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    ' On every failed lookup PageBeginItem keeps its previous
                                    ' value, so the redraw below shows the same page again.
                                    MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' Message [1-2] means the text sorts after every key, so MoveNext
                                ' ran past the last record.
                                MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Message [2-1] means Seek found no key at or before the text and left
                            ' the recordset at EOF.
                            MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                        End If
                    End If
                    ' The redraw runs after both a hit and a miss. The bracketed codes in the
                    ' messages are the only way to tell the three failure paths apart.
                    CsListItemShow()
                End If
            End If

        End If


        ' This is the same lookup as CSLIST, but it uses the CODE index and redraws the factory
        ' list with FctyListItemShow.
        If Para = "FALIST" Then
            ' FALIST reads the same Rs1 as CSLIST but through the CODE index, so Rs1 must support
            ' both indexes for the two modes to work.
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    With Rs1
                        .Requery()
                        .Index = "CODE"
                        .Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                    End With
                    ' As in CSLIST, EOF after adSeekFirstEQ marks a miss. On a hit the exact CODE
                    ' is stored, for example "A12" when "A12" was typed.
                    If Not Rs1.EOF Then
                        ' Here PageBeginItem receives a CODE value, while CSLIST and NTUCSRMK
                        ' store SNME values. The kind of key the field holds therefore depends on
                        ' Para.
                        PageBeginItem = Rs1.Fields("CODE").Value
                    Else
                        With Rs1
                            .Requery()
                            .Index = "CODE"
                            ' Suppose CODE keys "A09" and "A12" sit next to each other in index
                            ' order and "A1" is typed. The seek lands on "A09" and steps to "A12",
                            ' and the prefix test passes because Mid("A12", 1, 2) is "A1".
                            .Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                        End With
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                ' A match needs the first Len(trimmed text) characters of the next
                                ' CODE to equal the typed text.
                                If Mid(Rs1.Fields("CODE").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                    PageBeginItem = Rs1.Fields("CODE").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' Unlike the [1-1] and [1-2] branches, this branch has no
                            ' PageBeginItem line. The effect is the same, because those lines only
                            ' assign the field to itself.
                            MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                        End If
                    End If
                    ' The redraw runs on success and failure alike, starting from PageBeginItem.
                    FctyListItemShow()
                End If
            End If
        End If

        If Para = "ALL" Then
        End If

        If Para = "FCTY" Then
        End If

        If Para = "SASO" Then
        End If


        'ADD   01902
        If Para = "NTUCSRMK" Then
            ' This uses the same lookup and messages as CSLIST, on the SNME index, and redraws
            ' with CsListItemShow.
            If e.KeyCode = Keys.Enter Then
                ' This block repeats the CSLIST code line for line. A change to the lookup must be
                ' made in all three copies, in CSLIST, FALIST and here, to keep the modes behaving
                ' alike.
                If Trim(TxtNbr4.Text) <> "" Then
                    With Rs1
                        .Requery()
                        .Index = "SNME"
                        .Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                    End With
                    ' Like CSLIST, an exact SNME hit sets PageBeginItem and skips the prefix
                    ' search entirely.
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        With Rs1
                            .Requery()
                            .Index = "SNME"
                            .Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                        End With
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                ' A match needs the first Len(trimmed text) characters of the next
                                ' SNME to equal the typed text.
                                If Mid(Rs1.Fields("SNME").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                    ' As in CSLIST, a prefix hit stores the full SNME key rather
                                    ' than the shorter typed text.
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                        End If
                    End If
                    ' The redraw runs on success and failure alike, starting from PageBeginItem.
                    CsListItemShow()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every mode block is empty, so TxtNbr5 key presses have no effect. Of the four TxtNbr
    ''' handlers, TxtNbr4 is the only one that does anything.
    ''' </summary>
    Private Sub TxtNbr5_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles TxtNbr5.KeyDown

        If Para = "SETUNIT" Then
        End If

        If Para = "CSLIST" Then
        End If


        If Para = "FALIST" Then
        End If

        If Para = "ALL" Then
        End If

        If Para = "FCTY" Then
        End If

        If Para = "SASO" Then
        End If

        If Para = "NTUCSRMK" Then
        End If

    End Sub


    ''' <summary>
    ''' A cell click only records the cell's number in T1 and changes nothing else.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        ' The literal 00 is plain zero, and the leading zeros in 00 to 09 change nothing. Text10
        ' through Text19 therefore store 0 to 9.
        T1 = 00
    End Sub

    Private Sub Text11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text11.Click
        ' Text11 stores 1 while Text111 stores 11. The value is whatever follows the "Text1"
        ' prefix in the control name, read as a number.
        T1 = 01
    End Sub

    Private Sub Text12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 02
    End Sub

    Private Sub Text13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 03
    End Sub

    Private Sub Text14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 04
    End Sub

    Private Sub Text15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 05
    End Sub

    Private Sub Text16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 06
    End Sub

    Private Sub Text17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 07
    End Sub

    Private Sub Text18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 08
    End Sub

    Private Sub Text19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 09
    End Sub

    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
        ' Text110 stores 10, the first two-digit value. From here on, the number after "Text1" has
        ' two digits.
        T1 = 10
    End Sub

    Private Sub Text111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    Private Sub Text117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub

    Private Sub Text118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text118.Click
        T1 = 18
    End Sub

    Private Sub Text119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text119.Click
        T1 = 19
    End Sub

    Private Sub Text120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text120.Click
        ' Text120 stores 20. Each handler writes a constant, so the value does not depend on the
        ' order in which the handlers appear.
        T1 = 20
    End Sub

    Private Sub Text121_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text121.Click
        T1 = 21
    End Sub

    Private Sub Text122_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text122.Click
        T1 = 22
    End Sub

    Private Sub Text123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text123.Click
        T1 = 23
    End Sub

    Private Sub Text124_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text124.Click
        T1 = 24
    End Sub

    Private Sub Text125_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text125.Click
        T1 = 25
    End Sub

    Private Sub Text126_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text126.Click
        T1 = 26
    End Sub

    Private Sub Text127_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text127.Click
        T1 = 27
    End Sub

    Private Sub Text128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text128.Click
        T1 = 28
    End Sub

    Private Sub Text129_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text129.Click
        T1 = 29
    End Sub

    Private Sub Text130_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text130.Click
        T1 = 30
    End Sub

    Private Sub Text131_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text131.Click
        T1 = 31
    End Sub

    Private Sub Text132_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text132.Click
        T1 = 32
    End Sub

    Private Sub Text133_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text133.Click
        T1 = 33
    End Sub

    Private Sub Text134_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text134.Click
        ' Text134 stores 34. The sequence is interrupted by CmdHelp and resumes at Text135 with
        ' 35.
        T1 = 34
    End Sub

    ''' <summary>
    ''' Opens the local help page that matches HelpCode. Version "CN" selects the C:\EXPCHS tree and
    ''' any other value selects C:\EXPCHT. HelpCode is compared with each code in turn, and a value
    ''' matching none of them leaves the button with no effect.
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        ' Any Version other than "CN", an empty one included, falls to the C:\EXPCHT tree.
        If Version = "CN" Then
            ' sStartupPath is set before HelpCode is checked, so it changes even when no help code
            ' matches.
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If

        '管理此種系列
        If HelpCode = "ExpCsFaListNew_Load_FALIST" Then
            ' For example, when Version is not "CN" this builds
            ' C:\EXPCHT\EXPLAIN\02FALIST\MAKEFALIST02.HTM.
            sHelpFile = sStartupPath & "\" & "02FALIST" & "\" & "MAKEFALIST02" & ".HTM"
            ' Dir returns an empty string when the file is missing, so the user is told to get
            ' updated help files instead of a missing page being opened.
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                ' Help.ShowHelp is given LblHelp as the parent control and the full path of the
                ' .HTM page that was just confirmed to exist.
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '新增此種系列
        If HelpCode = "FCTYCODEADD" Then
            sHelpFile = sStartupPath & "\" & "02FALIST" & "\" & "MAKEFALIST03" & ".HTM"
            ' Each branch repeats the same check-then-open pattern, and only the folder and page
            ' name differ, for example MAKEFALIST03 here.
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '一般資料輸入
        If HelpCode = "FCTYLISTADD" Then
            ' FCTYLISTADD and FctyListItemAmd open the same page, MAKEFALIST04.
            sHelpFile = sStartupPath & "\" & "02FALIST" & "\" & "MAKEFALIST04" & ".HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                ' The file check runs on every click, so a help file copied in later is found
                ' without reopening the form.
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '一般資料修改
        If HelpCode = "FctyListItemAmd" Then
            sHelpFile = sStartupPath & "\" & "02FALIST" & "\" & "MAKEFALIST04" & ".HTM"
            ' Because each branch does its own Dir check, a missing MAKEFALIST04 file gives the
            ' download message for both FCTYLISTADD and FctyListItemAmd.
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '管理此種系列
        If HelpCode = "ExpCsFaListNew_Load_CSLIST" Then
            ' Customer-list codes read from the 01CSLIST folder, and factory-list codes read from
            ' 02FALIST.
            sHelpFile = sStartupPath & "\" & "01CSLIST" & "\" & "MAKECSLIST02" & ".HTM"
            ' When Version is "CN", this checks C:\EXPCHS\EXPLAIN\01CSLIST\MAKECSLIST02.HTM.
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '新增此種系列
        If HelpCode = "CSLISTCODEADD" Then
            ' CSLISTCODEADD and CSLISTADD open pages 03 and 04 of the customer folder. This
            ' matches the numbering FCTYCODEADD and FCTYLISTADD use in the factory folder.
            sHelpFile = sStartupPath & "\" & "01CSLIST" & "\" & "MAKECSLIST03" & ".HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '一般資料輸入
        If HelpCode = "CSLISTADD" Then
            sHelpFile = sStartupPath & "\" & "01CSLIST" & "\" & "MAKECSLIST04" & ".HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '一般資料修改
        If HelpCode = "CsListItemShow" Then
            ' CsListItemShow and CsListItemAmd open different pages, MAKECSLIST07 and
            ' MAKECSLIST08.
            sHelpFile = sStartupPath & "\" & "01CSLIST" & "\" & "MAKECSLIST07" & ".HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        '一般資料修改
        If HelpCode = "CsListItemAmd" Then
            sHelpFile = sStartupPath & "\" & "01CSLIST" & "\" & "MAKECSLIST08" & ".HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-help.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The click handlers resume after CmdHelp. The value still depends only on the control name,
    ''' so Text135 stores 35.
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

    Private Sub Text150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text150.Click
        ' Text150 stores 50. Like every handler here it overwrites T1, so only the most recent
        ' click is kept.
        T1 = 50
    End Sub

    Private Sub Text151_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text151.Click
        T1 = 51
    End Sub

    Private Sub Text152_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text152.Click
        T1 = 52
    End Sub

    Private Sub Text153_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text153.Click
        T1 = 53
    End Sub

    Private Sub Text154_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text154.Click
        T1 = 54
    End Sub

    Private Sub Text155_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text155.Click
        T1 = 55
    End Sub

    Private Sub Text156_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text156.Click
        T1 = 56
    End Sub

    Private Sub Text157_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text157.Click
        T1 = 57
    End Sub

    Private Sub Text158_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text158.Click
        T1 = 58
    End Sub

    Private Sub Text159_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text159.Click
        T1 = 59
    End Sub

    Private Sub Text160_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text160.Click
        T1 = 60
    End Sub

    Private Sub Text161_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text161.Click
        ' Text161 stores 61. Clicking the same cell twice writes the same value again, so T1
        ' cannot show how many clicks were made.
        T1 = 61
    End Sub

    Private Sub Text162_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text162.Click
        T1 = 62
    End Sub

    Private Sub Text163_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text163.Click
        T1 = 63
    End Sub

    Private Sub Text164_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text164.Click
        T1 = 64
    End Sub

    Private Sub Text165_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text165.Click
        T1 = 65
    End Sub

    Private Sub Text166_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text166.Click
        T1 = 66
    End Sub

    Private Sub Text167_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text167.Click
        T1 = 67
    End Sub

    Private Sub Text168_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text168.Click
        T1 = 68
    End Sub

    Private Sub Text169_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text169.Click
        T1 = 69
    End Sub

    Private Sub Text170_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text170.Click
        ' None of these handlers checks Para or the cell's contents, so a click records the same
        ' number in every mode.
        T1 = 70
    End Sub

    Private Sub Text171_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text171.Click
        T1 = 71
    End Sub

    Private Sub Text172_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text172.Click
        T1 = 72
    End Sub

    Private Sub Text173_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text173.Click
        T1 = 73
    End Sub

    Private Sub Text174_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text174.Click
        T1 = 74
    End Sub

    Private Sub Text175_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text175.Click
        T1 = 75
    End Sub

    Private Sub Text176_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text176.Click
        T1 = 76
    End Sub

    Private Sub Text177_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text177.Click
        T1 = 77
    End Sub

    Private Sub Text178_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text178.Click
        T1 = 78
    End Sub

    Private Sub Text179_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text179.Click
        T1 = 79
    End Sub

    Private Sub Text180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text180.Click
        ' Text180 stores 80. Each value from 0 to 89 belongs to exactly one handler.
        T1 = 80
    End Sub

    Private Sub Text181_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text181.Click
        T1 = 81
    End Sub

    Private Sub Text182_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text182.Click
        T1 = 82
    End Sub

    Private Sub Text183_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text183.Click
        T1 = 83
    End Sub

    Private Sub Text184_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text184.Click
        T1 = 84
    End Sub

    Private Sub Text185_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text185.Click
        T1 = 85
    End Sub

    Private Sub Text186_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text186.Click
        T1 = 86
    End Sub

    Private Sub Text187_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text187.Click
        T1 = 87
    End Sub

    Private Sub Text188_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text188.Click
        T1 = 88
    End Sub

    Private Sub Text189_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text189.Click
        ' Text189 stores 89, the largest value these handlers set. A number T1 gets from these
        ' clicks therefore falls between 0 and 89, across ninety cells in all.
        T1 = 89
    End Sub
End Class
