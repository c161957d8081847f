' Lays out the editing area below the grid DGd1 for the current page of fields. First it builds a
' button row. When ExpTableStru.AllScr is above 1, four buttons Cmd20 to Cmd23 share the row;
' otherwise only Cmd21 and Cmd22 are placed, each at half width. Next, each label/text-box pair
' with index 0 to SeeCol is hidden, then shown again if its index falls in the 22-index slice for
' page NowScr (pages 1 to 6), arranged in two columns of 11 rows. Positions scale by ScrRate
' vertically and ScrRate2 horizontally from a 9600-unit base width, and controls are found by
' composing their names, so each named control must exist directly on the form.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    '20150209
    '20151216

    Public Sub RorL()
        ' With more than one page of fields, the outer buttons are captioned for moving left (F5)
        ' and right (F8). With a single page, only the save and return buttons are laid out.
        If ExpTableStru.AllScr > 1 Then
            ' Appending i to "Cmd2" addresses Cmd20 to Cmd23. If a composed name is absent, the
            ' Controls lookup returns Nothing and the property access fails.
            For i = 0 To 3
                Me.Controls("Cmd2" & i).Visible = True
                ' The font size follows FontRate, so the captions scale with the rest of the
                ' layout. A new Font object is created for each button on every call.
                Me.Controls("Cmd2" & i).Font = New System.Drawing.Font("細明體",
                                                                       9.0! * FontRate)

                Me.Controls("Cmd2" & i).Visible = True
                ' Buttons sit ScrRate*50 below the grid's bottom edge and are ScrRate*400 tall.
                ' The field rows start at ScrRate*500, which leaves room for this row.
                Me.Controls("Cmd2" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 50
                ' Each button takes a quarter of the 9600 base width. With ScrRate2 = 1, their
                ' Left values are 0, 2400, 4800 and 7200, each 2400 wide.
                Me.Controls("Cmd2" & i).Left = ScrRate2 * i * 9600 / 2 / 2
                Me.Controls("Cmd2" & i).Height = ScrRate * 400
                Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 2 / 2
            Next

            '114/03/26 增訂按鈕 外加
            Cmd20.Text = "向左移動 F5"
            Cmd21.Text = "點此一下或按 PageDown 存檔"
            Cmd22.Text = "回復橫式編輯 F6"
            Cmd23.Text = "向右移動 F8"
            '往右翻 F8, 往左翻 F5

        Else
            ' In the single-page case, only Cmd21 and Cmd22 are positioned. Cmd20 and Cmd23 are
            ' not touched here, so they keep whatever visibility they had before.
            For i = 1 To 2
                Me.Controls("Cmd2" & i).Visible = True
                Me.Controls("Cmd2" & i).Font = New System.Drawing.Font("細明體",
                                                                       9.0! * FontRate)

                Me.Controls("Cmd2" & i).Visible = True
                Me.Controls("Cmd2" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 50
                ' Subtracting 1 from i puts the two buttons in slots 0 and 1. With ScrRate2 = 1,
                ' Cmd21 starts at 0 and Cmd22 at 4800, each 4800 wide.
                Me.Controls("Cmd2" & i).Left = ScrRate2 * (i - 1) * 9600 / 2
                Me.Controls("Cmd2" & i).Height = ScrRate * 400
                Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 2
            Next
            Cmd21.Text = "點此一下或按 PageDown 存檔"
            Cmd22.Text = "回復橫式編輯"
        End If


        '20151221
        '異動 TEXT 編輯欄
        For i = 0 To SeeCol
            ' Every pair up to SeeCol is hidden first so that only the current page's slice
            ' reappears. Pairs with an index above SeeCol are not visited and keep their previous
            ' visibility.
            Me.Controls("Label1" & i).Visible = False
            Me.Controls("Text1" & i).Visible = False
            ' Page NowScr covers indices 22*(NowScr-1) through 22*NowScr-1, so page 1 is 0 to 21.
            ' A NowScr outside 1 to 6 matches no block and leaves every visited pair hidden.
            If NowScr = 1 Then
                If i <= 21 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Text1" & i).Visible = True
                    ' The first 11 indices of a page go in a left column aligned with the grid.
                    ' The other 11 go in a right column at ScrRate2*4800.
                    If i <= 10 Then
                        ' The row number is the index minus the page's first index. Rows are
                        ' ScrRate*270 apart while boxes are ScrRate*260 tall, leaving a small gap.
                        ' Example: i = 3 with ScrRate = 1 gives a Top of grid bottom + 500 + 810.
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * i * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = DGd1.Left
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        ' The text box starts where its label ends. With ScrRate2 = 1, the left
                        ' column's box spans DGd1.Left+1500 to DGd1.Left+4700.
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    Else
                        ' Subtracting 11 restarts the right column at row 0, so i = 11 lines up
                        ' with i = 0 and i = 21 with i = 10.
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 11) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    End If
                End If
                ' Text10 is the box for index 0, so the first field on page 1 is shown but cannot
                ' be edited. This line runs on every loop pass while NowScr is 1, and nothing in
                ' this method enables it again.
                Text10.Enabled = False
            End If

            If NowScr = 2 Then
                ' Page 2 repeats the layout for indices 22 to 43. Indices 22 to 32 go on the left
                ' with row i - 22, and 33 to 43 go on the right with row i - 33. Example: i = 35
                ' lands in the right column's third row.
                If i > 21 And i <= 43 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Text1" & i).Visible = True
                    If i > 21 And i <= 32 Then
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 22) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = DGd1.Left
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    Else
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 33) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    End If
                End If
            End If

            ' Page 3 covers indices 44 to 65, split into 44 to 54 on the left and 55 to 65 on the
            ' right.
            If NowScr = 3 Then
                If i > 43 And i <= 65 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Text1" & i).Visible = True
                    If i > 43 And i <= 54 Then
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 44) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = DGd1.Left
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    Else
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 55) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    End If
                End If
            End If

            ' Page 4 covers indices 66 to 87, with 66 to 76 on the left and 77 to 87 on the right.
            If NowScr = 4 Then
                If i > 65 And i <= 87 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Text1" & i).Visible = True
                    If i > 65 And i <= 76 Then
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 66) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = DGd1.Left
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    Else
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 77) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    End If
                End If
            End If

            ' Page 5 covers indices 88 to 109. For example, i = 100 is the right column's second
            ' row, since 100 - 99 = 1.
            If NowScr = 5 Then
                If i > 87 And i <= 109 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Text1" & i).Visible = True
                    If i > 87 And i <= 98 Then
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 88) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = DGd1.Left
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    Else
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 99) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    End If
                End If
            End If

            ' Page 6 is the last block and covers indices 110 to 131. Any index above 131, up to
            ' SeeCol, is never shown on any page.
            If NowScr = 6 Then
                If i > 109 And i <= 131 Then
                    Me.Controls("Label1" & i).Visible = True
                    Me.Controls("Text1" & i).Visible = True
                    If i > 109 And i <= 120 Then
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 110) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = DGd1.Left
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    Else
                        ' The last right-column index, i = 131, gets row 131 - 121 = 10, level
                        ' with the left column's eleventh row.
                        Me.Controls("Label1" & i).Top = DGd1.Top + DGd1.Height + ScrRate * 500 + ScrRate * (i - 121) * 270
                        '後一段加大差異
                        Me.Controls("Label1" & i).Left = ScrRate2 * 4800
                        Me.Controls("Label1" & i).Height = ScrRate * 260
                        Me.Controls("Label1" & i).Width = ScrRate2 * 1500
                        Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
                        Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width
                        Me.Controls("Text1" & i).Height = Me.Controls("Label1" & i).Height
                        Me.Controls("Text1" & i).Width = ScrRate2 * 3200
                    End If
                End If
            End If
        Next
    End Sub

End Class
