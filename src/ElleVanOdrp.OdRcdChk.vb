' Shows and lays out an entry screen for the order and delivery dates and twenty mark boxes of one
' order, filled from the Rs2 record whose PINUMBER key equals ExpTableStru.PINO. OdRcdChk loads
' the record, turns its null fields into empty strings or zeros and saves them back, then fills
' and places Text80 to Text821 with defaults for missing values. The click and KeyDown handlers
' keep T1 set to the number after "Text8" in the focused box's name, so Enter and the arrow keys
' can step through Text82 to Text821. The button and PageDown both continue to OdRcdChgA.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Public Sub OdRcdChk()

        Dim I As Integer

        ControlHide()

        ' ScrRate scales vertical sizes and ScrRate2 horizontal ones, so the form spans 9600 by
        ' 7200 units at its top-left corner, and every control below is placed in the same units.
        Me.Top = CInt(ScrRate * 0)
        Me.Left = CInt(ScrRate2 * 0)
        Me.Width = CInt(ScrRate2 * 9600)
        Me.Height = CInt(ScrRate * 7200)

        ' Requery picks up changes made elsewhere; Index must be set before Seek, which moves to
        ' the first record whose PINUMBER equals PINO and leaves EOF true when there is none.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(ExpTableStru.PINO, ADODB.SeekEnum.adSeekFirstEQ)

        If Not Rs2.EOF Then
            ' Null fields are replaced so the Trim calls and Text assignments below never receive
            ' DBNull; fields with type code 202 get an empty string and all other types get 0.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next I
            ' Update writes the filled-in nulls back to the database, so opening this screen
            ' changes the stored record even if the user goes no further.
            Rs2.Update()
            ' Only records marked "P" keep their stored dates; any other record shows today and
            ' today plus 30 days.
            If Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                If IsDate(Rs2.Fields("ODRDTE").Value) Then
                    ' A date column set to 0 by the loop above reads back as the OLE Automation
                    ' zero date 12/30/1899, so that value counts as no date and today is shown
                    ' instead.
                    If Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                        Text80.Text = Rs2.Fields("ODRDTE").Value
                    Else
                        Text80.Text = Today()
                    End If
                Else
                    Text80.Text = Today()
                End If

                If IsDate(Rs2.Fields("DELDTE").Value) Then
                    If Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                        Text81.Text = Rs2.Fields("DELDTE").Value
                    Else
                        ' Adding 30 to the OLE Automation value gives the date 30 days ahead, for
                        ' example 31 March when today is 1 March.
                        Text81.Text = DateTime.FromOADate(Today().ToOADate() + 30)
                    End If
                Else
                    Text81.Text = DateTime.FromOADate(Today().ToOADate() + 30)
                End If
            Else
                Text80.Text = Today()
                Text81.Text = DateTime.FromOADate(Today().ToOADate() + 30)
            End If
            Text82.Text = Rs2.Fields("SHMK1").Value
            Text83.Text = Rs2.Fields("SHMK2").Value
            Text84.Text = Rs2.Fields("SHMK3").Value
            Text85.Text = Rs2.Fields("SHMK4").Value
            Text86.Text = Rs2.Fields("SHMK5").Value
            Text87.Text = Rs2.Fields("SHMK6").Value
            Text88.Text = Rs2.Fields("SHMK7").Value
            ' A stored value of exactly "Text3" after trimming is shown as an empty box.
            If Trim(Rs2.Fields("SHMK8").Value) = "Text3" Then
                Text89.Text = ""
            Else
                Text89.Text = Rs2.Fields("SHMK8").Value
            End If
            Text810.Text = Rs2.Fields("SHMK9").Value
            Text811.Text = Rs2.Fields("SHMK10").Value

            ' An empty side mark in rows 1 to 4 stays blank for the LAUREL and ELLEVAN case types;
            ' any other case type gets a caption such as "ITEM NO. :" for the user to complete.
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
            ' No record was found, so no record is created here: the boxes get the same defaults
            ' as an empty record, with today and today plus 30 days as the dates.
            Text80.Text = Today()
            Text81.Text = DateTime.FromOADate(Today().ToOADate() + 30)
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

        ' Pairs Label56 with Text80 and Label57 with Text81: I = 6 sits 100 units below the top
        ' and I = 7 sits 400 units below, each text box starting at its label's right edge.
        For I = 6 To 7
            Me.Controls("Label5" & CStr(I)).Visible = True
            Me.Controls("Label5" & CStr(I)).Top = CInt(Me.Top + ScrRate * 100 + ScrRate * (I - 6) * 300)
            ' Me.Left was set to 0 above, so this is ScrRate2 * 100.
            Me.Controls("Label5" & CStr(I)).Left = CInt(Me.Left + ScrRate2 * 100)
            Me.Controls("Label5" & CStr(I)).Width = CInt(ScrRate2 * 3800)
            Me.Controls("Label5" & CStr(I)).Height = CInt(ScrRate * 300)
            If I = 6 Then Me.Controls("Label5" & CStr(I)).Text = "請輸入或修改下單日期 (西元年/月/日) 格式 "
            If I = 7 Then Me.Controls("Label5" & CStr(I)).Text = "請輸入或修改交貨日期 (西元年/月/日) 格式 "

            Me.Controls("Text8" & CStr(I - 6)).Visible = True
            Me.Controls("Text8" & CStr(I - 6)).Top = Me.Controls("Label5" & CStr(I)).Top
            Me.Controls("Text8" & CStr(I - 6)).Left = Me.Controls("Label5" & CStr(I)).Width + Me.Controls("Label5" & CStr(I)).Left
            Me.Controls("Text8" & CStr(I - 6)).Height = Me.Controls("Label5" & CStr(I)).Height
            Me.Controls("Text8" & CStr(I - 6)).Width = CInt(ScrRate2 * 1500)
        Next


        Label58.Visible = True
        Label58.Left = CInt(Me.Left + ScrRate2 * 100)
        ' Label58 is placed relative to Label57, so the date loop above must run first.
        Label58.Top = CInt(Label57.Top + ScrRate * 400)
        Label58.Height = CInt(ScrRate * 270)
        Label58.Width = CInt(ScrRate2 * 2000)
        Label58.Text = "請輸入或修改正嘜:"

        Label59.Visible = True
        Label59.Left = CInt(Me.Left + ScrRate2 * 2900)
        Label59.Top = Label58.Top
        Label59.Height = CInt(ScrRate * 270)
        Label59.Width = CInt(ScrRate2 * 2000)
        Label59.Text = "請輸入或修改側嘜:"


        For I = 2 To 11
            Me.Controls("Text8" & CStr(I)).Visible = True
            Me.Controls("Text8" & CStr(I)).Top = CInt(Label58.Top + ScrRate * 350 + ScrRate * (I - 2) * 300)
            Me.Controls("Text8" & CStr(I)).Left = Label58.Left
            Me.Controls("Text8" & CStr(I)).Width = CInt(ScrRate2 * 2700)
            Me.Controls("Text8" & CStr(I)).Height = CInt(ScrRate * 300)

            Me.Controls("Text8" & CStr(I + 10)).Visible = True
            Me.Controls("Text8" & CStr(I + 10)).Top = CInt(Label58.Top + ScrRate * 350 + ScrRate * (I - 2) * 300)
            Me.Controls("Text8" & CStr(I + 10)).Left = Label59.Left
            Me.Controls("Text8" & CStr(I + 10)).Width = CInt(ScrRate2 * 2700)
            Me.Controls("Text8" & CStr(I + 10)).Height = CInt(ScrRate * 300)
        Next

        ' The left-column boxes accept at most 30 characters and the right-column boxes at most
        ' 20.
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

        CmdToWord.Visible = True
        ' The continue button spans the whole form width 400 units below Text821, the lowest box
        ' in the right column.
        CmdToWord.Top = CInt(Text821.Top + (ScrRate * 400))
        CmdToWord.Left = Me.Left
        CmdToWord.Height = CInt(ScrRate * 500)
        CmdToWord.Width = Me.Width
        CmdToWord.Text = "請點此一下繼續 !!!!"

        Text80.Focus()
    End Sub

    ''' <summary>
    ''' Hides the entry controls before OdRcdChgA takes over the form.
    ''' </summary>
    Private Sub CmdToWord_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdToWord.Click

        ControlHide()

        OdRcdChgA()

    End Sub

    Private Sub Text82_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text82.Click
        ' Each click handler sets T1 to the box number that KeyDown uses, here 2 for Text82.
        T1 = 2
    End Sub

    Private Sub Text83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text83.Click
        T1 = 3
    End Sub

    Private Sub Text84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text84.Click
        T1 = 4
    End Sub

    Private Sub Text85_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text85.Click
        T1 = 5
    End Sub

    Private Sub Text86_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text86.Click
        T1 = 6
    End Sub

    Private Sub Text87_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text87.Click
        T1 = 7
    End Sub

    Private Sub Text88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text88.Click
        T1 = 8
    End Sub

    Private Sub Text89_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text89.Click
        T1 = 9
    End Sub

    Private Sub Text810_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text810.Click
        T1 = 10
    End Sub

    Private Sub Text811_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text811.Click
        T1 = 11
    End Sub

    Private Sub Text812_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text812.Click
        T1 = 12
    End Sub

    Private Sub Text813_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text813.Click
        T1 = 13
    End Sub

    Private Sub Text814_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text814.Click
        T1 = 14
    End Sub

    Private Sub Text815_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text815.Click
        T1 = 15
    End Sub

    Private Sub Text816_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text819.Click
        T1 = 19
    End Sub

    Private Sub Text820_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    Private Sub Text821_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    Private Sub Text82_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text82.KeyDown, _
        Text83.KeyDown, Text84.KeyDown, Text85.KeyDown, Text86.KeyDown, Text87.KeyDown, Text88.KeyDown, Text89.KeyDown, _
        Text810.KeyDown, Text811.KeyDown, Text812.KeyDown, Text813.KeyDown, Text814.KeyDown, Text815.KeyDown, Text816.KeyDown, _
        Text817.KeyDown, Text818.KeyDown, Text819.KeyDown, Text820.KeyDown, Text821.KeyDown

        ' "Text8" has five characters, so Mid from position 6 gives the box number, for example
        ' "Text815" gives 15; T1 is taken from the sender on each key, whatever value a click left
        ' in it.
        T1 = CInt(Mid(CType(sender, System.Windows.Forms.Control).Name, 6))

        If e.KeyCode = Keys.Enter Then

            ' Enter moves to the next box but stops at Text821 without wrapping.
            If T1 < 21 Then
                Me.Controls("Text8" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                T1 = T1
            End If

        End If

        ' Ctrl+2 moves focus like Down, wrapping from box 21 back to Text82.
        If e.KeyCode = Keys.D2 AndAlso e.Control Then

            If T1 < 21 Then
                Me.Controls("Text8" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text82.Focus()
                T1 = 2
            End If

        End If

        If e.KeyCode = Keys.Up Then

            ' Up stops at Text82 and does not wrap to the last box.
            If T1 > 2 Then
                Me.Controls("Text8" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text82.Focus()
                T1 = 2
            End If

        End If

        If e.KeyCode = Keys.Down Then

            ' Down moves to the next box and wraps from Text821 back to Text82, so its steps cover
            ' all twenty boxes.
            If T1 < 21 Then
                Me.Controls("Text8" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text82.Focus()
                T1 = 2
            End If

        End If

        If e.KeyCode = Keys.PageDown Then

            ' PageDown goes to OdRcdChgA straight from the keyboard; unlike the button, it does
            ' not call ControlHide first.
            OdRcdChgA()

        End If

    End Sub

End Class
