' Handles one button that switches the form to a two-column entry layout, plus the clicks of a
' long run of numbered text boxes. Cmd20_Click hides CmdAray2, shows two caption labels and
' positions twenty boxes named Text80 to Text819, ten per column. Every top and height is scaled
' by ScrRate and every left and width by ScrRate2, so the layout follows those factors from the
' rest of the class. The click handlers keep no state of their own: each writes its box's index
' into the shared field T1, leaving there the index of the most recently clicked box. The index is
' the part of the control name after "Text1", so Text10 gives 0 and Text188 gives 88.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level loop counter for Cmd20_Click; because it is a field and not a local, it still
    ''' holds 20 after the loop ends, and any other method using it shares the same storage.
    ''' </summary>
    Dim Lti As Integer
    ''' <summary>
    ''' Controls are found by name through the form's Controls collection, so Text80 through Text819
    ''' must sit directly on the form. A box nested in a panel or renamed would not be found, and
    ''' the lookup would return Nothing.
    ''' </summary>
    Private Sub Cmd20_Click(sender As Object, e As EventArgs) Handles Cmd20.Click
        CmdAray2.Visible = False
        Label10.Visible = True
        ' Both labels share one top of 50 and one row height of 280 before scaling, so they sit
        ' level with each other near the first row of boxes, whose top is 10.
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 280
        ' Label10 spans 50 to 1050 horizontally before scaling, ending exactly where the left
        ' column of boxes starts, so the caption sits immediately to the left of its column.
        Label10.Width = ScrRate2 * 1000
        ' The caption states ten lines, matching the ten boxes Text80 to Text89 placed in the left
        ' column below.
        Label10.Text = "正嘜共10行"
        Label11.Visible = True
        Label11.Top = ScrRate * 50
        ' Label11 runs from 4850 to 5850, again ending at the left edge of its column. The left
        ' column ends at 1050 + 2700 = 3750, so 1100 units separate the first column of boxes from
        ' this caption.
        Label11.Left = ScrRate2 * 4850
        Label11.Height = ScrRate * 280
        Label11.Width = ScrRate2 * 1000
        Label11.Text = "側嘜共10行"
        ' Names are built by string concatenation, so Lti 0 to 9 give Text80 to Text89 and Lti 10
        ' to 19 give Text810 to Text819. The names for 10 and up are one digit longer.
        For Lti = 0 To 19
            Controls("Text8" & Lti).Visible = True
            Controls("Text8" & Lti).Height = ScrRate * 280
            Controls("Text8" & Lti).Width = ScrRate2 * 2700
            ' Indices 0 to 9 form the left column and 10 to 19 the right one. Subtracting 10 in
            ' the Else branch restarts the row count, so both columns start at the same height.
            If Lti < 10 Then
                ' Rows step by 280 units, the same as each box's height, so boxes stack with no
                ' gap below a 10-unit margin. For Lti = 3, Top = ScrRate * 3 * 280 + ScrRate * 10
                ' = ScrRate * 850.
                Controls("Text8" & Lti).Top = ScrRate * Lti * 280 + ScrRate * 10
                Controls("Text8" & Lti).Left = ScrRate2 * 1050
            Else
                ' For Lti = 13, (13 - 10) * 280 + 10 = 850 before scaling, so Text813 lines up
                ' with Text83 but sits at Left 5850 instead of 1050.
                Controls("Text8" & Lti).Top = ScrRate * (Lti - 10) * 280 + ScrRate * 10
                Controls("Text8" & Lti).Left = ScrRate2 * 5850
            End If
        Next
    End Sub

    ''' <summary>
    ''' T1 is overwritten by every click, so only the latest box is remembered; clicking Text10
    ''' records index 0.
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
    ''' From here three digits follow "Text". Text110 is box 10, a different control from Text11, so
    ''' a new handler must match the full name.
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

    ''' <summary>
    ''' The same rule holds throughout the run: drop the leading "Text1" from the control name and
    ''' the remaining number, here 40, is the value stored.
    ''' </summary>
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

    ''' <summary>
    ''' Text188 writes 88, the highest index set in this file; a larger T1 value cannot come from
    ''' these handlers.
    ''' </summary>
    Private Sub Text188_Click(sender As Object, e As EventArgs) Handles Text188.Click
        T1 = 88
    End Sub
End Class
