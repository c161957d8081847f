' Pages through one of three ADO recordsets, chosen by the TxtR1Show mode, and sets up on-screen
' prompts for seeking a record. Page up seeks the key in PageBeginItem and steps back up to 15
' rows, stopping at the first row. Page down makes the key in PageEndItem the new start key when
' that key is found. Only the CMBRCRD mode redraws from here, through CmbRcdShow. The prompt
' routines place a label and one or two text boxes, sized with ScrRate and ScrRate2, and the click
' handlers record in T1 which box was clicked.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Public Sub PageUpSub()
        If TxtR1Show = "CMBRCRD" Then
            ' adSeekFirstEQ positions on the first row whose index key equals PageBeginItem; when
            ' no row matches, EOF becomes True and the else branch keeps the old keys.
            Rs7.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                DD = 1
                ' Makes at most 15 MovePrevious steps. Example: if the page starts on row 20, the
                ' new start is row 5. If it starts on row 6, the sixth step hits BOF and the start
                ' becomes row 1.
                Do While DD <= 15
                    Rs7.MovePrevious()
                    If Rs7.BOF = False Then
                        PageBeginItem = Rs7.Fields("PI01").Value
                        ' The BTH01 value is taken from the same row as the key so that both stay
                        ' in step for the CMBRCRD display.
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = DD + 1
                    Else
                        ' Stepping before the first row leaves the cursor on BOF, where no field
                        ' can be read, so it moves back onto the first row and uses that row as
                        ' the start.
                        Rs7.MoveNext()
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            ' Runs even when the seek failed, so the page is redrawn from the unchanged keys.
            Call CmbRcdShow()
        End If

        ' Uses Rs2 and its PINUMBER field with the same 15-row step back.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
        End If

        ' ODAM and QTAM share Rs1, whose start key comes from ITMREC.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF = False Then
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
        End If

    End Sub
    Public Sub PageDownSub()
        If TxtR1Show = "CMBRCRD" Then
            ' Page down needs no stepping: the key in PageEndItem becomes the new start if the
            ' seek finds it.
            Rs7.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                PageBeginItem = PageEndItem
                ' Reads BTH01 from the row just found so that it matches the new start key.
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            Else
                PageBeginItem = PageBeginItem
            End If
            Call CmbRcdShow()
        End If

        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
        End If

        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
        End If
    End Sub
    Public Sub SeekItemSub()

        ' Only these two modes open a seek prompt.
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
            Call RcrdItemSeek()
        End If

        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
        End If
    End Sub
    Public Sub RcrdItemSeek()
        ' Outside ADVISE mode, a single text box of up to 14 characters takes a P/I number, and
        ' the lookup waits for Enter.
        If Para <> "ADVISE" Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            ' Top and Height scale with ScrRate and Left and Width with ScrRate2. The text box
            ' Left equals the label Width, so the box sits directly after the label.
            LblNbr1.Top = ScrRate * 50
            LblNbr1.Left = ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個P/I號碼後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = ScrRate * 50
            TxtNbr4.Left = ScrRate2 * 6500
            TxtNbr4.Height = ScrRate * 300
            TxtNbr4.Width = ScrRate2 * 2000
            TxtNbr4.Text = ""
            TxtNbr4.MaxLength = 14
            TxtNbr4.Focus()
        Else
            ' Rs1.Index names the active index, and it decides between the P/I prompt and the
            ' factory-code prompt.
            If Rs1.Index = "PINUMBER" Then
                LblNbr1.Visible = True
                LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
                LblNbr1.Top = ScrRate * 50
                LblNbr1.Left = ScrRate2 * 0
                LblNbr1.Height = ScrRate * 300
                LblNbr1.Width = ScrRate2 * 6500
                LblNbr1.Text = "請先輸入一個P/I號碼後, 按 ENTER 鍵 !  "
                TxtNbr4.Visible = True
                TxtNbr4.Top = ScrRate * 50
                TxtNbr4.Left = ScrRate2 * 6500
                TxtNbr4.Height = ScrRate * 300
                TxtNbr4.Width = ScrRate2 * 2000
                TxtNbr4.Text = ""
                TxtNbr4.MaxLength = 14
                TxtNbr4.Focus()
            Else
                ' With another index, TxtNbr4 takes a factory code of up to 8 characters and
                ' TxtNbr5 takes an optional delivery date of up to 10 characters. This prompt asks
                ' for PageDown instead of Enter.
                LblNbr1.Visible = True
                LblNbr1.Top = ScrRate * 50
                LblNbr1.Left = ScrRate2 * 0
                LblNbr1.Height = ScrRate * 300
                LblNbr1.Width = ScrRate2 * 5500
                LblNbr1.Text = "請先輸入一個工廠代碼或加輸交貨日期[可更精確], 按 PAGEDOWN 鍵 !"
                TxtNbr4.Visible = True
                TxtNbr4.Top = ScrRate * 50
                TxtNbr4.Left = ScrRate2 * 5500
                TxtNbr4.Height = ScrRate * 300
                TxtNbr4.Width = ScrRate2 * 1000
                TxtNbr4.Text = ""
                TxtNbr4.MaxLength = 8
                ' LblNbr2 labels the date box, and the Left values 5500, 6800 and 7800 lay the
                ' controls out left to right.
                LblNbr2.Visible = True
                LblNbr2.Top = ScrRate * 50
                LblNbr2.Left = ScrRate2 * 6800
                LblNbr2.Height = ScrRate * 300
                LblNbr2.Width = ScrRate2 * 1000
                LblNbr2.Text = "交貨日期-->"
                TxtNbr5.Visible = True
                TxtNbr5.Top = ScrRate * 50
                TxtNbr5.Left = ScrRate2 * 7800
                TxtNbr5.Height = ScrRate * 300
                TxtNbr5.Width = ScrRate2 * 1500
                TxtNbr5.Text = ""
                TxtNbr5.MaxLength = 10
                TxtNbr4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prompts in TxtNbr5 for an order serial number of up to 5 characters.
    ''' </summary>
    Public Sub LodrQtItmrecSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 50
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' When Para2 is "IN", the prompt asks for the record that the new one should be inserted
        ' before.
        If Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
        End If
        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 50
        TxtNbr5.Left = ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        TxtNbr5.MaxLength = 5
        TxtNbr5.Focus()
    End Sub

    Private Sub TxtNbr4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr4.Click
        ' T1 records which entry box was last clicked, 4 or 5, for the code that reads it.
        T1 = 4
    End Sub

    Private Sub TxtNbr5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNbr5.Click
        T1 = 5
    End Sub

End Class
