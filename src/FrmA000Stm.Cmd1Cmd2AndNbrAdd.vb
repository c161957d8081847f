' Pages through ADO recordsets and lays out number-entry screens on a Windows Forms form.
' Cmd1_Click and Cmd2_Click work out which button was clicked from its TabIndex, then run previous
' page, next page, search, or an extra action. Paging state lives in shared fields:
' PageBeginItem/PageEndItem for Rs1 and PageBeginItem2/PageEndItem2 for Rs10. Each paging branch
' moves the recordset, updates the key, then calls a show routine. A000NbrAdd and MatNbrAdd call
' ControlHide, then place label and textbox pairs for entering numbers, with sizes scaled by
' ScrRate vertically and ScrRate2 horizontally.
Imports ADODB
Imports System.Data.SqlClient


Imports System.Data.OleDb

Imports System.Deployment.Application
Imports ADOX

Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body is empty, so receiving focus does nothing here.
    ''' </summary>
    Private Sub TxtR1_GotFocus(ByVal Index As Integer)

    End Sub

    ''' <summary>
    ''' Each button's TabIndex is first reset to its array position, so the sender's TabIndex
    ''' identifies the button: 0 previous page, 1 next page, 2 search, 3 index switch (A000 only).
    ''' Para selects the data set: "A000" pages Rs1 on IndexField, "CSDATA" pages Rs1 on MATNBR.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Cmd1(0).TabIndex = 0
        Cmd1(1).TabIndex = 1
        Cmd1(2).TabIndex = 2
        Cmd1(3).TabIndex = 3
        Cmd1(4).TabIndex = 4
        Cmd1(5).TabIndex = 5
        Cmd1(6).TabIndex = 6
        Cmd1(7).TabIndex = 7
        ' Held as Object, so .tabindex is resolved late-bound at run time.
        Dim SClick As Object = sender

        If Para = "A000" Then
            If SClick.tabindex = 0 Then
                ' Previous page: seek the first record whose key equals the current page start,
                ' then step back up to 15 records, taking each key as the new start. If the page
                ' starts at record 20, the new start is record 5. If it starts at record 10, BOF
                ' is hit on the tenth step, MoveNext returns to record 1, and that record becomes
                ' the start.
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

                If Rs1.EOF = False Then
                    For DD = 1 To 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            DD = 16
                            Exit For
                        End If
                    Next DD
                Else
                    ' Seek found nothing, so the start key stays as it was and the same page is
                    ' redrawn.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                A000ItemShow()
            End If
            If SClick.tabindex = 1 Then '下一頁
                ' If the page's first and last keys are equal, seeking PageEndItem would land on
                ' the same page. The cursor is therefore advanced from its current position to the
                ' next distinct key. If EOF comes first, PageEndItem is unchanged and the page
                ' does not move.
                If PageEndItem = PageBeginItem Then
                    Dim de As Object = True
                    While de
                        Rs1.MoveNext()
                        If Rs1.EOF Then Exit While
                        If Rs1.Fields(IndexField).Value <> PageEndItem Then
                            PageEndItem = Rs1.Fields(IndexField).Value
                            de = False
                        End If
                    End While
                End If
                ' The recordset is refreshed before the seek. The next page begins at the key that
                ' ended the current page.
                Rs1.Requery()
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)

                If Rs1.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                A000ItemShow()
            End If
            If SClick.tabindex = 2 Then A000NbrSeek()
            If SClick.tabindex = 3 Then
                '編號輸入,查詢 , 但用 CASE 裡的 IF WHEN END CASE 不會用,只好用 IF ELSEIF ENDIF
                If Rs1.Index = "NBR" Then
                    NowIndex = "本廠"
                    IndexField = "OURNBR"
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    BeginShow = "Y"

                    A000ItemShow()
                ElseIf Rs1.Index = "OURNBR" Then
                    ' OURNB2 is the only index whose label depends on CaseType.
                    If CaseType = "MEGA" Then
                        NowIndex = "美佳"
                    Else
                        NowIndex = "它廠"
                    End If

                    IndexField = "OURNB2"
                    Rs1.Requery()
                    Rs1.Index = "OURNB2"
                    BeginShow = "Y"

                    A000ItemShow()
                ElseIf Rs1.Index = "OURNB2" Then
                    NowIndex = "工廠"
                    IndexField = "FCTYNBR"
                    Rs1.Requery()
                    Rs1.Index = "FCTYNBR"
                    BeginShow = "Y"

                    A000ItemShow()
                ElseIf Rs1.Index = "FCTYNBR" Then
                    NowIndex = "生產"
                    IndexField = "PRONBR"
                    Rs1.Requery()
                    Rs1.Index = "PRONBR"
                    BeginShow = "Y"

                    A000ItemShow()
                ElseIf Rs1.Index = "PRONBR" Then
                    NowIndex = "原廠"
                    IndexField = "NBR"
                    Rs1.Requery()
                    Rs1.Index = "NBR"
                    BeginShow = "Y"

                    A000ItemShow()
                End If


            End If
        End If

        ' Same previous-page walk as the A000 branch, but the key is read from MATNBR and the list
        ' is redrawn by MatListItemShow.
        If Para = "CSDATA" Then
            If SClick.tabindex = 0 Then
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)

                If Rs1.EOF = False Then
                    For DD = 1 To 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields("MATNBR").Value
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("MATNBR").Value
                            DD = 16
                            Exit For
                        End If
                    Next DD
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                MatListItemShow()
            End If
            If SClick.tabindex = 1 Then
                ' Unlike the A000 branch, the cursor is not advanced past equal keys and the
                ' recordset is not requeried. If PageEndItem equals PageBeginItem, the page stays
                ' put.
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)

                If Rs1.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                MatListItemShow()
            End If
            If SClick.tabindex = 2 Then MatNbrSeek()
        End If

    End Sub
    ''' <summary>
    ''' Same paging scheme as Cmd1_Click, applied to Rs10 with key field ITMREC, state in
    ''' PageBeginItem2/PageEndItem2, and redraw through PartNameItemShow. Button 2 runs
    ''' PartNameRecFind. Button 3 adds an item only when Para2 is "AD".
    ''' </summary>
    Private Sub Cmd2_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Cmd2(0).TabIndex = 0
        Cmd2(1).TabIndex = 1
        Cmd2(2).TabIndex = 2
        Cmd2(3).TabIndex = 3
        Cmd2(4).TabIndex = 4
        Cmd2(5).TabIndex = 5
        Cmd2(6).TabIndex = 6
        Cmd2(7).TabIndex = 7

        ' sender is used late-bound directly, without the Object copy used in Cmd1_Click.
        If sender.tabindex = 0 Then
            Rs10.Seek(PageBeginItem2, SeekEnum.adSeekFirstEQ)

            If Rs10.EOF = False Then
                For DD = 1 To 15
                    Rs10.MovePrevious()
                    If Rs10.BOF = False Then
                        PageBeginItem2 = Rs10.Fields("ITMREC").Value
                    Else
                        Rs10.MoveNext()
                        PageBeginItem2 = Rs10.Fields("ITMREC").Value
                        DD = 16
                        Exit For
                    End If
                Next DD
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem2 = PageBeginItem2
            End If
            PartNameItemShow()
        End If
        If sender.tabindex = 1 Then
            ' Advances to the next distinct ITMREC when the page's first and last keys match; at
            ' EOF the key is left unchanged.
            If PageEndItem2 = PageBeginItem2 Then
                Dim by As Object = True
                While by
                    Rs10.MoveNext()
                    If Rs10.EOF Then Exit While
                    If Rs10.Fields("ITMREC").Value <> PageEndItem2 Then
                        PageEndItem2 = Rs10.Fields("ITMREC").Value
                        by = False
                    End If
                End While
            End If
            Rs10.Requery()
            Rs10.Seek(PageEndItem2, SeekEnum.adSeekFirstEQ)

            If Rs10.EOF = False Then
                PageBeginItem2 = PageEndItem2
            Else
                PageBeginItem2 = PageBeginItem2
            End If
            PartNameItemShow()
        End If
        If sender.tabindex = 2 Then PartNameRecFind()
        If sender.tabindex = 3 Then
            If Para2 = "AD" Then
                ' AddTrn is "2" on this path, while A000NbrAdd sets it to "1" before calling
                ' A000ItemAdd.
                AddTrn = "2"
                A000ItemAdd()
            End If
        End If

    End Sub

    
    ''' <summary>
    ''' Clears MNBR and MON, sets AddTrn to "1", and shows five rows. Each row pairs a label with a
    ''' 22-character textbox for one kind of number. Any one filled row identifies the item.
    ''' </summary>
    Public Sub A000NbrAdd()
        ControlHide()

        MNBR = ""
        MON = ""
        AddTrn = "1"

        ' The two branches build the same layout. Only the captions of rows 2 to 4 differ, so the
        ' meaning of TxtNbr(2) to TxtNbr(4) depends on CaseType.
        If CaseType = "MEGA" Then '美佳帳--------------start-----------------------------------------------------------------

            For f = 0 To 4


                '編號輸入與顯示 label & textbox    
                LblNbr(f).Visible = True
                LblNbr(f).AutoSize = False  '是否自動調整大小
                LblNbr(f).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                ' Rows are stacked 300 units apart from 500, so row 2 sits at ScrRate*1100. Each
                ' textbox begins where its label ends, at ScrRate2*4300.
                LblNbr(f).Top = ScrRate * 500 + (ScrRate * f * 300)
                LblNbr(f).Left = ScrRate2 * 1300
                LblNbr(f).Height = ScrRate * 300
                LblNbr(f).Width = ScrRate2 * 3000
                TxtNbr(f).Visible = True
                TxtNbr(f).Top = LblNbr(f).Top
                TxtNbr(f).Left = LblNbr(f).Left + LblNbr(f).Width
                TxtNbr(f).Height = ScrRate * 300
                TxtNbr(f).Width = ScrRate2 * 3000
                TxtNbr(f).Text = ""
                ' The 22-character limit matches the limit stated in the first help line.
                TxtNbr(f).MaxLength = 22
            Next f

            LblNbr(0).Text = "請輸入原廠編 "
            LblNbr(1).Text = "或者本廠編號 "
            LblNbr(2).Text = "或者它廠編號 "
            LblNbr(3).Text = "或者美佳編號 "
            LblNbr(4).Text = "或者生產編號 "
        Else '美佳帳--------------end-----------------------------------------------------------------

            For f = 0 To 4


                '編號輸入與顯示 label & textbox
                LblNbr(f).Visible = True
                LblNbr(f).AutoSize = False  '是否自動調整大小
                LblNbr(f).TextAlign = System.Drawing.ContentAlignment.MiddleRight
                LblNbr(f).Top = ScrRate * 500 + (ScrRate * f * 300)
                LblNbr(f).Left = ScrRate2 * 1300
                LblNbr(f).Height = ScrRate * 300
                LblNbr(f).Width = ScrRate2 * 3000
                TxtNbr(f).Visible = True
                TxtNbr(f).Top = LblNbr(f).Top
                TxtNbr(f).Left = LblNbr(f).Left + LblNbr(f).Width
                TxtNbr(f).Height = ScrRate * 300
                TxtNbr(f).Width = ScrRate2 * 3000
                TxtNbr(f).Text = ""
                TxtNbr(f).MaxLength = 22
            Next f

            LblNbr(0).Text = "請輸入原廠編 "
            LblNbr(1).Text = "或者本廠編號 "
            LblNbr(2).Text = "或者工廠編號 "
            LblNbr(3).Text = "或者它廠編號 "
            LblNbr(4).Text = "或者生產編號 "
        End If


        ' The return button is placed at the top right, to the right of the entry rows.
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 100
        CmdReturn(0).Left = ScrRate2 * 7500
        CmdReturn(0).Height = ScrRate * 400
        CmdReturn(0).Width = ScrRate2 * 1800
        CmdReturn(0).Text = "結束"


        ' Two help lines sit below the five entry rows, starting at ScrRate*4000 and spaced 300
        ' apart.
        For G0 = 0 To 1
            '說明
            LblExp(G0).Visible = True
            LblExp(G0).Top = ScrRate * 4000 + (ScrRate * 300 * G0)
            LblExp(G0).Left = ScrRate2 * 500
            LblExp(G0).Height = ScrRate * 300
            LblExp(G0).Width = ScrRate2 * 6000
        Next G0

        LblExp(0).Text = "1. 各種編號最多22碼,  如果已知道是舊 ITEM 只是要加一個編號, 請從修改程式去加 !!"
        LblExp(1).Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號都欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

        '焦點在輸入欄
        TxtNbr(0).Focus()

    End Sub
    ''' <summary>
    ''' Sets ScreenTurns to "1" and shows a one-row entry screen. The row has a material number box
    ''' (22 characters) and a name code box (8 characters), under a wide autosized prompt. Focus is
    ''' placed on the material number box.
    ''' </summary>
    Public Sub MatNbrAdd()
        ControlHide()
        ScreenTurns = "1"
        LblNbr(0).Visible = True
        LblNbr(0).AutoSize = True
        LblNbr(0).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        LblNbr(0).Top = ScrRate * 100
        LblNbr(0).Left = ScrRate2 * 0
        LblNbr(0).Height = ScrRate * 300
        LblNbr(0).Width = ScrRate2 * 8500
        ' The prompt asks for both codes, then PageDown so the system checks whether the code
        ' already exists.
        LblNbr(0).Text = "請先輸入一個物料[分件]編號極品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"

        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = False
        LblNbr(1).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 800
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 1000
        LblNbr(1).Text = "物料編號"

        ' The material number box sits at left 1000, right after its 1000-wide label. The name
        ' code label and box continue on the same line at 5000 and 6000.
        TxtNbr(0).Visible = True
        TxtNbr(0).Top = ScrRate * 800
        TxtNbr(0).Left = ScrRate2 * 1000
        TxtNbr(0).Height = ScrRate * 300
        TxtNbr(0).Width = ScrRate2 * 3000
        TxtNbr(0).Text = ""
        TxtNbr(0).MaxLength = 22

        LblNbr(2).Visible = True
        LblNbr(1).AutoSize = False
        LblNbr(2).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        LblNbr(2).Top = ScrRate * 800
        LblNbr(2).Left = ScrRate2 * 5000
        LblNbr(2).Height = ScrRate * 300
        LblNbr(2).Width = ScrRate2 * 1000
        LblNbr(2).Text = "品名代碼"

        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 800
        TxtNbr(1).Left = ScrRate2 * 6000
        TxtNbr(1).Height = ScrRate * 300
        TxtNbr(1).Width = ScrRate2 * 1500
        TxtNbr(1).Text = ""
        ' The 8-character limit matches the name code length given in the second help line.
        TxtNbr(1).MaxLength = 8
        TxtNbr(0).Focus()


        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 100
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"


        ' Three help lines start at ScrRate*1500, below the single entry row, 300 apart.
        For G0 = 0 To 2
            '說明
            LblExp(G0).Visible = True
            LblExp(G0).Top = ScrRate * 1500 + (ScrRate * 300 * G0)
            LblExp(G0).Left = ScrRate2 * 500
            LblExp(G0).Height = ScrRate * 300
            LblExp(G0).Width = ScrRate2 * 6000
        Next G0

        LblExp(0).Text = "1.  物料[分件]編號最多22碼, 請勿用中文當作物料[分件]編號 !!!!"
        LblExp(1).Text = "2.  品名代碼最多 8 碼, 是你在品名詞庫中所建的代碼 !!!!"
        LblExp(2).Text = "3. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

    End Sub

End Class
