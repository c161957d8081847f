' Keeps a grid of 90 text boxes in step with a shared index T1, and writes their contents into one
' record of the ADODB recordset Rs7. The boxes are named "Text1" followed by an index from 0 to
' 89. Each click handler stores the clicked box's index in T1. One KeyDown handler reads T1 to
' move focus by name on Enter, Down and Up, and calls CmbRcrdSave on PageDown, but only while Para
' is "CMB". CmbRcrdSave checks the first three boxes, prepares a record according to Para2, copies
' all 90 trimmed values into 30 PI/BTH/DPT field triplets and updates once.
Imports ADODB
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking a box records its position, so the next Enter or arrow key moves from there. The
    ''' index is the box name without the "Text1" prefix, so Text10 is 0 and Text189 is 89. In this
    ''' file only clicks set T1 to a box's position; focus reached another way leaves T1 as it was.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    ''' <summary>
    ''' Boxes come in threes: indices 3k, 3k+1 and 3k+2 feed PIn, BTHn and DPTn with n = k+1 in
    ''' CmbRcrdSave. Index 3 here therefore starts the second triplet, PI02.
    ''' </summary>
    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text15_Click(sender As Object, e As EventArgs) Handles Text15.Click
        T1 = 5
    End Sub
    Private Sub Text16_Click(sender As Object, e As EventArgs) Handles Text16.Click
        T1 = 6
    End Sub
    Private Sub Text17_Click(sender As Object, e As EventArgs) Handles Text17.Click
        T1 = 7
    End Sub
    Private Sub Text18_Click(sender As Object, e As EventArgs) Handles Text18.Click
        T1 = 8
    End Sub
    Private Sub Text19_Click(sender As Object, e As EventArgs) Handles Text19.Click
        T1 = 9
    End Sub
    ''' <summary>
    ''' The name is "Text1" joined to the decimal index, so the box after Text19 (index 9) is
    ''' Text110 (index 10), not Text20.
    ''' </summary>
    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click
        T1 = 10
    End Sub
    Private Sub Text111_Click(sender As Object, e As EventArgs) Handles Text111.Click
        T1 = 11
    End Sub
    Private Sub Text112_Click(sender As Object, e As EventArgs) Handles Text112.Click
        T1 = 12
    End Sub
    Private Sub Text113_Click(sender As Object, e As EventArgs) Handles Text113.Click
        T1 = 13
    End Sub
    Private Sub Text114_Click(sender As Object, e As EventArgs) Handles Text114.Click
        T1 = 14
    End Sub
    Private Sub Text115_Click(sender As Object, e As EventArgs) Handles Text115.Click
        T1 = 15
    End Sub
    Private Sub Text116_Click(sender As Object, e As EventArgs) Handles Text116.Click
        T1 = 16
    End Sub
    Private Sub Text117_Click(sender As Object, e As EventArgs) Handles Text117.Click
        T1 = 17
    End Sub
    Private Sub Text118_Click(sender As Object, e As EventArgs) Handles Text118.Click
        T1 = 18
    End Sub
    Private Sub Text119_Click(sender As Object, e As EventArgs) Handles Text119.Click
        T1 = 19
    End Sub
    Private Sub Text120_Click(sender As Object, e As EventArgs) Handles Text120.Click
        T1 = 20
    End Sub
    Private Sub Text121_Click(sender As Object, e As EventArgs) Handles Text121.Click
        T1 = 21
    End Sub
    Private Sub Text122_Click(sender As Object, e As EventArgs) Handles Text122.Click
        T1 = 22
    End Sub
    Private Sub Text123_Click(sender As Object, e As EventArgs) Handles Text123.Click
        T1 = 23
    End Sub
    Private Sub Text124_Click(sender As Object, e As EventArgs) Handles Text124.Click
        T1 = 24
    End Sub
    Private Sub Text125_Click(sender As Object, e As EventArgs) Handles Text125.Click
        T1 = 25
    End Sub
    Private Sub Text126_Click(sender As Object, e As EventArgs) Handles Text126.Click
        T1 = 26
    End Sub
    Private Sub Text127_Click(sender As Object, e As EventArgs) Handles Text127.Click
        T1 = 27
    End Sub
    Private Sub Text128_Click(sender As Object, e As EventArgs) Handles Text128.Click
        T1 = 28
    End Sub
    Private Sub Text129_Click(sender As Object, e As EventArgs) Handles Text129.Click
        T1 = 29
    End Sub
    Private Sub Text130_Click(sender As Object, e As EventArgs) Handles Text130.Click
        T1 = 30
    End Sub
    Private Sub Text131_Click(sender As Object, e As EventArgs) Handles Text131.Click
        T1 = 31
    End Sub
    Private Sub Text132_Click(sender As Object, e As EventArgs) Handles Text132.Click
        T1 = 32
    End Sub
    Private Sub Text133_Click(sender As Object, e As EventArgs) Handles Text133.Click
        T1 = 33
    End Sub
    Private Sub Text134_Click(sender As Object, e As EventArgs) Handles Text134.Click
        T1 = 34
    End Sub
    Private Sub Text135_Click(sender As Object, e As EventArgs) Handles Text135.Click
        T1 = 35
    End Sub
    Private Sub Text136_Click(sender As Object, e As EventArgs) Handles Text136.Click
        T1 = 36
    End Sub
    Private Sub Text137_Click(sender As Object, e As EventArgs) Handles Text137.Click
        T1 = 37
    End Sub
    Private Sub Text138_Click(sender As Object, e As EventArgs) Handles Text138.Click
        T1 = 38
    End Sub
    Private Sub Text139_Click(sender As Object, e As EventArgs) Handles Text139.Click
        T1 = 39
    End Sub
    Private Sub Text140_Click(sender As Object, e As EventArgs) Handles Text140.Click
        T1 = 40
    End Sub
    Private Sub Text141_Click(sender As Object, e As EventArgs) Handles Text141.Click
        T1 = 41
    End Sub
    Private Sub Text142_Click(sender As Object, e As EventArgs) Handles Text142.Click
        T1 = 42
    End Sub
    Private Sub Text143_Click(sender As Object, e As EventArgs) Handles Text143.Click
        T1 = 43
    End Sub
    Private Sub Text144_Click(sender As Object, e As EventArgs) Handles Text144.Click
        T1 = 44
    End Sub
    Private Sub Text145_Click(sender As Object, e As EventArgs) Handles Text145.Click
        T1 = 45
    End Sub
    Private Sub Text146_Click(sender As Object, e As EventArgs) Handles Text146.Click
        T1 = 46
    End Sub
    Private Sub Text147_Click(sender As Object, e As EventArgs) Handles Text147.Click
        T1 = 47
    End Sub
    Private Sub Text148_Click(sender As Object, e As EventArgs) Handles Text148.Click
        T1 = 48
    End Sub
    Private Sub Text149_Click(sender As Object, e As EventArgs) Handles Text149.Click
        T1 = 49
    End Sub
    ''' <summary>
    ''' Index 50 is 3×16 + 2, the third box of the seventeenth triplet, so Text150 feeds DPT17.
    ''' </summary>
    Private Sub Text150_Click(sender As Object, e As EventArgs) Handles Text150.Click
        T1 = 50
    End Sub
    Private Sub Text151_Click(sender As Object, e As EventArgs) Handles Text151.Click
        T1 = 51
    End Sub
    Private Sub Text152_Click(sender As Object, e As EventArgs) Handles Text152.Click
        T1 = 52
    End Sub
    Private Sub Text153_Click(sender As Object, e As EventArgs) Handles Text153.Click
        T1 = 53
    End Sub
    Private Sub Text154_Click(sender As Object, e As EventArgs) Handles Text154.Click
        T1 = 54
    End Sub
    Private Sub Text155_Click(sender As Object, e As EventArgs) Handles Text155.Click
        T1 = 55
    End Sub
    Private Sub Text156_Click(sender As Object, e As EventArgs) Handles Text156.Click
        T1 = 56
    End Sub
    Private Sub Text157_Click(sender As Object, e As EventArgs) Handles Text157.Click
        T1 = 57
    End Sub
    Private Sub Text158_Click(sender As Object, e As EventArgs) Handles Text158.Click
        T1 = 58
    End Sub
    Private Sub Text159_Click(sender As Object, e As EventArgs) Handles Text159.Click
        T1 = 59
    End Sub
    Private Sub Text160_Click(sender As Object, e As EventArgs) Handles Text160.Click
        T1 = 60
    End Sub
    Private Sub Text161_Click(sender As Object, e As EventArgs) Handles Text161.Click
        T1 = 61
    End Sub
    Private Sub Text162_Click(sender As Object, e As EventArgs) Handles Text162.Click
        T1 = 62
    End Sub
    Private Sub Text163_Click(sender As Object, e As EventArgs) Handles Text163.Click
        T1 = 63
    End Sub
    Private Sub Text164_Click(sender As Object, e As EventArgs) Handles Text164.Click
        T1 = 64
    End Sub
    Private Sub Text165_Click(sender As Object, e As EventArgs) Handles Text165.Click
        T1 = 65
    End Sub
    Private Sub Text166_Click(sender As Object, e As EventArgs) Handles Text166.Click
        T1 = 66
    End Sub
    Private Sub Text167_Click(sender As Object, e As EventArgs) Handles Text167.Click
        T1 = 67
    End Sub
    Private Sub Text168_Click(sender As Object, e As EventArgs) Handles Text168.Click
        T1 = 68
    End Sub
    Private Sub Text169_Click(sender As Object, e As EventArgs) Handles Text169.Click
        T1 = 69
    End Sub
    Private Sub Text170_Click(sender As Object, e As EventArgs) Handles Text170.Click
        T1 = 70
    End Sub
    Private Sub Text171_Click(sender As Object, e As EventArgs) Handles Text171.Click
        T1 = 71
    End Sub
    Private Sub Text172_Click(sender As Object, e As EventArgs) Handles Text172.Click
        T1 = 72
    End Sub
    Private Sub Text173_Click(sender As Object, e As EventArgs) Handles Text173.Click
        T1 = 73
    End Sub
    Private Sub Text174_Click(sender As Object, e As EventArgs) Handles Text174.Click
        T1 = 74
    End Sub
    Private Sub Text175_Click(sender As Object, e As EventArgs) Handles Text175.Click
        T1 = 75
    End Sub
    Private Sub Text176_Click(sender As Object, e As EventArgs) Handles Text176.Click
        T1 = 76
    End Sub
    Private Sub Text177_Click(sender As Object, e As EventArgs) Handles Text177.Click
        T1 = 77
    End Sub
    Private Sub Text178_Click(sender As Object, e As EventArgs) Handles Text178.Click
        T1 = 78
    End Sub
    Private Sub Text179_Click(sender As Object, e As EventArgs) Handles Text179.Click
        T1 = 79
    End Sub
    Private Sub Text180_Click(sender As Object, e As EventArgs) Handles Text180.Click
        T1 = 80
    End Sub
    Private Sub Text181_Click(sender As Object, e As EventArgs) Handles Text181.Click
        T1 = 81
    End Sub
    Private Sub Text182_Click(sender As Object, e As EventArgs) Handles Text182.Click
        T1 = 82
    End Sub
    Private Sub Text183_Click(sender As Object, e As EventArgs) Handles Text183.Click
        T1 = 83
    End Sub
    Private Sub Text184_Click(sender As Object, e As EventArgs) Handles Text184.Click
        T1 = 84
    End Sub
    Private Sub Text185_Click(sender As Object, e As EventArgs) Handles Text185.Click
        T1 = 85
    End Sub
    Private Sub Text186_Click(sender As Object, e As EventArgs) Handles Text186.Click
        T1 = 86
    End Sub
    Private Sub Text187_Click(sender As Object, e As EventArgs) Handles Text187.Click
        T1 = 87
    End Sub
    Private Sub Text188_Click(sender As Object, e As EventArgs) Handles Text188.Click
        T1 = 88
    End Sub
    ''' <summary>
    ''' Index 89 is the last box, and it is the bound the KeyDown handler tests before wrapping or
    ''' stopping.
    ''' </summary>
    Private Sub Text189_Click(sender As Object, e As EventArgs) Handles Text189.Click
        T1 = 89
    End Sub
    ''' <summary>
    ''' One handler is attached to every box from Text10 to Text199. It ignores sender and takes the
    ''' current position from T1, so each branch changes focus and T1 together to keep them
    ''' matching.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text199.KeyDown, Text198.KeyDown, Text197.KeyDown, Text196.KeyDown, Text195.KeyDown, Text194.KeyDown, Text193.KeyDown, Text192.KeyDown, Text191.KeyDown, Text190.KeyDown, Text189.KeyDown, Text188.KeyDown, Text187.KeyDown, Text186.KeyDown, Text185.KeyDown, Text184.KeyDown, Text183.KeyDown, Text182.KeyDown, Text181.KeyDown, Text180.KeyDown, Text179.KeyDown, Text178.KeyDown, Text177.KeyDown, Text176.KeyDown, Text175.KeyDown, Text174.KeyDown, Text173.KeyDown, Text172.KeyDown, Text171.KeyDown, Text170.KeyDown, Text169.KeyDown, Text168.KeyDown, Text167.KeyDown, Text166.KeyDown, Text165.KeyDown, Text164.KeyDown, Text163.KeyDown, Text162.KeyDown, Text161.KeyDown, Text160.KeyDown, Text149.KeyDown, Text148.KeyDown, Text147.KeyDown, Text146.KeyDown, Text145.KeyDown, Text144.KeyDown, Text143.KeyDown, Text142.KeyDown, Text141.KeyDown, Text140.KeyDown, Text139.KeyDown, Text138.KeyDown, Text137.KeyDown, Text136.KeyDown, Text135.KeyDown, Text134.KeyDown, Text133.KeyDown, Text132.KeyDown, Text131.KeyDown, Text130.KeyDown, Text129.KeyDown, Text128.KeyDown, Text127.KeyDown, Text126.KeyDown, Text125.KeyDown, Text124.KeyDown, Text123.KeyDown, Text122.KeyDown, Text121.KeyDown, Text120.KeyDown, Text119.KeyDown, Text118.KeyDown, Text117.KeyDown, Text116.KeyDown, Text115.KeyDown, Text114.KeyDown, Text113.KeyDown, Text112.KeyDown, Text111.KeyDown, Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text159.KeyDown, Text158.KeyDown, Text157.KeyDown, Text156.KeyDown, Text155.KeyDown, Text154.KeyDown, Text153.KeyDown, Text152.KeyDown, Text151.KeyDown, Text150.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown
        T1 = T1

        ' Keys are acted on only while Para is "CMB"; in any other mode this handler does nothing.
        If Para = "CMB" Then
            ' Enter moves forward and wraps: from index 89 focus goes back to Text10 and T1 to 0.
            If e.KeyCode = Keys.Enter Then
                If T1 < 89 Then
                    ' The target box is found by name before T1 is advanced, so the lookup uses
                    ' the old index plus one. For example, T1 = 9 builds "Text1" & 10 = "Text110".
                    Me.Controls.Item("Text1" & (T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 89 Then
                        ' The wrap names Text10 directly and resets T1 to 0 so the index again
                        ' matches the focused box.
                        Me.Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' Down moves forward like Enter but does not wrap: at 89 it refocuses Text189 and T1
            ' stays 89.
            If e.KeyCode = Keys.Down Then
                If T1 < 89 Then
                    Me.Controls.Item("Text1" & (T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 89 Then
                        Me.Text189.Focus()
                        T1 = 89
                    End If
                End If
            End If
            ' Up moves back one box and stops at the first. For example, T1 = 10 builds "Text19",
            ' and from 0 focus stays on Text10.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls.Item("Text1" & (T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    If T1 = 0 Then
                        Me.Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' PageDown saves the whole grid; focus and T1 are left where they are.
            If e.KeyCode = Keys.PageDown Then
                CmbRcrdSave()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the grid into the current Rs7 record. Para2 chooses how that record is reached.
    ''' "CMBRCAD" finds or creates it by the first invoice and batch. "CMBRCAM" works on whatever
    ''' record Rs7 is already on. Any other value writes over the current record with no
    ''' preparation. In every case all 90 boxes are then written and one final Update commits them.
    ''' </summary>
    Public Sub CmbRcrdSave()
        ' The first triplet, Text10 to Text12, must be non-blank after trimming. Text10 and Text11
        ' also form the lookup key used by the add path.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" And Trim(Text12.Text) <> "" Then
            ' The two modes are tested separately, so at most one preparation block runs; if Para2
            ' matches neither, none runs.
            If Para2 = "CMBRCAD" Then
                Rs7.Requery()
                Rs7.Index = "PINOBTH"
                ' The lookup key is the first row's trimmed invoice number and batch on the "PINOBTH"
                ' index. Index has to be set before Seek, and Requery runs first so rows saved by
                ' other users of the shared database are included. If a match is found it stays
                ' current, and the assignments below overwrite it, so the same first invoice and
                ' batch never produce a second record.
                Rs7.Seek(New Object() {Trim(Text10.Text), Trim(Text11.Text)}, SeekEnum.adSeekFirstEQ)
                ' EOF after the Seek means no row has this key, and only then is a new row added.
                If Rs7.EOF Then
                    Rs7.AddNew()
                    ' Every field of the new row gets a value before the first Update. Type 202 is
                    ' adVarWChar in ADODB's DataTypeEnum and gets an empty string; every other
                    ' type gets 0.
                    For I As Integer = 0 To Rs7.Fields.Count - 1
                        If Rs7.Fields(I).Type = 202 Then
                            Rs7.Fields(I).Value = ""
                        Else
                            Rs7.Fields(I).Value = 0
                        End If
                    Next
                    ' The default row is committed first, so RecordCount includes it. After an
                    ' Update ADO keeps the new row current, so the assignments below go into it
                    ' and the final Update stores them.
                    Rs7.Update()
                    ' ITMREC takes the row count after the insert; for example, with 5 rows
                    ' already stored the new row gets 6. It is set after this Update, so the final
                    ' Update stores it along with the box values.
                    Rs7.Fields("ITMREC").Value = Rs7.RecordCount
                End If
            End If
            ' The modify path does no Seek; it expects Rs7 to be positioned on the record being
            ' edited already.
            If Para2 = "CMBRCAM" Then
                For I As Integer = 0 To Rs7.Fields.Count - 1
                    ' Null fields get the same defaults as a new row, using the 202 test for
                    ' strings. Each replacement is committed at once by its own Update inside the
                    ' loop, so a record with no nulls gets no extra Update here.
                    If IsDBNull(Rs7.Fields(I).Value) Then
                        If Rs7.Fields(I).Type = 202 Then
                            Rs7.Fields(I).Value = ""
                        Else
                            Rs7.Fields(I).Value = 0
                        End If
                        Rs7.Update()
                    End If
                Next
            End If
            ' Both paths meet here. The 90 boxes are written in order, three per slot, into
            ' PI01/BTH01/DPT01 through PI30/BTH30/DPT30. Slot n reads indices 3(n-1) to 3(n-1)+2;
            ' for example, slot 4 reads Text19, Text110 and Text111. Every value is trimmed before
            ' it is stored.
            Rs7.Fields("PI01").Value = Trim(Text10.Text)
            Rs7.Fields("BTH01").Value = Trim(Text11.Text)
            Rs7.Fields("DPT01").Value = Trim(Text12.Text)
            Rs7.Fields("PI02").Value = Trim(Text13.Text)
            Rs7.Fields("BTH02").Value = Trim(Text14.Text)
            Rs7.Fields("DPT02").Value = Trim(Text15.Text)
            Rs7.Fields("PI03").Value = Trim(Text16.Text)
            Rs7.Fields("BTH03").Value = Trim(Text17.Text)
            Rs7.Fields("DPT03").Value = Trim(Text18.Text)
            Rs7.Fields("PI04").Value = Trim(Text19.Text)
            Rs7.Fields("BTH04").Value = Trim(Text110.Text)
            Rs7.Fields("DPT04").Value = Trim(Text111.Text)
            Rs7.Fields("PI05").Value = Trim(Text112.Text)
            Rs7.Fields("BTH05").Value = Trim(Text113.Text)
            Rs7.Fields("DPT05").Value = Trim(Text114.Text)
            Rs7.Fields("PI06").Value = Trim(Text115.Text)
            Rs7.Fields("BTH06").Value = Trim(Text116.Text)
            Rs7.Fields("DPT06").Value = Trim(Text117.Text)
            Rs7.Fields("PI07").Value = Trim(Text118.Text)
            Rs7.Fields("BTH07").Value = Trim(Text119.Text)
            Rs7.Fields("DPT07").Value = Trim(Text120.Text)
            Rs7.Fields("PI08").Value = Trim(Text121.Text)
            Rs7.Fields("BTH08").Value = Trim(Text122.Text)
            Rs7.Fields("DPT08").Value = Trim(Text123.Text)
            Rs7.Fields("PI09").Value = Trim(Text124.Text)
            Rs7.Fields("BTH09").Value = Trim(Text125.Text)
            Rs7.Fields("DPT09").Value = Trim(Text126.Text)
            Rs7.Fields("PI10").Value = Trim(Text127.Text)
            Rs7.Fields("BTH10").Value = Trim(Text128.Text)
            Rs7.Fields("DPT10").Value = Trim(Text129.Text)
            Rs7.Fields("PI11").Value = Trim(Text130.Text)
            Rs7.Fields("BTH11").Value = Trim(Text131.Text)
            Rs7.Fields("DPT11").Value = Trim(Text132.Text)
            Rs7.Fields("PI12").Value = Trim(Text133.Text)
            Rs7.Fields("BTH12").Value = Trim(Text134.Text)
            Rs7.Fields("DPT12").Value = Trim(Text135.Text)
            Rs7.Fields("PI13").Value = Trim(Text136.Text)
            Rs7.Fields("BTH13").Value = Trim(Text137.Text)
            Rs7.Fields("DPT13").Value = Trim(Text138.Text)
            Rs7.Fields("PI14").Value = Trim(Text139.Text)
            Rs7.Fields("BTH14").Value = Trim(Text140.Text)
            Rs7.Fields("DPT14").Value = Trim(Text141.Text)
            Rs7.Fields("PI15").Value = Trim(Text142.Text)
            Rs7.Fields("BTH15").Value = Trim(Text143.Text)
            Rs7.Fields("DPT15").Value = Trim(Text144.Text)
            Rs7.Fields("PI16").Value = Trim(Text145.Text)
            Rs7.Fields("BTH16").Value = Trim(Text146.Text)
            Rs7.Fields("DPT16").Value = Trim(Text147.Text)
            Rs7.Fields("PI17").Value = Trim(Text148.Text)
            Rs7.Fields("BTH17").Value = Trim(Text149.Text)
            Rs7.Fields("DPT17").Value = Trim(Text150.Text)
            Rs7.Fields("PI18").Value = Trim(Text151.Text)
            Rs7.Fields("BTH18").Value = Trim(Text152.Text)
            Rs7.Fields("DPT18").Value = Trim(Text153.Text)
            Rs7.Fields("PI19").Value = Trim(Text154.Text)
            Rs7.Fields("BTH19").Value = Trim(Text155.Text)
            Rs7.Fields("DPT19").Value = Trim(Text156.Text)
            Rs7.Fields("PI20").Value = Trim(Text157.Text)
            Rs7.Fields("BTH20").Value = Trim(Text158.Text)
            Rs7.Fields("DPT20").Value = Trim(Text159.Text)
            Rs7.Fields("PI21").Value = Trim(Text160.Text)
            Rs7.Fields("BTH21").Value = Trim(Text161.Text)
            Rs7.Fields("DPT21").Value = Trim(Text162.Text)
            Rs7.Fields("PI22").Value = Trim(Text163.Text)
            Rs7.Fields("BTH22").Value = Trim(Text164.Text)
            Rs7.Fields("DPT22").Value = Trim(Text165.Text)
            Rs7.Fields("PI23").Value = Trim(Text166.Text)
            Rs7.Fields("BTH23").Value = Trim(Text167.Text)
            Rs7.Fields("DPT23").Value = Trim(Text168.Text)
            Rs7.Fields("PI24").Value = Trim(Text169.Text)
            Rs7.Fields("BTH24").Value = Trim(Text170.Text)
            Rs7.Fields("DPT24").Value = Trim(Text171.Text)
            Rs7.Fields("PI25").Value = Trim(Text172.Text)
            Rs7.Fields("BTH25").Value = Trim(Text173.Text)
            Rs7.Fields("DPT25").Value = Trim(Text174.Text)
            Rs7.Fields("PI26").Value = Trim(Text175.Text)
            Rs7.Fields("BTH26").Value = Trim(Text176.Text)
            Rs7.Fields("DPT26").Value = Trim(Text177.Text)
            Rs7.Fields("PI27").Value = Trim(Text178.Text)
            Rs7.Fields("BTH27").Value = Trim(Text179.Text)
            Rs7.Fields("DPT27").Value = Trim(Text180.Text)
            Rs7.Fields("PI28").Value = Trim(Text181.Text)
            Rs7.Fields("BTH28").Value = Trim(Text182.Text)
            Rs7.Fields("DPT28").Value = Trim(Text183.Text)
            Rs7.Fields("PI29").Value = Trim(Text184.Text)
            Rs7.Fields("BTH29").Value = Trim(Text185.Text)
            Rs7.Fields("DPT29").Value = Trim(Text186.Text)
            Rs7.Fields("PI30").Value = Trim(Text187.Text)
            Rs7.Fields("BTH30").Value = Trim(Text188.Text)
            Rs7.Fields("DPT30").Value = Trim(Text189.Text)
            ' One Update commits all 90 values to the current row. Under CMBRCAD that row is
            ' either the match the Seek found or the default row just added.
            Rs7.Update()
            ' The confirmation is shown only after the Update returns.
            MsgBox("此筆資料的添加或修改已經存檔 !!")
        Else
            ' Nothing is written when a leading box is blank. The message says the first P/I
            ' number, batch and department must not be empty and the record was not saved.
            MsgBox("為首的 P/I 編號, 批次 及 部門 不得空白 !!  此筆沒存檔 !!")
            ' BeginShow is set to "Y" before CmbRcdShow runs, so that routine sees the flag on
            ' this call.
            BeginShow = "Y"
            CmbRcdShow()
        End If
    End Sub

End Class
