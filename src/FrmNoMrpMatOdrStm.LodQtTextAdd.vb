' Lays out and labels the order quantity entry screen, then handles key presses in its text boxes.
' LodQtTextAdd hides the other controls and places two message labels, a left column of 21 label
' and text box pairs (0 to 20) and a right column of 8 pairs (21 to 28), all scaled by ScrRate and
' ScrRate2. It locks or unlocks the quantity box from CloseCase and shows the two history buttons
' unless CHK is "NOHAVE". Text1_KeyDown reads StatuChkMark, Para and Para2, which this layout
' routine and its callers share, to choose between moving focus and saving.
Imports System.Windows.Forms
Imports PELNEREX.Prosinmdl01
Imports PELNEREX.ExpModule1
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ExpSubProc

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Sub LodQtTextAdd()
        'Lod Text1 & Label1

        ControlHide()
        ControlHide2()

        ' Clearing StatuChkMark puts Text1_KeyDown in its navigation branch. The loop runs for Lti
        ' 0 and 1, giving two message rows 300 units apart.
        PRCSTA = "" : StatuChkMark = "" : Lti = 0
        Do
            LblExp(Lti).Visible = True
            LblExp(Lti).Top = ScrRate * 0 + ScrRate * Lti * 300
            LblExp(Lti).Left = ScrRate2 * 100
            LblExp(Lti).Height = ScrRate * 300
            LblExp(Lti).Width = ScrRate2 * 9400

            Lti = Lti + 1
        Loop Until Lti > 1

        If Para2 = "AM" Then
            LblExp(0).Text = "這筆資料已經調出, 可於此修改 ! 資料輸好後請按 PAGEDOWN 鍵存檔 ! "
            LblExp(1).Text = ""
        End If

        'Label1
        Lti = 0
        ' Rows 0 to 20 are each 280 high, starting at 600; for example, row 20 has Top = ScrRate *
        ' (600 + 20 * 280) = ScrRate * 6200. Each text box starts where its label ends, at Left
        ' 1500.
        Do
            Label1(Lti).Visible = True
            Label1(Lti).TextAlign = Drawing.ContentAlignment.TopLeft
            Label1(Lti).Top = ScrRate * 600 + ScrRate * Lti * 280
            Label1(Lti).Left = ScrRate2 * 0
            Label1(Lti).Height = ScrRate * 280
            Label1(Lti).Width = ScrRate2 * 1500
            'Text1
            Text1(Lti).Visible = True
            Text1(Lti).Top = Label1(Lti).Top
            Text1(Lti).Left = Label1(Lti).Left + Label1(Lti).Width
            Text1(Lti).Height = Label1(Lti).Height
            Text1(Lti).Width = ScrRate2 * 3300

            Lti = Lti + 1
        Loop Until Lti > 20

        Label1(0).Text = "採購數量" : Label1(1).Text = "採購工廠" : Label1(2).Text = "該廠品號"
        Label1(3).Text = MQDLR & "單價"
        Label1(4).Text = "產品單位" : Label1(5).Text = "物料編號" : Label1(6).Text = "原廠編號"
        ' Labels 7 to 28 number the 22 detail lines "01" to "22", and their leading spaces line
        ' the numbers up under label 7's caption.
        Label1(7).Text = "物料明細" & " " & "01" : Label1(8).Text = "共 22 列" & " " & "02" : Label1(9).Text = "         " & "03" : Label1(10).Text = "        " & "04"
        Label1(11).Text = "        " & "05" : Label1(12).Text = "        " & "06" : Label1(13).Text = "        " & "07"
        Label1(14).Text = "        " & "08" : Label1(15).Text = "        " & "09" : Label1(16).Text = "        " & "10"
        Label1(17).Text = "        " & "11" : Label1(18).Text = "        " & "12" : Label1(19).Text = "        " & "13"
        Label1(20).Text = "        " & "14"
        Text1(0).MaxLength = 7 : Text1(1).MaxLength = 8 : Text1(2).MaxLength = 22 : Text1(3).MaxLength = 10 : Text1(4).MaxLength = 5
        Text1(5).MaxLength = 22 : Text1(6).MaxLength = 22 : Text1(7).MaxLength = 30 : Text1(8).MaxLength = 30 : Text1(9).MaxLength = 30 : Text1(10).MaxLength = 30 : Text1(11).MaxLength = 30
        Text1(12).MaxLength = 30 : Text1(13).MaxLength = 30 : Text1(14).MaxLength = 30 : Text1(15).MaxLength = 30 : Text1(16).MaxLength = 30 : Text1(17).MaxLength = 30 : Text1(18).MaxLength = 30
        Text1(19).MaxLength = 30 : Text1(20).MaxLength = 30

        Lti = 21
        ' Subtracting 21 restarts the row count, so row 21 sits level with row 0 at Top 600, in a
        ' second column at Left 4800.
        Do
            Label1(Lti).Visible = True
            Label1(Lti).TextAlign = Drawing.ContentAlignment.TopLeft
            Label1(Lti).Top = ScrRate * 600 + ScrRate * (Lti - 21) * 280
            Label1(Lti).Left = ScrRate2 * 4800
            Label1(Lti).Height = ScrRate * 280
            If Lti = 39 Or Lti = 40 Or Lti = 41 Then
                Label1(Lti).Width = ScrRate2 * 2800
            Else
                Label1(Lti).Width = ScrRate2 * 1500
            End If
            'Text1
            Text1(Lti).Visible = True
            Text1(Lti).Top = Label1(Lti).Top
            Text1(Lti).Left = Label1(Lti).Left + Label1(Lti).Width
            Text1(Lti).Height = Label1(Lti).Height
            If Lti = 39 Or Lti = 40 Or Lti = 41 Then
                Text1(Lti).Width = ScrRate2 * 2000
            Else
                Text1(Lti).Width = ScrRate2 * 3300
            End If

            Lti = Lti + 1
        Loop Until Lti > 28

        ' Only when CloseCase equals #12/30/1899# can the quantity box be edited; any other date
        ' disables it.
        If CloseCase <> #12/30/1899# Then
            Text1(0).Enabled = False
        Else
            Text1(0).Enabled = True
        End If
        Label1(21).Text = "        " & "15" : Label1(22).Text = "        " & "16"
        Label1(23).Text = "        " & "17" : Label1(24).Text = "        " & "18" : Label1(25).Text = "        " & "19"
        Label1(26).Text = "        " & "20" : Label1(27).Text = "        " & "21" : Label1(28).Text = "        " & "22"

        Text1(21).MaxLength = 30 : Text1(22).MaxLength = 30 : Text1(23).MaxLength = 30 : Text1(24).MaxLength = 30 : Text1(25).MaxLength = 30
        Text1(26).MaxLength = 30 : Text1(27).MaxLength = 30 : Text1(28).MaxLength = 30 : Text1(29).MaxLength = 1 : Text1(30).MaxLength = 22

        If CHK <> "NOHAVE" Then
            Dim X As Integer
            ' Two buttons sit side by side, each 4800 wide, with X = 1 at Left 4800. Their Top of
            ' 6800 is below the last row, which ends at 6200 + 280 = 6480.
            For X = 0 To 1
                CmdOdQtSt(X).Visible = True
                CmdOdQtSt(X).Top = ScrRate * 6800
                CmdOdQtSt(X).Left = ScrRate2 * X * 4800
                CmdOdQtSt(X).Height = ScrRate * 400
                CmdOdQtSt(X).Width = ScrRate2 * 4800
            Next X
            CmdOdQtSt(0).Text = "點此查看報價歷史記錄" : CmdOdQtSt(1).Text = "點此查看成交歷史記錄"
        End If

        ' If box 0 was disabled above, Focus has no effect.
        Text1(0).Focus()

    End Sub

    ''' <summary>
    ''' TabIndex is set to 0 to 29 on every key press, so a box's TabIndex equals its array index
    ''' and locates its neighbours. Up stops at 0, Down stops at 28, and Enter on 28 wraps to 0.
    ''' Down on box 29 moves to 28, and Enter on box 29 does nothing.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim objTextBox As Object
        Dim Lti As Integer

        'any Text1
        For Lti = 0 To 29
            Text1(Lti).TabIndex = Lti
        Next Lti

        ' sender is held as Object, so TabIndex is resolved late, at run time.
        objTextBox = sender

        If Trim(StatuChkMark) <> "STATU" Then
            If Para = "ODAD" Or Para = "ODAM" Then
                If (e.KeyCode = Keys.Up) Then
                    If objTextBox.TabIndex > 0 Then
                        Text1(objTextBox.TabIndex - 1).Focus()
                    Else
                        Text1(0).Focus()
                    End If
                End If

                If (e.KeyCode = Keys.Down) Then
                    If objTextBox.TabIndex < 28 Then
                        Text1(objTextBox.TabIndex + 1).Focus()
                    Else
                        Text1(28).Focus()
                    End If
                End If

                If (e.KeyCode = Keys.Enter) Then
                    If objTextBox.TabIndex < 28 Then
                        Text1(objTextBox.TabIndex + 1).Focus()
                    Else
                        If objTextBox.TabIndex = 28 Then Text1(0).Focus()
                    End If
                End If

                If (e.KeyCode = Keys.PageDown) Then
                    If Para = "ODAM" Or Para = "ODAM" Then
                        ' REC is loaded from the ITMREC field of the current Rs1 row before
                        ' LodrQtSaveItem runs.
                        If Para2 <> "AD" And Para2 <> "IN" Then REC = Rs1.Fields("ITMREC").Value
                    End If
                    LodrQtSaveItem()
                End If
            End If
        Else
            ' In STATU mode, keys move no focus and save nothing; Enter or PageDown only refreshes
            ' box 3.
            If (e.KeyCode = Keys.Enter) Or e.KeyCode = Keys.PageDown Then
                If objTextBox.TabIndex = 3 Then Text1(3).Refresh()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only clears ADN.
    ''' </summary>
    Sub ChkRepeatOrNo()
        ADN = ""
    End Sub

End Class
