' Handles keyboard entry in the numbered search boxes, clicks on a grid of text controls, and the
' help button of the list-editing form, with each action chosen by the current value of Para. In
' FCTY mode, Enter or Page Down in TxtNbr2 either calls FormReNew when the box is blank, or copies
' the trimmed text into OMFA and calls FctyNbrAdd. In CSLIST, FALIST and NTUCSRMK modes, Enter in
' TxtNbr4 seeks the typed text in Rs1 on the SNME or CODE index. It stores the matched key in
' PageBeginItem and then calls the matching list-display method. The Text10 to Text182 click
' handlers only record which control was clicked, as a number in the shared T1, and CmdHelp picks
' a help page from HelpCode and Version and opens it only if the file exists on disk.
#Region "Imports 函式集區 "
#End Region

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

#Region "ExpCsFaListNew.vb 公用變數宣告集區"
    ''' <summary>
    ''' Key of the record the listing should start from, set by the TxtNbr4 Enter searches below. A
    ''' search that finds no fitting key leaves it unchanged, so the previous starting point
    ''' survives a failed search. It holds Nothing until a first successful search.
    ''' </summary>
    Dim PageBeginItem As String

#End Region

#Region "TxtNbr.KeyDown 按下輸入鍵時執行"
    ''' <summary>
    ''' Only the FCTY branch acts on a key, and Enter and Page Down do exactly the same thing, so
    ''' either key submits the box. Keys other than these two, and every key in the other modes, are
    ''' ignored here.
    ''' </summary>
    Private Sub TxtNbr2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr2.KeyDown
        If Para = "SETUNIT" Then
        End If
        If Para = "CSLIST" Then
        End If
        If Para = "FALIST" Then
        End If
        If Para = "ALL" Then
        End If
        If Para = "FCTY" Then
            If Para = "FCTY" Then
                If e.KeyCode = Keys.PageDown Then
                    ' Trim makes an entry of only spaces count as blank, so such an entry calls
                    ' FormReNew rather than passing an empty number to FctyNbrAdd.
                    If Trim(TxtNbr2.Text) = "" Then
                        FormReNew()
                    Else
                        ' OMFA is assigned before FctyNbrAdd is called, so the value in OMFA at
                        ' that call is the trimmed box text; typing "  A12 " stores "A12".
                        OMFA = Trim(TxtNbr2.Text)
                        FctyNbrAdd()
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If Trim(TxtNbr2.Text) = "" Then
                        FormReNew()
                    Else
                        OMFA = Trim(TxtNbr2.Text)
                        FctyNbrAdd()
                    End If
                End If
            End If
        End If
        If Para = "SASO" Then
        End If
        If Para = "NTUCSRMK" Then
        End If
    End Sub
    Private Sub TxtNbr3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr3.KeyDown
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
    ''' In CSLIST and NTUCSRMK modes the search runs on the SNME index and ends in CsListItemShow,
    ''' and in FALIST it runs on the CODE index and ends in FctyListItemShow. The three blocks are
    ''' otherwise identical, so a change to the search rule in one usually has to be repeated in the
    ''' others. A blank box or any key other than Enter does nothing.
    ''' </summary>
    Private Sub TxtNbr4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr4.KeyDown
        If Para = "SETUNIT" Then
        End If
        If Para = "CSLIST" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    ' Requery refreshes Rs1, and Index must name the key column before Seek,
                    ' because ADO's Seek searches on the recordset's current index. This first
                    ' seek wants an exact key match.
                    Rs1.Requery()
                    Rs1.Index = "SNME"
                    Rs1.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    ' An exact match leaves Rs1 on that record and its key becomes the new start.
                    ' A failed Seek leaves Rs1 at EOF, which sends the code into the prefix search
                    ' below.
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        ' Fallback prefix search: adSeekBeforeEQ positions on the key equal to the
                        ' typed text or just before where it would be, and MoveNext then steps to
                        ' the next key. Example: typed "AB" with keys "AA1", "ABC", "AC1": the
                        ' exact seek fails, the second seek lands on "AA1", and MoveNext reaches
                        ' "ABC", which becomes the start because it begins with "AB".
                        Rs1.Requery()
                        Rs1.Index = "SNME"
                        Rs1.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                ' Mid with the length of the typed text compares only the leading
                                ' characters, so the next key counts only if it begins with the
                                ' whole typed text. With "AB" against "AC1" the comparison is "AC"
                                ' against "AB" and fails.
                                If Mid(Rs1.Fields("SNME").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                    PageBeginItem = Rs1.Fields("SNME").Value
                                Else
                                    ' The bracketed tags tell the three failure points apart.
                                    ' [1-1] means the next key lacks the prefix, [1-2] means there
                                    ' is no record after the landing one, and [2-1] means the
                                    ' second seek itself hit EOF.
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
                    ' Called whether or not a match was found, after PageBeginItem has been either
                    ' set or left as it was.
                    CsListItemShow()
                End If
            End If
        End If
        ' Same two-step search as CSLIST, but on the CODE index and column, ending in
        ' FctyListItemShow.
        If Para = "FALIST" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "CODE"
                    Rs1.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("CODE").Value
                    Else
                        Rs1.Requery()
                        Rs1.Index = "CODE"
                        Rs1.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        ' EOF here means the second seek found no landing record at all. That
                        ' gives message [2-1] with no assignment to PageBeginItem, and as in the
                        ' other failure paths it keeps its earlier value.
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                ' Prefix test on CODE with the same rule as for SNME: typed "12"
                                ' accepts a next key "125" but rejects "130", since Mid("130", 1,
                                ' 2) is "13".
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
                            MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ", MsgBoxStyle.OkOnly)
                        End If
                    End If
                    ' Runs after every non-blank Enter in FALIST mode, including after a not-found
                    ' message.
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
        ' Repeats the CSLIST search exactly, with the SNME index and CsListItemShow, so the two
        ' modes behave the same in this box.
        If Para = "NTUCSRMK" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "SNME"
                    Rs1.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                    Else
                        Rs1.Requery()
                        Rs1.Index = "SNME"
                        Rs1.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs1.EOF Then
                            Rs1.MoveNext()
                            If Not Rs1.EOF Then
                                If Mid(Rs1.Fields("SNME").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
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
                    CsListItemShow()
                End If
            End If
        End If
    End Sub
    Private Sub TxtNbr5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown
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
#End Region

#Region "文字組的點選後取得數字 0-34"
    ''' <summary>
    ''' Each of these click handlers stores in the shared T1 the number that follows "Text1" in the
    ''' control's name, so Text10 gives 0 and Text19 gives 9. Nothing else happens on the click, and
    ''' T1 keeps that value until another control in the group is clicked.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub
    Private Sub Text16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub
    Private Sub Text17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub
    Private Sub Text18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub
    Private Sub Text19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub
    ''' <summary>
    ''' Two-digit suffixes continue the same rule: Text110 stores 10 and Text134 stores 34, so the
    ''' numbering runs without gaps from 0 upward.
    ''' </summary>
    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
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
        T1 = 34
    End Sub
#End Region

#Region "互動說明按鈕"
    ''' <summary>
    ''' The help root is C:\EXPCHS\EXPLAIN when Version is "CN" and C:\EXPCHT\EXPLAIN for any other
    ''' value, and each HelpCode block adds a subfolder and page name to it. The HelpCode strings
    ''' tested below are all different, so at most one block runs, and an unlisted HelpCode makes
    ''' the button do nothing.
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        If Version = "CN" Then sStartupPath = "C:\EXPCHS\EXPLAIN" Else sStartupPath = "C:\EXPCHT\EXPLAIN"

        If HelpCode = "ExpCsFaListNew_Load_FALIST" Then
            sHelpFile = sStartupPath & "\02FALIST\MAKEFALIST02.HTM"
            ' Dir returns an empty string when no normal file exists at that path, so a missing
            ' page shows a download message instead of calling Help.ShowHelp. That call opens the
            ' HTM page with LblHelp as its parent control.
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If

        ' FCTYCODEADD opens page 03 in the same 02FALIST folder as the FALIST load page 02.
        If HelpCode = "FCTYCODEADD" Then
            sHelpFile = sStartupPath & "\02FALIST\MAKEFALIST03.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If
        ' FCTYLISTADD and FctyListItemAmd both open MAKEFALIST04.HTM, so editing that one page
        ' changes the help for both states.
        If HelpCode = "FCTYLISTADD" Then
            sHelpFile = sStartupPath & "\02FALIST\MAKEFALIST04.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "FctyListItemAmd" Then
            sHelpFile = sStartupPath & "\02FALIST\MAKEFALIST04.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If


        ' CSLIST pages live under 01CSLIST, just as the FALIST pages live under 02FALIST, and
        ' follow the same existence check before opening.
        If HelpCode = "ExpCsFaListNew_Load_CSLIST" Then
            sHelpFile = sStartupPath & "\01CSLIST\MAKECSLIST02.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "CSLISTCODEADD" Then
            sHelpFile = sStartupPath & "\01CSLIST\MAKECSLIST03.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If
        ' With HelpCode "CSLISTADD" and Version "CN", the path built is
        ' C:\EXPCHS\EXPLAIN\01CSLIST\MAKECSLIST04.HTM; with any other Version the root becomes
        ' C:\EXPCHT\EXPLAIN.
        If HelpCode = "CSLISTADD" Then
            sHelpFile = sStartupPath & "\01CSLIST\MAKECSLIST04.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If

        If HelpCode = "CsListItemShow" Then
            sHelpFile = sStartupPath & "\01CSLIST\MAKECSLIST07.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "CsListItemAmd" Then
            sHelpFile = sStartupPath & "\01CSLIST\MAKECSLIST08.HTM"
            If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !", MsgBoxStyle.OkOnly)
            Else
                Help.ShowHelp(Me.LblHelp, sHelpFile)
            End If
        End If
    End Sub
#End Region

#Region "文字組的點選後取得數字 35-82"
    ''' <summary>
    ''' Continues the T1 numbering from 35 through 82 under the same rule, Text135 storing 35. The
    ''' help handler placed between the two groups does not touch T1.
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
        T1 = 80
    End Sub
    Private Sub Text181_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text181.Click
        T1 = 81
    End Sub
    ''' <summary>
    ''' Text182 sets the highest value, 82, so T1 values set by these handlers lie between 0 and 82.
    ''' </summary>
    Private Sub Text182_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text182.Click
        T1 = 82
    End Sub
#End Region

End Class
