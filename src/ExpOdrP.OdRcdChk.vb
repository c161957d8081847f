' Loads the record matching PINO from Rs2 into an entry screen of two date boxes and twenty mark
' boxes, lays that screen out, and lets the user move between the mark boxes from the keyboard.
' OdRcdChk fills nulls in the found record and saves them, then copies the dates and the SHMK and
' SDMK fields into Text80 to Text821, using defaults where values are missing or no record is
' found. It then positions and shows the labels, the boxes and CmdToWord. The click and key
' handlers keep T1 at the number of the mark box last clicked or moved to. Clicking CmdToWord or
' pressing PageDown in a mark box hands control on to OdRcdChgA.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the boxes first and lays them out afterwards, so every branch below only sets Text
    ''' values and the layout code runs the same way whether or not a record was found.
    ''' </summary>
    Sub OdRcdChk()
        Dim T1 As Integer
        ControlHide()
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Width = ScrRate2 * 9600
        Me.Height = ScrRate * 7200

        ' Requery reloads the recordset before the indexed Seek on PINUMBER, so the lookup sees
        ' what is currently stored; EOF after Seek means no record has that PINO.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PINO)
        If Rs2.EOF = False Then
            ' Each null field is overwritten before anything is read: adVarWChar fields become ""
            ' and every other type becomes 0, and Update writes these values back to the record.
            ' Text assignments and Trim calls below then get a value rather than DBNull for those
            ' fields.
            For T1 = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(T1).Value) Then
                    If Rs2.Fields(T1).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(T1).Value = ""
                    Else
                        Rs2.Fields(T1).Value = 0
                    End If
                End If
            Next
            Rs2.Update()

            ' The stored dates are used only when PUMRK trims to "P"; any other mark, blank
            ' included, gets today and today plus 30 days whatever the record holds.
            If Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                If IsDate(Rs2.Fields("ODRDTE").Value) Then
                    ' A date field set to 0 by the loop above reads back as 12/30/1899, the zero
                    ' of the OLE Automation date scale, so that value is treated as no date and
                    ' today is used.
                    If Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                        Text80.Text = Rs2.Fields("ODRDTE").Value
                    Else
                        Text80.Text = Today
                    End If

                Else
                    Text80.Text = Today
                End If
                If IsDate(Rs2.Fields("DELDTE").Value) Then
                    If Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                        Text81.Text = Rs2.Fields("DELDTE").Value
                    Else
                        ' Adds 30 days on the OLE Automation day scale, for example day 45000
                        ' becomes day 45030, and converts back; the time part is zero because
                        ' Today has none.
                        Text81.Text = Date.FromOADate(Today.ToOADate + 30)
                    End If
                Else
                    Text81.Text = Date.FromOADate(Today.ToOADate + 30)
                End If
            Else
                Text80.Text = Today
                Text81.Text = Date.FromOADate(Today.ToOADate + 30)
            End If
            Text82.Text = Rs2.Fields("SHMK1").Value
            Text83.Text = Rs2.Fields("SHMK2").Value
            Text84.Text = Rs2.Fields("SHMK3").Value
            Text85.Text = Rs2.Fields("SHMK4").Value
            Text86.Text = Rs2.Fields("SHMK5").Value
            Text87.Text = Rs2.Fields("SHMK6").Value
            Text88.Text = Rs2.Fields("SHMK7").Value
            ' An SHMK8 value that trims to "Text3" is shown as an empty box; every other value is
            ' copied as it is.
            If Trim(Rs2.Fields("SHMK8").Value) = "Text3" Then
                Text89.Text = ""
            Else
                Text89.Text = Rs2.Fields("SHMK8").Value
            End If
            Text810.Text = Rs2.Fields("SHMK9").Value
            Text811.Text = Rs2.Fields("SHMK10").Value
            ' The first four side-mark boxes are prefilled with their captions when empty, except
            ' for the LAUREL and ELLEVAN case types, which get empty boxes.
            If Trim(Rs2.Fields("SDMK1").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text812.Text = ""
                Else
                    Text812.Text = "ITEM NO. :"
                End If
            Else
                Text812.Text = Rs2.Fields("SDMK1").Value
            End If
            If Trim(Rs2.Fields("SDMK2").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text813.Text = ""
                Else
                    Text813.Text = "QTY :"
                End If
            Else
                Text813.Text = Rs2.Fields("SDMK2").Value
            End If
            If Trim(Rs2.Fields("SDMK3").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text814.Text = ""
                Else
                    Text814.Text = "N.W. :"
                End If
            Else
                Text814.Text = Rs2.Fields("SDMK3").Value
            End If
            If Trim(Rs2.Fields("SDMK4").Value) = "" Then
                If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                    Text815.Text = ""
                Else
                    Text815.Text = "G.W. :"
                End If
            Else
                Text815.Text = Rs2.Fields("SDMK4").Value
            End If
            Text816.Text = Rs2.Fields("SDMK5").Value
            Text817.Text = Rs2.Fields("SDMK6").Value
            Text818.Text = Rs2.Fields("SDMK7").Value
            Text819.Text = Rs2.Fields("SDMK8").Value
            Text820.Text = Rs2.Fields("SDMK9").Value
            Text821.Text = Rs2.Fields("SDMK10").Value
        Else
            ' No record was found: the dates get today and today plus 30, and every mark box is
            ' blank except the first four side-mark boxes, which follow the same CaseType rule
            ' used for empty SDMK1 to SDMK4.
            Text80.Text = Today
            Text81.Text = Date.FromOADate(Today.ToOADate + 30)

            Text82.Text = ""
            Text83.Text = ""
            Text84.Text = ""
            Text85.Text = ""
            Text86.Text = ""
            Text87.Text = ""
            Text88.Text = ""
            Text89.Text = ""
            Text810.Text = ""
            Text811.Text = ""
            If CaseType = "LAUREL" Or CaseType = "ELLEVAN" Then
                Text812.Text = ""
                Text813.Text = ""
                Text814.Text = ""
                Text815.Text = ""
            Else
                Text812.Text = "ITEM NO. :"
                Text813.Text = "QTY :"
                Text814.Text = "N.W. :"
                Text815.Text = "G.W. :"
            End If
            Text816.Text = ""
            Text817.Text = ""
            Text818.Text = ""
            Text819.Text = ""
            Text820.Text = ""
            Text821.Text = ""

        End If

        ' T1 6 and 7 place Label56 with Text80 and Label57 with Text81, 300 scaled units apart.
        ' Each box sits just to the right of its label and has the same height.
        For T1 = 6 To 7
            Controls("Label5" & T1).Visible = True
            Controls("Label5" & T1).Top = Me.Top + ScrRate * 100 + ScrRate * (T1 - 6) * 300
            Controls("Label5" & T1).Left = Me.Left + ScrRate2 * 100
            Controls("Label5" & T1).Width = ScrRate2 * 3800
            Controls("Label5" & T1).Height = ScrRate * 300
            If T1 = 6 Then
                Controls("Label5" & T1).Text = "請輸入或修改下單日期 (西元年/月/日) 格式 "
            End If
            If T1 = 7 Then
                Controls("Label5" & T1).Text = "請輸入或修改交貨日期 (西元年/月/日) 格式 "
            End If
            ' Because + binds tighter than & in VB, "Text8" & T1 - 6 builds "Text80" or "Text81",
            ' not a string with a minus sign in it.
            Controls("Text8" & T1 - 6).Visible = True
            Controls("Text8" & T1 - 6).Top = Controls("Label5" & T1).Top
            Controls("Text8" & T1 - 6).Left = Controls("Label5" & T1).Width + Controls("Label5" & T1).Left
            Controls("Text8" & T1 - 6).Height = Controls("Label5" & T1).Height
            Controls("Text8" & T1 - 6).Width = ScrRate2 * 1500
        Next

        Label58.Visible = True
        Label58.Left = Me.Left + ScrRate2 * 100
        ' The mark headings are placed relative to Label57, so they follow the date rows if those
        ' move.
        Label58.Top = Label57.Top + ScrRate * 400
        Label58.Height = ScrRate * 270
        Label58.Width = ScrRate2 * 2000
        Label58.Text = "請輸入或修改正嘜:"
        Label59.Visible = True
        Label59.Left = Me.Left + ScrRate2 * 2900
        Label59.Top = Label58.Top
        Label59.Height = ScrRate * 270
        Label59.Width = ScrRate2 * 2000
        Label59.Text = "請輸入或修改側嘜:"
        ' Each pass builds one row: for T1 = 3 the row is 350 + 300 scaled units below Label58,
        ' with Text83 on the left under Label58 and Text813 on the right under Label59.
        For T1 = 2 To 11
            Controls("Text8" & T1).Visible = True
            Controls("Text8" & T1).Top = Label58.Top + ScrRate * 350 + ScrRate * (T1 - 2) * 300
            Controls("Text8" & T1).Left = Label58.Left
            Controls("Text8" & T1).Width = ScrRate2 * 2700
            Controls("Text8" & T1).Height = ScrRate * 300

            ' T1 + 10 is added before the concatenation, so T1 = 2 gives "Text812" and T1 = 11
            ' gives "Text821".
            Controls("Text8" & T1 + 10).Visible = True
            Controls("Text8" & T1 + 10).Top = (Label58.Top + ScrRate * 350 + ScrRate * (T1 - 2) * 300)
            Controls("Text8" & T1 + 10).Left = Label59.Left
            Controls("Text8" & T1 + 10).Width = ScrRate2 * 2700
            Controls("Text8" & T1 + 10).Height = ScrRate * 300
        Next
        ' The SHMK boxes take at most 30 characters and the SDMK boxes at most 20. MaxLength
        ' limits typing only, not the values already loaded from the record.
        Text82.MaxLength = 30
        Text83.MaxLength = 30
        Text84.MaxLength = 30
        Text85.MaxLength = 30
        Text86.MaxLength = 30
        Text87.MaxLength = 30
        Text88.MaxLength = 30
        Text89.MaxLength = 30
        Text810.MaxLength = 30
        Text811.MaxLength = 30

        Text812.MaxLength = 20
        Text813.MaxLength = 20
        Text814.MaxLength = 20
        Text815.MaxLength = 20
        Text816.MaxLength = 20
        Text817.MaxLength = 20
        Text818.MaxLength = 20
        Text819.MaxLength = 20
        Text820.MaxLength = 20
        Text821.MaxLength = 20
        ' The button is placed under Text821, the last row of the right column, and spans the full
        ' form width.
        CmdToWord.Visible = True
        CmdToWord.Top = Text821.Top + ScrRate * 400
        CmdToWord.Left = Me.Left
        CmdToWord.Height = ScrRate * 500
        CmdToWord.Width = Me.Width
        CmdToWord.Text = "請點此一下繼續 !!!!"
        Text80.Focus()
    End Sub

    ''' <summary>
    ''' Hides the entry controls before OdRcdChgA runs. The PageDown path in the key handler calls
    ''' OdRcdChgA without this hide step.
    ''' </summary>
    Private Sub CmdToWord_Click1(sender As System.Object, e As System.EventArgs) Handles CmdToWord.Click
        ControlHide()
        OdRcdChgA()
    End Sub

    ''' <summary>
    ''' Each click handler sets T1 to the number in its box's name, so T1 follows the box the user
    ''' clicked into as well as the one reached by keys.
    ''' </summary>
    Private Sub Text82_Click(sender As System.Object, e As System.EventArgs) Handles Text82.Click
        T1 = 2
    End Sub

    Private Sub Text83_Click(sender As System.Object, e As System.EventArgs) Handles Text83.Click
        T1 = 3
    End Sub

    Private Sub Text84_Click(sender As System.Object, e As System.EventArgs) Handles Text84.Click
        T1 = 4
    End Sub

    Private Sub Text85_Click(sender As System.Object, e As System.EventArgs) Handles Text85.Click
        T1 = 5
    End Sub

    Private Sub Text86_Click(sender As System.Object, e As System.EventArgs) Handles Text86.Click
        T1 = 6
    End Sub

    Private Sub Text87_Click(sender As System.Object, e As System.EventArgs) Handles Text87.Click
        T1 = 7
    End Sub

    Private Sub Text88_Click(sender As System.Object, e As System.EventArgs) Handles Text88.Click
        T1 = 8
    End Sub

    Private Sub Text89_Click(sender As System.Object, e As System.EventArgs) Handles Text89.Click
        T1 = 9
    End Sub

    Private Sub Text810_Click(sender As System.Object, e As System.EventArgs) Handles Text810.Click
        T1 = 10
    End Sub

    Private Sub Text811_Click(sender As System.Object, e As System.EventArgs) Handles Text811.Click
        T1 = 11
    End Sub

    Private Sub Text812_Click(sender As System.Object, e As System.EventArgs) Handles Text812.Click
        T1 = 12
    End Sub

    Private Sub Text813_Click(sender As System.Object, e As System.EventArgs) Handles Text813.Click
        T1 = 13
    End Sub

    Private Sub Text814_Click(sender As System.Object, e As System.EventArgs) Handles Text814.Click
        T1 = 14
    End Sub

    Private Sub Text815_Click(sender As System.Object, e As System.EventArgs) Handles Text815.Click
        T1 = 15
    End Sub

    Private Sub Text816_Click(sender As System.Object, e As System.EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_Click(sender As System.Object, e As System.EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_Click(sender As System.Object, e As System.EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_Click(sender As System.Object, e As System.EventArgs) Handles Text819.Click
        T1 = 19
    End Sub

    Private Sub Text820_Click(sender As System.Object, e As System.EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    Private Sub Text821_Click(sender As System.Object, e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    ''' <summary>
    ''' Shared by all twenty mark boxes; Text80 and Text81 are not included, so the date boxes have
    ''' no key navigation.
    ''' </summary>
    Private Sub Text82_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text82.KeyDown, Text83.KeyDown, Text84.KeyDown, Text85.KeyDown, Text86.KeyDown, Text87.KeyDown, Text88.KeyDown, Text89.KeyDown, Text810.KeyDown, Text811.KeyDown, Text812.KeyDown, Text813.KeyDown, Text814.KeyDown, Text815.KeyDown, Text816.KeyDown, Text817.KeyDown, Text818.KeyDown, Text819.KeyDown, Text820.KeyDown, Text821.KeyDown
        ' Takes the name from position 6 on: "Text82" gives 2 and "Text812" gives 12. This works
        ' only because every handled control is named Text8 followed by its number.
        T1 = CInt(Mid(CType(sender, System.Windows.Forms.Control).Name, 6))
        ' Enter moves down the list in name order, so from Text811, the last box on the left, it
        ' goes to Text812, the first box on the right. From Text821 the focus stays put.
        If e.KeyCode = Keys.Enter Then
            If T1 < 21 Then
                Controls("Text8" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                T1 = T1
            End If
        End If

        ' Ctrl+2 and the Down arrow move to the next box like Enter, but from Text821 they wrap
        ' around to Text82.
        If e.KeyCode = Keys.D2 AndAlso e.Control Then
            If T1 < 21 Then
                Controls("Text8" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text82.Focus()
                T1 = 2
            End If
        End If
        ' Up moves to the previous box and stops at Text82 rather than wrapping around to Text821.
        If e.KeyCode = Keys.Up Then
            If T1 > 2 Then
                Controls("Text8" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text82.Focus()
                T1 = 2
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 21 Then
                Controls("Text8" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text82.Focus()
                T1 = 2
            End If
        End If

        ' PageDown from any mark box goes straight to OdRcdChgA, whatever box has focus.
        If e.KeyCode = Keys.PageDown Then
            OdRcdChgA()
        End If
    End Sub

End Class
