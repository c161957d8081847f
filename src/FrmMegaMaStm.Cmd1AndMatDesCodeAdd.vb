' Pages and seeks through the records of Rs1 for a list screen, and lays out the input screens for
' adding a name code or a part number. Cmd1_Click finds out which of the Cmd1 buttons was pressed,
' then, depending on the shared Para mode, moves the shared PageBeginItem key and redraws the list
' through MatDesItemShow or MatListItemShow. The two Add routines first call ControlHide and then
' place labels, text boxes and the exit button. Vertical sizes are scaled by ScrRate and
' horizontal sizes by ScrRate2.
Imports PELNEREX.ExpModule1
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.ProSinMdl03
Imports PELNEREX.ProSinMdl04

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Private Sub Cmd1_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim SenderObj As Object
        Dim Current As Integer
        Current = 0

        ' Each Cmd1 button gets its array index as its TabIndex, so the sender's TabIndex can say
        ' which button was clicked (0 page up, 1 page down, 2 seek). Cmd1 needs at least 16
        ' elements.
        Do While Current <= 15
            Cmd1(Current).TabIndex = Current

            Current = Current + 1
        Loop

        ' SenderObj is typed Object, so the TabIndex reads below are late-bound.
        SenderObj = sender
        If Para = "MATDES" Then

            If SenderObj.TabIndex = 0 Then
                ' Page up: seek to the current first key, then step back at most 15 records,
                ' keeping each key passed as the new start. At BOF the cursor moves forward onto
                ' the first record and the loop stops. For example, from the 4th record three
                ' steps succeed and the fourth hits BOF, so the page starts at record 1. From the
                ' 20th record the new start is the 5th.
                Rs1.Seek(PageBeginItem)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields!DESCODE.Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields!DESCODE.Value
                            DD = 16   'this forces exit
                            Exit Do
                        End If

                    Loop
                Else
                    ' An EOF right after Seek is taken as the key not being found, so the page
                    ' start is left as it was.
                    MsgBox("NOT FOUND, NOT CHANGE !", MsgBoxStyle.OkOnly)
                    PageBeginItem = PageBeginItem
                End If

                Call MatDesItemShow()

            End If

            If SenderObj.TabIndex = 1 Then
                ' Page down: when PageEndItem is found it becomes the new page start. If it is not
                ' found, the start stays put and the same page is shown again.
                Rs1.Seek(PageEndItem)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If

                Call MatDesItemShow()
            End If

            If SenderObj.TabIndex = 2 Then Call MatDesCodeSeek()

        End If

        ' Each mode block is a separate If rather than an ElseIf, but Para can match only one of
        ' them. These modes page by MATNBR instead of DESCODE.
        If Para = "MATLIST" Or Para = "SFLPQSET" Or Para = "CHKMASTK" Or Para = "LPHQCHK" _
           Or Para = "STKSCRAP" Or Para = "REALSTK" Then

            If SenderObj.TabIndex = 0 Then
                Rs1.Seek(PageBeginItem)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields!MATNBR.Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields!MATNBR.Value
                            DD = 16   'this forces exit
                            Exit Do
                        End If

                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !", MsgBoxStyle.OkOnly)
                    PageBeginItem = PageBeginItem
                End If

                Call MatListItemShow()

            End If

            If SenderObj.TabIndex = 1 Then
                Rs1.Seek(PageEndItem)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If

                Call MatListItemShow()
            End If

            If SenderObj.TabIndex = 2 Then Call MatNbrSeek()

        End If

        ' OPENMODE repeats the MATNBR paging and seek steps of the block above.
        If Para = "OPENMODE" Then

            If SenderObj.TabIndex = 0 Then      'First 15 Page up
                Rs1.Seek(PageBeginItem)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields!MATNBR.Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields!MATNBR.Value
                            DD = 16   'this forces exit
                            Exit Do
                        End If

                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !", MsgBoxStyle.OkOnly)
                    PageBeginItem = PageBeginItem
                End If

                Call MatListItemShow()

            End If

            If SenderObj.TabIndex = 1 Then      'First 15 Page down
                Rs1.Seek(PageEndItem)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If

                Call MatListItemShow()
            End If

            If SenderObj.TabIndex = 2 Then Call MatNbrSeek()
        End If
    End Sub
    ''' <summary>
    ''' Builds the screen for entering one name code. The prompt label is 6500 units wide and the
    ''' text box starts at 6500 and is 2000 wide, so the exit button at 8500 sits right after it on
    ''' the same row.
    ''' </summary>
    Sub MatDesCodeAdd()

        Call ControlHide()

        LblNbr(0).Visible = True
        LblNbr(0).AutoSize = True
        LblNbr(0).TextAlign = ContentAlignment.MiddleRight
        LblNbr(0).Top = ScrRate * 100
        LblNbr(0).Left = ScrRate2 * 0
        LblNbr(0).Height = ScrRate * 300
        LblNbr(0).Width = ScrRate2 * 6500
        LblNbr(0).Text = "請先輸入一個品名代碼後, 按 ENTER 鍵 ! 讓系統查看此代碼是否已建檔 ! "

        TxtNbr(0).Visible = True
        TxtNbr(0).Top = ScrRate * 100
        TxtNbr(0).Left = ScrRate2 * 6500
        TxtNbr(0).Height = ScrRate * 300
        TxtNbr(0).Width = ScrRate2 * 2000
        TxtNbr(0).Text = ""
        ' The text box accepts at most 8 characters, which matches the limit given in the first
        ' help line.
        TxtNbr(0).MaxLength = 8

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 100
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 300
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        ' Help rows are 300 units apart starting at 1000, so row 0 is at ScrRate*1000 and row 1 at
        ' ScrRate*1300.
        For Idx As Integer = 0 To 1

            LblExp(Idx).Visible = True
            LblExp(Idx).Top = ScrRate * 1000 + ScrRate * 300 * Idx
            LblExp(Idx).Left = ScrRate2 * 500
            LblExp(Idx).Height = ScrRate * 300
            LblExp(Idx).Width = ScrRate2 * 8000
        Next

        LblExp(0).Text = "1.  分件品名代碼最多八碼, 請勿用中文當作品名代碼 !!!! "
        LblExp(1).Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !! "

    End Sub
    ''' <summary>
    ''' Builds the two-field entry screen: a part number of up to 22 characters followed by a name
    ''' code of up to 8.
    ''' </summary>
    Sub MatNbrAdd()

        Call ControlHide()
        ScreenTurns = "1"     'When ENTER or PGDN  Affect

        LblNbr(0).Visible = True
        LblNbr(0).AutoSize = True
        LblNbr(0).TextAlign = ContentAlignment.MiddleRight
        LblNbr(0).Top = ScrRate * 100
        LblNbr(0).Left = ScrRate2 * 0
        LblNbr(0).Height = ScrRate * 300
        LblNbr(0).Width = ScrRate2 * 8500

        ' The alternate prompt wording is used only when CaseType matches and either RightGrade is
        ' "1" or FelProOpen is "Y". Every other combination gets the plain wording, and the
        ' caption of LblNbr(1) below follows the same test.
        If CaseType = "ALEX" Then
            If RightGrade <> "1" Then
                If FelProOpen = "Y" Then
                    LblNbr(0).Text = "請先輸入一個 FELPRO [分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 ! "
                Else
                    LblNbr(0).Text = "請先輸入一個分件[分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 ! "
                End If
            Else
                LblNbr(0).Text = "請先輸入一個 FELPRO [分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 ! "
            End If
        Else
            LblNbr(0).Text = "請先輸入一個分件[分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 ! "
        End If

        LblNbr(1).Visible = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 800
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 1800

        If CaseType = "ALEX" Then
            If RightGrade <> "1" Then
                If FelProOpen = "Y" Then
                    LblNbr(1).Text = "FELPRO 分件編號"
                Else
                    LblNbr(1).Text = "分件編號"
                End If
            Else
                LblNbr(1).Text = "FELPRO 分件編號"
            End If
        Else
            LblNbr(1).Text = "分件編號"
        End If

        ' The number box starts at 1800, right after its 1800-wide caption, and ends at 4800. The
        ' name-code caption starts at 5800 and its box at 6800.
        TxtNbr(0).Visible = True
        TxtNbr(0).Top = ScrRate * 800
        TxtNbr(0).Left = ScrRate2 * 1800
        TxtNbr(0).Height = ScrRate * 300
        TxtNbr(0).Width = ScrRate2 * 3000
        TxtNbr(0).Text = ""
        TxtNbr(0).MaxLength = 22

        LblNbr(2).Visible = True
        LblNbr(2).TextAlign = ContentAlignment.MiddleRight
        LblNbr(2).Top = ScrRate * 800
        LblNbr(2).Left = ScrRate2 * 5800
        LblNbr(2).Height = ScrRate * 300
        LblNbr(2).Width = ScrRate2 * 1000
        LblNbr(2).Text = "品名代碼"

        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 800
        TxtNbr(1).Left = ScrRate2 * 6800
        TxtNbr(1).Height = ScrRate * 300
        TxtNbr(1).Width = ScrRate2 * 1500
        TxtNbr(1).Text = ""
        TxtNbr(1).MaxLength = 8
        ' Focus goes to the part-number box, so typing starts in the first field.
        TxtNbr(0).Focus()

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 1500
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        ' Three help rows at ScrRate times 1500, 1800 and 2100. The first row shares its top with
        ' the exit button, and at 500 plus 8000 it ends exactly where the button begins at 8500.
        For Idx As Integer = 0 To 2
            LblExp(Idx).Visible = True
            LblExp(Idx).Top = ScrRate * 1500 + ScrRate * 300 * Idx
            LblExp(Idx).Left = ScrRate2 * 500
            LblExp(Idx).Height = ScrRate * 300
            LblExp(Idx).Width = ScrRate2 * 8000

        Next

        LblExp(0).Text = "1.  分件[物料]編號最多22碼, 請勿用中文當作分件[分件]編號 !!!! "
        LblExp(1).Text = "2.  品名代碼最多 8 碼, 是你在品名詞庫中所建的代碼 !!!! "
        LblExp(2).Text = "3. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !! "
    End Sub

End Class
