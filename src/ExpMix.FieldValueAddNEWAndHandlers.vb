' Runs a maintenance screen for two lookup tables, chosen by Para: units ("SETUNIT", key field
' UNIT) and exchange rates ("EXCHANGE", key field DLR). CsSnmeSeek shows a prompt and an input
' box, and Enter in that box seeks Rs1 by the typed key, stores the found key in PageBeginItem,
' then calls UnitShow or ExchangeShow. FieldValueAddNEW builds a fresh set of text boxes, filled
' from the current Rs1 record or left blank, as GG decides. FormReNew lays out the form and its
' seven command buttons. The return buttons close Rs1, and Conn1 for remote setups, before handing
' back to EXPALL. Para, GG, Rs1, PageBeginItem and T1 are shared state that these handlers read
' and change.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records which edit box was last clicked: 0 for Text10, 1 for Text11. The Enter handler for
    ''' those boxes sets it to 1.
    ''' </summary>
    Dim T1 As Integer

    ''' <summary>
    ''' Replaces Txt0 through Txt16 with new TextBox objects each time, so anything earlier code set
    ''' on the old instances is not carried over. TxtR1Show chooses which record fields apply, and
    ''' GG chooses loaded ("1") or blank ("0"). Any other value of either leaves the new boxes at
    ''' their default empty text.
    ''' </summary>
    Public Sub FieldValueAddNEW()
        '新增一筆資料的動態狀況
        Txt0 = New TextBox
        ' The font scales with ScrRate2 and the height with ScrRate. For example, ScrRate2 = 1
        ' gives 12 point text.
        Txt0.Font = New Font("細明體", ScrRate2 * 12)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ScrRate2 * 12)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ScrRate2 * 12)
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ScrRate2 * 12)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ScrRate2 * 12)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ScrRate2 * 12)
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ScrRate2 * 12)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ScrRate2 * 12)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ScrRate2 * 12)
        Txt8.Height = ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ScrRate2 * 12)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ScrRate2 * 12)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ScrRate2 * 12)
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ScrRate2 * 12)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ScrRate2 * 12)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ScrRate2 * 12)
        Txt14.Height = ScrRate * 400

        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ScrRate2 * 12)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ScrRate2 * 12)
        Txt16.Height = ScrRate * 400

        If TxtR1Show = "UNIT" Then
            If GG = "1" Then
                ' Only the first three boxes come from the record (key, description field,
                ' ITMREC); the other fourteen are cleared. Each field must hold a value that
                ' converts to String for these assignments to succeed.
                Txt0.Text = Rs1.Fields("UNIT").Value
                Txt1.Text = Rs1.Fields("CUNIT").Value
                Txt2.Text = Rs1.Fields("ITMREC").Value
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then

                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        If TxtR1Show = "EXCHANGE" Then
            If GG = "1" Then
                ' This is the same layout as the UNIT case, with DLR and RATE in the first two
                ' boxes.
                Txt0.Text = Rs1.Fields("DLR").Value
                Txt1.Text = Rs1.Fields("RATE").Value
                Txt2.Text = Rs1.Fields("ITMREC").Value
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then

                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Label and input box share one row at top ScrRate*300. The label covers 0 to 6500*ScrRate2
    ''' and the box starts at 6500*ScrRate2. Both Left values are offset by Me.Left, so they line up
    ''' with the form only while the form sits at Left 0, as FormReNew sets it.
    ''' </summary>
    Public Sub CsSnmeSeek()
        If Para = "SETUNIT" Then '按下此按鍵進行資料搜尋

            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = Me.Left + ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300 '2014/01/14 原 500改 300           
            LblNbr1.Width = ScrRate2 * 6500 '2014/01/14 原8000改 6500 
            LblNbr1.Text = "請先輸入一個單位名稱後, 按 ENTER 鍵 !  "

            TxtNbr1.Visible = True
            TxtNbr1.Top = ScrRate * 300 '2014/01/14 原 500改 300 
            TxtNbr1.Left = Me.Left + ScrRate2 * 6500 '原 8000 改 6500
            TxtNbr1.Height = ScrRate * 300 '2014/01/14 原 500改 300 
            TxtNbr1.Width = ScrRate2 * 2000
            TxtNbr1.Text = ""
            ' A unit key is limited to 5 characters here, against 3 for a currency code below.
            ' Focus puts keystrokes into TxtNbr1, so Enter reaches TxtNbr1_KeyDown.
            TxtNbr1.MaxLength = 5
            TxtNbr1.Focus()
        End If
        If Para = "EXCHANGE" Then '按下此按鍵進行資料搜尋

            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = Me.Left + ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300 '2014/01/14 原 500改 300           
            LblNbr1.Width = ScrRate2 * 6500 '2014/01/14 原8000改 6500 
            LblNbr1.Text = "請先輸入一個幣別代碼後, 按 ENTER 鍵 !  "

            TxtNbr1.Visible = True
            TxtNbr1.Top = ScrRate * 300 '2014/01/14 原 500改 300 
            TxtNbr1.Left = Me.Left + ScrRate2 * 6500 '原 8000 改 6500
            TxtNbr1.Height = ScrRate * 300 '2014/01/14 原 500改 300 
            TxtNbr1.Width = ScrRate2 * 2000
            TxtNbr1.Text = ""
            TxtNbr1.MaxLength = 3
            TxtNbr1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Finds the nearest key to the typed text in Rs1's current index, which ADO Seek requires to
    ''' be set. It tries an exact match first. Failing that, it lands on the last key before the
    ''' input and steps forward to the first key after it. Example: keys KG and PCS with input M
    ''' give a miss, then KG, then PCS. Input past the last key gives message [2]. A blank entry
    ''' does nothing.
    ''' </summary>
    Private Sub TxtNbr1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr1.KeyDown '按下此按鍵進行資料搜尋
        If Para = "SETUNIT" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If Trim(TxtNbr1.Text) = "" Then
                Else
                    ' Trim means " KG " and "KG" seek the same key.
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        PageBeginItem = Rs1.Fields("UNIT").Value
                    Else
                        ' The exact match failed, so a hit here is strictly before the input.
                        ' MoveNext then gives the next larger key, or EOF when the input is beyond
                        ' every key.
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Rs1.EOF = False Then
                            Rs1.MoveNext()
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("UNIT").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            ' With nothing at or before the input, seek the key at or after it and
                            ' step back one record. If that step reaches BOF, step forward again
                            ' onto the first key.
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Rs1.EOF = False Then
                                Rs1.MovePrevious()
                                If Rs1.BOF = False Then
                                    PageBeginItem = Rs1.Fields("UNIT").Value
                                Else
                                    Rs1.MoveNext()
                                    PageBeginItem = Rs1.Fields("UNIT").Value
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If
                    End If
                    ' This runs after every non-blank Enter, found or not. On a miss PageBeginItem
                    ' still holds the previous key, and Rs1 may be left at EOF.
                    UnitShow()
                End If
            End If
        End If
        ' This mirrors the SETUNIT branch, keyed on DLR, and ends in ExchangeShow. A miss likewise
        ' leaves PageBeginItem unchanged before the redisplay.
        If Para = "EXCHANGE" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If Trim(TxtNbr1.Text) = "" Then
                Else
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = False Then
                        PageBeginItem = Rs1.Fields("DLR").Value
                    Else
                        Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Rs1.EOF = False Then
                            Rs1.MoveNext()
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("DLR").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Rs1.EOF = False Then
                                Rs1.MovePrevious()
                                If Rs1.BOF = False Then
                                    PageBeginItem = Rs1.Fields("DLR").Value
                                Else
                                    Rs1.MoveNext()
                                    PageBeginItem = Rs1.Fields("DLR").Value
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If
                    End If
                    ExchangeShow()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ControlHide runs first, so only what is re-shown below stays visible. The form is sized 9600
    ''' by 7200 units, scaled by ScrRate2 and ScrRate.
    ''' </summary>
    Public Sub FormReNew()
        ControlHide()
        Me.Font = New Font("細明體", FontRate * 9)

        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        If Para = "SETUNIT" Then
            ' The seven buttons split the 9600-unit width evenly. Button k1 sits at k1*9600/7. For
            ' example, with ScrRate2 = 0.1 each is about 137 wide, and Cmd06 starts near 823.
            ' Controls named Cmd00 to Cmd06 must exist for the name lookup to return a control.
            For k1 = 0 To 6
                Controls("Cmd0" & k1).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd0" & k1).Visible = True
                Controls("Cmd0" & k1).Top = ScrRate * 0
                Controls("Cmd0" & k1).Left = Me.Left + ScrRate2 * k1 * 9600 / 7
                Controls("Cmd0" & k1).Height = ScrRate * 400
                Controls("Cmd0" & k1).Width = ScrRate2 * 9600 / 7
            Next
            Cmd00.Text = "新增資料"
            Cmd01.Text = "修改資料"
            Cmd02.Text = "刪除資料"
            ' Cmd03 to Cmd05 stay visible, with empty captions.
            Cmd03.Text = ""
            Cmd04.Text = ""
            Cmd05.Text = ""
            Cmd06.Text = "結    束"
        End If

    End Sub

    ''' <summary>
    ''' This follows the same close-and-return steps as CmdReturn1 to CmdReturn5, but carries no
    ''' Handles clause.
    ''' </summary>
    Private Sub CmdReturn0OLD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub
    ''' <summary>
    ''' Acts only when Para is "SETUNIT"; under any other Para, a click does nothing. Rs1 is closed
    ''' before Conn1. Conn1 stays open when GoVer is "LOCAL" or "NOTE". RsOp1 is set to "N" before
    ''' the form closes and EXPALL is shown.
    ''' </summary>
    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub


    ''' <summary>
    ''' This repeats CmdReturn1_Click for another button.
    ''' </summary>
    Private Sub CmdReturn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn2.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub


    ''' <summary>
    ''' This repeats CmdReturn1_Click for another button.
    ''' </summary>
    Private Sub CmdReturn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn3.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub


    ''' <summary>
    ''' This repeats CmdReturn1_Click for another button.
    ''' </summary>
    Private Sub CmdReturn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn4.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub


    ''' <summary>
    ''' This repeats CmdReturn1_Click for another button.
    ''' </summary>
    Private Sub CmdReturn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn5.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And GoVer <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub

    ''' <summary>
    ''' Handles key presses from both Text10 and Text11. Enter always moves focus to Text11 and sets
    ''' T1 to 1, whichever box raised it and whatever T1 held. PageDown saves through the routine
    ''' for the current Para. Para holds one value at a time, so at most one branch runs.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text11.KeyDown, Text10.KeyDown
        T1 = T1
        If Para = "SETUNIT" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If T1 = 0 Then
                    Text11.Focus()
                    T1 = 1
                Else
                    Text11.Focus()
                    T1 = 1
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                ' PageDown saves from either box, so the user need not step through both fields
                ' first.
                UnitSave()
            End If
        End If
        If Para = "EXCHANGE" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If T1 = 0 Then
                    Text11.Focus()
                    T1 = 1
                Else
                    Text11.Focus()
                    T1 = 1
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                ExchangeSave()
            End If
        End If
        If Para = "FLDSNAME" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If T1 = 0 Then
                    Text11.Focus()
                    T1 = 1
                Else
                    Text11.Focus()
                    T1 = 1
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                ' FLDSNAME is handled only here. The other routines in this class act only on
                ' SETUNIT or EXCHANGE.
                FldsNameSave()
            End If
        End If
    End Sub



    ''' <summary>
    ''' A click marks Text10 as the active box, undoing the 1 left by an earlier Enter.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    Private Sub Text11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub


    ''' <summary>
    ''' Unlike the return buttons, this closes and disposes the form without checking Para or
    ''' closing Rs1 and Conn1.
    ''' </summary>
    Private Sub Cmd019_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd019.Click
        Me.Close()
        Me.Dispose()
        EXPALL.Show()
    End Sub

End Class
