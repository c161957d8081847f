' Lays out and edits a column of Y/N option flags stored in the current record of Rs1.
' Cmd112_Click sets T2 to 12. When Para2 is "SET", it also positions fifteen label/textbox pairs
' beside Cmd10, captions the first five and fills the boxes from fields R120 to R1214. Each Text8x
' click handler builds a field name from T2 and its row index, flips its box between Y and N, and
' saves that value to Rs1 at once. The handlers share T2, VarA, VarB and Rs1, so the field names
' they write match the loaded ones only after Cmd112_Click has set T2 to 12.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels are reached both by field name and by the string "Label1" &amp; I, so their
    ''' control names must keep that pattern.
    ''' </summary>
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label

    Private Sub Cmd112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd112.Click
        Dim I As Integer
        ' The value 12 becomes the two-digit prefix that the Text8x handlers put into field names.
        ' A box clicked before this runs uses whatever T2 held then.
        T2 = 12

        '--------------設定選項
        If Para2 = "SET" Then
            '呼叫狀態選項功能表
            For I = 0 To 14
                ' Controls are looked up by name string, so I = 10 gives "Label110" with no
                ' separator between the prefix and the index. If no control has that name, the
                ' lookup returns Nothing and the property access fails.
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).AutoSize = False
                ' Each row is ScrRate*300 high and starts ScrRate*I*300 below Cmd10's top, so the
                ' rows touch with no gap. For example, row 3 starts ScrRate*900 down.
                Me.Controls("Label1" & I).Top = Cmd10.Top + ScrRate * I * 300
                Me.Controls("Label1" & I).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & I).Height = ScrRate * 300
                Me.Controls("Label1" & I).Width = ScrRate2 * 2000

                Me.Controls("Text8" & I).Visible = True
                Me.Controls("Text8" & I).Top = Me.Controls("Label1" & I).Top
                ' The box sits directly to the right of its label and copies the label's top, so
                ' each pair lines up.
                Me.Controls("Text8" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text8" & I).Height = ScrRate * 300
                Me.Controls("Text8" & I).Width = ScrRate2 * 200
            Next
            ' Only rows 0 to 4 get captions. Rows 5 to 14 are still shown but left blank.
            Label10.Text = "*設定使用者" '00
            Label11.Text = "*更新版本" '01
            Label12.Text = "*檔案維修,系統備份" '02
            Label13.Text = "*設定單位" '03
            Label14.Text = "*區域網路版路徑設定" '04
            Label15.Text = "" '05
            Label16.Text = "" '06
            Label17.Text = "" '07
            Label18.Text = "" '08
            Label19.Text = "" '09
            Label110.Text = "" '010
            Label111.Text = "" '011
            Label112.Text = "" '012
            Label113.Text = "" '013
            Label114.Text = "" '014

            ' These field names are "R12" plus the row index, the same names the click handlers
            ' build when T2 is 12. Each box therefore shows the flag that a click on it will
            ' change.
            Text80.Text = Rs1.Fields("R120").Value
            Text81.Text = Rs1.Fields("R121").Value
            Text82.Text = Rs1.Fields("R122").Value
            Text83.Text = Rs1.Fields("R123").Value
            Text84.Text = Rs1.Fields("R124").Value
            Text85.Text = Rs1.Fields("R125").Value
            Text86.Text = Rs1.Fields("R126").Value
            Text87.Text = Rs1.Fields("R127").Value
            Text88.Text = Rs1.Fields("R128").Value
            Text89.Text = Rs1.Fields("R129").Value
            Text810.Text = Rs1.Fields("R1210").Value
            Text811.Text = Rs1.Fields("R1211").Value
            Text812.Text = Rs1.Fields("R1212").Value
            Text813.Text = Rs1.Fields("R1213").Value
            Text814.Text = Rs1.Fields("R1214").Value
        End If
    End Sub

    ''' <summary>
    ''' Toggles row 0's flag. VarA selects the box and VarB names the record field.
    ''' </summary>
    Private Sub Text80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text80.Click
        VarA = 0
        ' Format pads T2 to two digits, so 12 gives "R120" and a T2 of 5 would give "R050".
        VarB = "R" & Format(T2, "00") & "0"
        ' Only trimmed text exactly equal to "Y" flips to "N". Any other text, blank included,
        ' becomes "Y".
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            ' Update runs right after each change, so every click is written to the record at once
            ' rather than batched.
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as Text80_Click, for row 1 and the field ending in "1".
    ''' </summary>
    Private Sub Text81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text81.Click
        VarA = 1
        VarB = "R" & Format(T2, "00") & "1"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 2 and the field ending in "2".
    ''' </summary>
    Private Sub Text82_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text82.Click
        VarA = 2
        VarB = "R" & Format(T2, "00") & "2"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 3 and the field ending in "3".
    ''' </summary>
    Private Sub Text83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text83.Click
        VarA = 3
        VarB = "R" & Format(T2, "00") & "3"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 4 and the field ending in "4".
    ''' </summary>
    Private Sub Text84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text84.Click
        VarA = 4
        VarB = "R" & Format(T2, "00") & "4"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 5 and the field ending in "5".
    ''' </summary>
    Private Sub Text85_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text85.Click
        VarA = 5
        VarB = "R" & Format(T2, "00") & "5"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 6 and the field ending in "6".
    ''' </summary>
    Private Sub Text86_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text86.Click
        VarA = 6
        VarB = "R" & Format(T2, "00") & "6"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for row 7 and the field ending in "7".
    ''' </summary>
    Private Sub Text87_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text87.Click
        VarA = 7
        VarB = "R" & Format(T2, "00") & "7"
        If Trim(Me.Controls("Text8" & VarA).Text) = "Y" Then
            Me.Controls("Text8" & VarA).text = "N"
            Rs1.Fields(VarB).Value = "N"
            Rs1.Update()
        Else
            Me.Controls("Text8" & VarA).text = "Y"
            Rs1.Fields(VarB).Value = "Y"
            Rs1.Update()
        End If
    End Sub

End Class
