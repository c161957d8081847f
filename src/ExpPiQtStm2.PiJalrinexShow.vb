' Builds and fills the item-description edit page of the ExpPiQtStm2 form. PiJalrinexShow calls
' ControlHide, captions and sizes forty label/text-box pairs (Label20–Label239, Text20–Text239) in
' two columns, then fills the boxes. In OperMode AD or IN the values come from other controls on
' the form and from ExpTableStru; in any other mode they come from the current row of Rs1.
' CaseType (ST, RT or anything else) changes the captions, the input limit and the data source for
' Text225. The hint boxes and return button are placed last because they read positions the layout
' loop set, and the click handlers record in T1 which description box was clicked.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpPiQtStm2
	Inherits System.Windows.Forms.Form
    Public Sub PiJalrinexShow()
        PiPict2 = "Y"

        ControlHide()

        ' The caption for the customs rows is split into eight-character pieces read down
        ' Label20–Label23: customs item name, 10 lines, 300 characters. This matches ten boxes
        ' Text20–Text29 at MaxLength 30 each (10 × 30 = 300).
        Label20.Text = "報關用品"
        Label21.Text = "名: 共10"
        Label22.Text = "行 300個"
        Label23.Text = "個位元. "
        Label24.Text = "        "
        Label25.Text = "        "
        Label26.Text = "        "
        Label27.Text = "        "
        Label28.Text = "        "
        Label29.Text = "        "

        ' Same caption layout for the ten bill-negotiation description rows beside
        ' Text210–Text219.
        Label210.Text = "押匯用品"
        Label211.Text = "名: 共10"
        Label212.Text = "行 300個"
        Label213.Text = "位元.   "
        Label214.Text = "        "
        Label215.Text = "        "
        Label216.Text = "        "
        Label217.Text = "        "
        Label218.Text = "        "
        Label219.Text = "        "

        ' Right-column captions for rows 20–24: customs number, negotiation number, customs unit
        ' price, negotiation unit price and the UNDER price.
        Label220.Text = "報關編號"
        Label221.Text = "押匯編號"
        Label222.Text = "報關單價"
        Label223.Text = "押匯單價"
        Label224.Text = "UNDER 價"
        ' CaseType sets the meaning of rows 25–31. ST shows category index and category details
        ' over 6 lines, RT shows an NCM number, and any other value marks every row as a reserved
        ' field.
        If CaseType = "ST" Then
            Label225.Text = "分類索引"
            Label226.Text = "分類明細"
            Label227.Text = "共 6  行"
            Label228.Text = ""
            Label229.Text = ""
            Label230.Text = ""
            Label231.Text = ""
        ElseIf CaseType = "RT" Then
            Label225.Text = "NCM 編號"
            Label226.Text = "保留欄位"
            Label227.Text = "保留欄位"
            Label228.Text = ""
            Label229.Text = ""
            Label230.Text = ""
            Label231.Text = ""
        Else
            Label225.Text = "保留欄位"
            Label226.Text = "保留欄位"
            Label227.Text = "保留欄位"
            Label228.Text = "保留欄位"
            Label229.Text = "保留欄位"
            Label230.Text = "保留欄位"
            Label231.Text = "保留欄位"
        End If

        Label232.Text = "保留欄位"
        Label233.Text = "保留欄位"
        Label234.Text = "保留欄位"
        Label235.Text = "保留欄位"
        Label236.Text = "保留欄位"
        Label237.Text = "保留欄位"
        Label238.Text = "保留欄位"
        Label239.Text = "保留欄位"

        Text20.MaxLength = 30
        Text21.MaxLength = 30
        Text22.MaxLength = 30
        Text23.MaxLength = 30
        Text24.MaxLength = 30
        Text25.MaxLength = 30
        Text26.MaxLength = 30
        Text27.MaxLength = 30
        Text28.MaxLength = 30
        Text29.MaxLength = 30
        Text210.MaxLength = 30
        Text211.MaxLength = 30
        Text212.MaxLength = 30
        Text213.MaxLength = 30
        Text214.MaxLength = 30
        Text215.MaxLength = 30
        Text216.MaxLength = 30
        Text217.MaxLength = 30
        Text218.MaxLength = 30
        Text219.MaxLength = 30

        ' Both number boxes take 22 characters and each price box takes 10.
        Text220.MaxLength = 22
        Text221.MaxLength = 22
        Text222.MaxLength = 10
        Text223.MaxLength = 10
        Text224.MaxLength = 10
        ' Text225's limit follows its caption: 5 for the ST category index, 22 for the RT NCM
        ' number and 30 otherwise. The loop below repeats this choice to size the box.
        If CaseType = "ST" Then
            Text225.MaxLength = 5
        ElseIf CaseType = "RT" Then
            Text225.MaxLength = 22
        Else
            Text225.MaxLength = 30
        End If
        Text226.MaxLength = 30
        Text227.MaxLength = 30
        Text228.MaxLength = 30
        Text229.MaxLength = 30
        Text230.MaxLength = 30
        Text231.MaxLength = 30

        Text232.MaxLength = 30
        Text233.MaxLength = 30
        Text234.MaxLength = 30
        Text235.MaxLength = 30
        Text236.MaxLength = 30
        Text237.MaxLength = 30
        Text238.MaxLength = 30
        Text239.MaxLength = 30

        Dim I As Double
        For I = 0 To 39
            ' MaxLen here sets on-screen width only, not the input limit. Every index except 25
            ' gets 30, so boxes 20–24 are drawn 30 characters wide although their MaxLength is 22
            ' or 10. MaxLen is shared form state and holds 30 after the loop.
            If I <= 24 Then
                MaxLen = 30
            End If
            If I > 25 Then
                MaxLen = 30
            End If
            If I = 25 Then
                If CaseType = "ST" Then
                    MaxLen = 5
                ElseIf CaseType = "RT" Then
                    MaxLen = 22
                Else
                    MaxLen = 30
                End If
            End If

            ' Rows 0–19 go in the left column (labels at x 50, boxes at 910) and rows 20–39 in the
            ' right column (4850 / 5710), shifted up 20 rows. With ScrRate 1, I = 5 gives top 100
            ' + 1450 = 1550, and I = 25 gives 100 + 7250 − 5800 = 1550, the same line.
            If I < 20 Then
                Me.Controls("Label2" & I).Visible = True
                Me.Controls("Label2" & I).Height = ScrRate * 290
                Me.Controls("Label2" & I).Left = ScrRate2 * 50
                Me.Controls("Label2" & I).Top = ScrRate * 100 + ScrRate * I * 290
                Me.Controls("Label2" & I).Width = ScrRate2 * 850

                Me.Controls("Text2" & I).Visible = True
                Me.Controls("Text2" & I).Height = ScrRate * 290
                Me.Controls("Text2" & I).Left = ScrRate2 * 910
                Me.Controls("Text2" & I).Top = ScrRate * 100 + ScrRate * I * 290
                ' Width is 120 units per character plus padding, scaled by ScrRate while Left uses
                ' ScrRate2. With ScrRate 1 and MaxLen 30 the width is 3600 + 30 = 3630.
                Me.Controls("Text2" & I).Width = MaxLen * 120 * ScrRate + ScrRate * 30
                Me.Controls("Text2" & I).Text = ""
            Else
                Me.Controls("Label2" & I).Visible = True
                Me.Controls("Label2" & I).Height = ScrRate * 290
                Me.Controls("Label2" & I).Left = ScrRate2 * 4850
                Me.Controls("Label2" & I).Top = ScrRate * 100 + ScrRate * I * 290 - 20 * ScrRate * 290
                Me.Controls("Label2" & I).Width = ScrRate2 * 850

                Me.Controls("Text2" & I).Visible = True
                Me.Controls("Text2" & I).Height = ScrRate * 290
                Me.Controls("Text2" & I).Left = ScrRate2 * 5710
                Me.Controls("Text2" & I).Top = ScrRate * 100 + ScrRate * I * 290 - 20 * ScrRate * 290
                ' Right-column boxes add 130 instead of 30. Under ST, box 25 with MaxLen 5 gets
                ' 600 + 130 = 730.
                Me.Controls("Text2" & I).Width = MaxLen * 120 * ScrRate + ScrRate * 130

                ' Only boxes 32–39 are set enabled here; every other box keeps whatever Enabled
                ' state it already had.
                If I > 31 Then
                    Me.Controls("Text2" & I).Enabled = True
                End If
                Me.Controls("Text2" & I).Text = ""
            End If
        Next I

        ' The two number boxes are stretched to the right edge at 9600 × ScrRate2. This must
        ' follow the loop, which sets their Left and overwrites Width.
        Text220.Width = ScrRate2 * 9600 - Text220.Left
        Text221.Width = ScrRate2 * 9600 - Text221.Left

        ' In AD or IN mode, the descriptions come from Text120–Text129 and ExpTableStru, and the
        ' two numbers from Text10 and Text12.
        If OperMode = "AD" Or OperMode = "IN" Then
            Text20.Text = Text120.Text
            Text21.Text = Text121.Text
            Text22.Text = Text122.Text
            Text23.Text = Text123.Text
            Text24.Text = Text124.Text
            Text25.Text = Text125.Text
            Text26.Text = Text126.Text
            Text27.Text = Text127.Text
            Text28.Text = Text128.Text
            Text29.Text = Text129.Text

            Text210.Text = ExpTableStru.MDE1
            Text211.Text = ExpTableStru.MDE2
            Text212.Text = ExpTableStru.MDE3
            Text213.Text = ExpTableStru.MDE4
            Text214.Text = ExpTableStru.MDE5
            Text215.Text = ExpTableStru.MDE6
            Text216.Text = ExpTableStru.MDE7
            Text217.Text = ExpTableStru.MDE8
            Text218.Text = ExpTableStru.MDE9
            Text219.Text = ExpTableStru.MDE10

            Text220.Text = Text10.Text
            Text221.Text = Text12.Text
            ' Both unit-price boxes are seeded from the same Text111 value. A non-numeric value,
            ' empty included, becomes 0; "12.5" gives 12.5 in both.
            If IsNumeric(Text111.Text) Then
                Text222.Text = CDbl(Text111.Text)
            Else
                Text222.Text = 0
            End If
            If IsNumeric(Text111.Text) Then
                Text223.Text = CDbl(Text111.Text)
            Else
                Text223.Text = 0
            End If
            Text2(24).Text = ""
        Else
            ' Otherwise every box is read from the current Rs1 row, so Rs1 must be open and
            ' positioned on a record. Text fields are trimmed, and a null field becomes an empty
            ' box.
            If Not IsDBNull(Rs1.Fields("DESC1").Value) Then
                Text20.Text = Trim(Rs1.Fields("DESC1").Value)
            Else
                Text20.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC2").Value) Then
                Text21.Text = Trim(Rs1.Fields("DESC2").Value)
            Else
                Text21.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC3").Value) Then
                Text22.Text = Trim(Rs1.Fields("DESC3").Value)
            Else
                Text22.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC4").Value) Then
                Text23.Text = Trim(Rs1.Fields("DESC4").Value)
            Else
                Text23.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC5").Value) Then
                Text24.Text = Trim(Rs1.Fields("DESC5").Value)
            Else
                Text24.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC6").Value) Then
                Text25.Text = Trim(Rs1.Fields("DESC6").Value)
            Else
                Text25.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC7").Value) Then
                Text26.Text = Trim(Rs1.Fields("DESC7").Value)
            Else
                Text26.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC8").Value) Then
                Text27.Text = Trim(Rs1.Fields("DESC8").Value)
            Else
                Text27.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC9").Value) Then
                Text28.Text = Trim(Rs1.Fields("DESC9").Value)
            Else
                Text28.Text = ""
            End If
            If Not IsDBNull(Rs1.Fields("DESC10").Value) Then
                Text29.Text = Trim(Rs1.Fields("DESC10").Value)
            Else
                Text29.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE1").Value) Then
                Text210.Text = Trim(Rs1.Fields("DESE1").Value)
            Else
                Text210.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE2").Value) Then
                Text211.Text = Trim(Rs1.Fields("DESE2").Value)
            Else
                Text211.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE3").Value) Then
                Text212.Text = Trim(Rs1.Fields("DESE3").Value)
            Else
                Text212.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE4").Value) Then
                Text213.Text = Trim(Rs1.Fields("DESE4").Value)
            Else
                Text213.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE5").Value) Then
                Text214.Text = Trim(Rs1.Fields("DESE5").Value)
            Else
                Text214.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE6").Value) Then
                Text215.Text = Trim(Rs1.Fields("DESE6").Value)
            Else
                Text215.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE7").Value) Then
                Text216.Text = Trim(Rs1.Fields("DESE7").Value)
            Else
                Text216.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE8").Value) Then
                Text217.Text = Trim(Rs1.Fields("DESE8").Value)
            Else
                Text217.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE9").Value) Then
                Text218.Text = Trim(Rs1.Fields("DESE9").Value)
            Else
                Text218.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("DESE10").Value) Then
                Text219.Text = Trim(Rs1.Fields("DESE10").Value)
            Else
                Text219.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("CBCNBR").Value) Then
                Text220.Text = Trim(Rs1.Fields("CBCNBR").Value)
            Else
                Text220.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("CODENBR").Value) Then
                Text221.Text = Trim(Rs1.Fields("CODENBR").Value)
            Else
                Text221.Text = ""
            End If

            ' A zero price is shown as an empty box rather than "0". Of the three price fields,
            ' only UPUDR is also checked for null.
            If Rs1.Fields("UPCBC").Value <> 0 Then
                Text222.Text = Rs1.Fields("UPCBC").Value
            Else
                Text222.Text = ""
            End If

            If Rs1.Fields("UPINV").Value <> 0 Then
                Text223.Text = Rs1.Fields("UPINV").Value
            Else
                Text223.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("UPUDR").Value) AndAlso Rs1.Fields("UPUDR").Value <> 0 Then
                Text224.Text = Rs1.Fields("UPUDR").Value
            Else
                Text224.Text = ""
            End If
            ' Under RT, Text225 shows NCMNBR as stored. For any other CaseType it shows BRCN, with
            ' a zero or null value left blank.
            If CaseType = "RT" Then
                If Not IsDBNull(Rs1.Fields("NCMNBR").Value) Then
                    Text225.Text = Rs1.Fields("NCMNBR").Value
                Else
                    Text225.Text = ""
                End If
            Else
                If Not IsDBNull(Rs1.Fields("BRCN").Value) AndAlso Rs1.Fields("BRCN").Value <> 0 Then
                    Text225.Text = Rs1.Fields("BRCN").Value
                Else
                    Text225.Text = ""
                End If
            End If

            ' BTL1 is split into three 30-character slices starting at positions 1, 31 and 61. Mid
            ' returns "" when the start lies past the end, so a 45-character value fills Text226
            ' with 30 characters, Text227 with 15 and leaves Text228 empty.
            If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                Text226.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 1, 30))
            Else
                Text226.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                Text227.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 31, 30))
            Else
                Text227.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
                Text228.Text = Trim(Mid(Rs1.Fields("BTL1").Value, 61, 30))
            Else
                Text228.Text = ""
            End If

            ' BTL2 is split the same way into Text229–Text231.
            If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                Text229.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 1, 30))
            Else
                Text229.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                Text230.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 31, 30))
            Else
                Text230.Text = ""
            End If

            If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
                Text231.Text = Trim(Mid(Rs1.Fields("BTL2").Value, 61, 30))
            Else
                Text231.Text = ""
            End If
        End If

        ' Each hint box sits right after its price box on the same row and reads the Left and
        ' Width the loop set, so it must come after the loop. Its text asks the user to enter a
        ' number in that field.
        Text240.Visible = True
        Text240.Top = Text222.Top
        Text240.Left = Text222.Left + Text222.Width
        Text240.Height = Text222.Height
        Text240.Width = ScrRate2 * 9600 - Text222.Left
        Text240.Text = "此欄位請輸數字"

        Text241.Visible = True
        Text241.Top = Text223.Top
        Text241.Left = Text223.Left + Text223.Width
        Text241.Height = Text223.Height
        Text241.Width = ScrRate2 * 9600 - Text223.Left
        Text241.Text = "此欄位請輸數字"

        Text242.Visible = True
        Text242.Top = Text224.Top
        Text242.Left = Text224.Left + Text224.Width
        Text242.Height = Text224.Height
        Text242.Width = ScrRate2 * 9600 - Text224.Left
        Text242.Text = "此欄位請輸數字"

        ' The button is placed one row below Text219, the last left-column row, and spans from x 0
        ' to the right edge. Its caption tells the user to click it after editing to return to the
        ' previous screen and not to press PageDown.
        CmdPiOdr.Visible = True
        CmdPiOdr.Height = ScrRate * 360
        CmdPiOdr.Top = Text219.Top + ScrRate * 290
        CmdPiOdr.Left = 0
        CmdPiOdr.Width = ScrRate2 * 9600 - CmdPiOdr.Left
        CmdPiOdr.Text = "修改好後請點此處回前一畫面 ! 不要按 PAGEDOWN 鍵 !  "

        Text20.Focus()
    End Sub
    
    ''' <summary>
    ''' Each click handler stores in T1 the loop index of its box (Text20 → 0 … Text217 → 17).
    ''' Handlers here cover only Text20 through Text217.
    ''' </summary>
    Private Sub Text20_Click(sender As Object, e As EventArgs) Handles Text20.Click
        T1 = 0
    End Sub
    
    Private Sub Text21_Click(sender As Object, e As EventArgs) Handles Text21.Click
        T1 = 1
    End Sub
    
    Private Sub Text22_Click(sender As Object, e As EventArgs) Handles Text22.Click
        T1 = 2
    End Sub
    
    Private Sub Text23_Click(sender As Object, e As EventArgs) Handles Text23.Click
        T1 = 3
    End Sub
    
    Private Sub Text24_Click(sender As Object, e As EventArgs) Handles Text24.Click
        T1 = 4
    End Sub
    
    Private Sub Text25_Click(sender As Object, e As EventArgs) Handles Text25.Click
        T1 = 5
    End Sub
    
    Private Sub Text26_Click(sender As Object, e As EventArgs) Handles Text26.Click
        T1 = 6
    End Sub
    
    Private Sub Text27_Click(sender As Object, e As EventArgs) Handles Text27.Click
        T1 = 7
    End Sub
    
    Private Sub Text28_Click(sender As Object, e As EventArgs) Handles Text28.Click
        T1 = 8
    End Sub
    
    Private Sub Text29_Click(sender As Object, e As EventArgs) Handles Text29.Click
        T1 = 9
    End Sub
    
    Private Sub Text210_Click(sender As Object, e As EventArgs) Handles Text210.Click
        T1 = 10
    End Sub
    
    Private Sub Text211_Click(sender As Object, e As EventArgs) Handles Text211.Click
        T1 = 11
    End Sub
    
    Private Sub Text212_Click(sender As Object, e As EventArgs) Handles Text212.Click
        T1 = 12
    End Sub
    
    Private Sub Text213_Click(sender As Object, e As EventArgs) Handles Text213.Click
        T1 = 13
    End Sub
    
    Private Sub Text214_Click(sender As Object, e As EventArgs) Handles Text214.Click
        T1 = 14
    End Sub
    
    Private Sub Text215_Click(sender As Object, e As EventArgs) Handles Text215.Click
        T1 = 15
    End Sub
    
    Private Sub Text216_Click(sender As Object, e As EventArgs) Handles Text216.Click
        T1 = 16
    End Sub
    
    Private Sub Text217_Click(sender As Object, e As EventArgs) Handles Text217.Click
        T1 = 17
    End Sub
End Class
