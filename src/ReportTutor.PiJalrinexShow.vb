' Lays out and fills a 40-field edit screen on the ReportTutor form for the current row of the
' recordset Rs1. PiJalrinexShow sets captions on Label20 to Label239 and input limits on Text20 to
' Text239. It then places each label and box pair in a two-column grid of 20 rows, scaled by
' ScrRate and ScrRate2, and copies the row's fields into the boxes. CaseType changes the captions,
' the length limit and the source field of box 25. The Click handlers of Text20 to Text239 each
' store the clicked box's index, 0 to 39, in T1.
Imports ADODB
Imports ADOX
Imports System.DateTime
Imports System.Math
Imports System.runtime.InteropServices

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1 must already be positioned on a row before this runs, because every field below is read
    ''' directly with no end-of-file test. Captions and limits are set first, then positions, then
    ''' the data, so the width loop and the later hint boxes see the final sizes.
    ''' </summary>
    Public Sub PiJalrinexShow()

        ' PiPict2 is set to "Y" before the layout work; it is read elsewhere, not in this method.
        PiPict2 = "Y"
        ' Runs before any control here is made visible, so the layout loop below sets Visible
        ' itself on each label and box it uses.
        ControlHide() 'Don't note it ! 080405

        ' Each caption is an eight-character cell. The description caption is spread over Label20
        ' to Label23, and Label24 to Label29 are padded with spaces so the first column keeps its
        ' look.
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

        ' Labels 20 to 24 caption the two code boxes and the three price boxes; these match the
        ' CBCNBR, CODENBR, UPCBC, UPINV and UPUDR fields filled below.
        Label220.Text = "報關編號"
        Label221.Text = "押匯編號"
        Label222.Text = "報關單價"
        Label223.Text = "押匯單價"
        Label224.Text = "UNDER 價"

        ' Only rows 25 to 31 depend on CaseType. "ST" and "RT" each give three captions and blank
        ' the rest, while any other value captions all seven alike.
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

        ' Labels 32 to 39 get the same caption in every case; their boxes are only cleared by the
        ' loop and never filled from Rs1 here.
        Label232.Text = "保留欄位"
        Label233.Text = "保留欄位"
        Label234.Text = "保留欄位"
        Label235.Text = "保留欄位"
        Label236.Text = "保留欄位"
        Label237.Text = "保留欄位"
        Label238.Text = "保留欄位"
        Label239.Text = "保留欄位"

        ' The first 20 boxes take up to 30 characters each. The loop below assumes the same 30
        ' when it sizes their width, so a change here needs the matching MaxLen change there.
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

        ' The limits for boxes 20 to 24 (22, 22, 10, 10, 10) are not mirrored in the loop, which
        ' sizes those boxes with MaxLen 30. Boxes 20 and 21 are then re-widened after the loop.
        Text220.MaxLength = 22
        Text221.MaxLength = 22
        Text222.MaxLength = 10
        Text223.MaxLength = 10
        Text224.MaxLength = 10
        ' Must stay in step with the I = 25 branch of the loop, which repeats this 5 / 22 / 30
        ' choice to size Text225's width.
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
            ' The three tests together cover every I. Only I = 25 can differ from 30, and then
            ' only when CaseType is "ST" or "RT".
            If I <= 24 Then MaxLen = 30
            If I > 25 Then MaxLen = 30
            If I = 25 Then
                If CaseType = "ST" Then
                    MaxLen = 5
                ElseIf CaseType = "RT" Then
                    MaxLen = 22
                Else
                    MaxLen = 30
                End If
            End If
            ' Indexes 0 to 19 fill the left column and 20 to 39 the right column, each with rows
            ' 290 units apart after scaling.
            If I < 20 Then
                Controls("Label2" & I).Visible = True '0810031077
                ' Heights and tops scale by ScrRate, while left edges and label widths scale by
                ' ScrRate2, so the two screen ratios act on separate axes.
                Controls("Label2" & I).Height = ScrRate * 290
                Controls("Label2" & I).Left = Left + ScrRate2 * 50
                Controls("Label2" & I).Top = ScrRate * 100 + ScrRate * I * 290
                Controls("Label2" & I).Width = ScrRate2 * 850

                Controls("Text2" & I).Visible = True '081003-1077
                Controls("Text2" & I).Height = ScrRate * 290
                Controls("Text2" & I).Left = Left + ScrRate2 * 910
                Controls("Text2" & I).Top = ScrRate * 100 + ScrRate * I * 290
                ' Box width is 120 units per allowed character plus 30. For example, I = 3 with
                ' MaxLen 30 gives 3630 × ScrRate, at top (100 + 3 × 290) × ScrRate = 970 ×
                ' ScrRate.
                Controls("Text2" & I).Width = MaxLen * 120 * ScrRate + ScrRate * 30

                Controls("Text2" & I).Text = ""

            Else
                Controls("Label2" & I).Visible = True
                Controls("Label2" & I).Height = ScrRate * 290
                Controls("Label2" & I).Left = Left + ScrRate2 * 4850
                ' Subtracting 20 rows moves indexes 20 to 39 back up to rows 0 to 19 in the right
                ' column. For example, I = 25 sits at (100 + 5 × 290) × ScrRate = 1550 × ScrRate,
                ' level with Text25.
                Controls("Label2" & I).Top = ScrRate * 100 + ScrRate * I * 290 - 20 * ScrRate * 290
                Controls("Label2" & I).Width = ScrRate2 * 850
                Controls("Text2" & I).Visible = True
                Controls("Text2" & I).Height = ScrRate * 290
                Controls("Text2" & I).Left = Left + ScrRate2 * 5710
                Controls("Text2" & I).Top = ScrRate * 100 + ScrRate * I * 290 - 20 * ScrRate * 290

                ' The right column adds 130 rather than 30. For example, Text225 under "ST"
                ' (MaxLen 5) is 5 × 120 × ScrRate + 130 × ScrRate = 730 × ScrRate wide.
                Controls("Text2" & I).Width = MaxLen * 120 * ScrRate + ScrRate * 130
                ' Only boxes 32 to 39 are set enabled here; boxes 20 to 31 keep whatever Enabled
                ' state they already had.
                If I > 31 Then
                    Controls("Text2" & I).Enabled = True
                End If
                Controls("Text2" & I).Text = ""

            End If

        Next I
        ' These overrides replace the loop's widths for the two code boxes, stretching each to end
        ' at ScrRate2 × 9600, the right edge the hint boxes and the button below also use.
        Text220.Width = ScrRate2 * 9600 - Text220.Left
        Text221.Width = ScrRate2 * 9600 - Text221.Left


        ' Each text field follows one pattern: a DBNull value shows as an empty box, and any other
        ' value is trimmed of spaces at both ends.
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

        ' The DESE1 to DESE10 fields fill the second group of ten 30-character boxes, Text210 to
        ' Text219, in order.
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

        ' The two code fields are trimmed like the descriptions. Their 22-character MaxLength only
        ' limits typing, not text set here from the record.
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

        ' For the three price fields, both DBNull and zero show as an empty box, so a stored 0
        ' cannot be told apart from no value. A nonzero number is converted implicitly to its
        ' default text form.
        If Not IsDBNull(Rs1.Fields("UPCBC").Value) AndAlso Rs1.Fields("UPCBC").Value <> 0 Then
            Text222.Text = (Rs1.Fields("UPCBC").Value)
        Else
            Text222.Text = ""
        End If

        If Not IsDBNull(Rs1.Fields("UPINV").Value) AndAlso Rs1.Fields("UPINV").Value <> 0 Then
            Text223.Text = (Rs1.Fields("UPINV").Value)
        Else
            Text223.Text = ""
        End If

        If Not IsDBNull(Rs1.Fields("UPUDR").Value) AndAlso Rs1.Fields("UPUDR").Value <> 0 Then
            Text224.Text = (Rs1.Fields("UPUDR").Value)
        Else
            Text224.Text = ""
        End If

        ' Under "RT", box 25 shows NCMNBR, untrimmed and with no zero test. Under any other
        ' CaseType it shows BRCN, which is blanked when zero, like the prices.
        If CaseType = "RT" Then
            If Not IsDBNull(Rs1.Fields("NCMNBR").Value) Then
                Text225.Text = (Rs1.Fields("NCMNBR").Value)
            Else
                Text225.Text = ""
            End If
        Else
            ' The same zero test as the prices applies here. Text225's MaxLength is 5 under "ST",
            ' but that limit affects typing only, not this assignment.
            If Not IsDBNull(Rs1.Fields("BRCN").Value) AndAlso Rs1.Fields("BRCN").Value <> 0 Then
                Text225.Text = (Rs1.Fields("BRCN").Value)
            Else
                Text225.Text = ""
            End If
        End If

        ' BTL1 is cut into three 30-character slices at positions 1, 31 and 61, and each slice is
        ' trimmed. A 45-character value gives 30 characters, then 15, then an empty third box;
        ' characters past position 90 are not shown.
        If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
            Text226.Text = (Trim(Mid(Rs1.Fields("BTL1").Value, 1, 30)))
        Else
            Text226.Text = ""
        End If

        If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
            Text227.Text = (Trim(Mid(Rs1.Fields("BTL1").Value, 31, 30)))
        Else
            Text227.Text = ""
        End If

        If Not IsDBNull(Rs1.Fields("BTL1").Value) Then
            Text228.Text = (Trim(Mid(Rs1.Fields("BTL1").Value, 61, 30)))
        Else
            Text228.Text = ""
        End If
        ' BTL2 is split the same way into boxes 29 to 31, so rows 26 to 31 of the right column
        ' together show at most 90 characters of each of the two fields.
        If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
            Text229.Text = (Trim(Mid(Rs1.Fields("BTL2").Value, 1, 30)))
        Else
            Text229.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
            Text230.Text = (Trim(Mid(Rs1.Fields("BTL2").Value, 31, 30)))
        Else
            Text230.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("BTL2").Value) Then
            Text231.Text = (Trim(Mid(Rs1.Fields("BTL2").Value, 61, 30)))
        Else
            Text231.Text = ""
        End If

        ' Text240 to Text242 sit just right of the three price boxes and carry a fixed hint asking
        ' for numeric input; each copies its price box's top and height so it lines up on the same
        ' row.
        Text240.Visible = True
        Text240.Top = Text222.Top
        Text240.Left = Text222.Left + Text222.Width
        Text240.Height = Text222.Height
        ' Width is measured from the price box's left edge, not its right edge, so the hint box
        ' extends past ScrRate2 × 9600 by the price box's own width.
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

        ' The button spans from the form's left edge to ScrRate2 × 9600, and its caption tells the
        ' user to click it when done instead of pressing Page Down.
        CmdPiOdr.Visible = True
        CmdPiOdr.Height = ScrRate * 360
        ' Placed one row below Text219, the last box of the left column, so it sits under both
        ' columns.
        CmdPiOdr.Top = Text219.Top + ScrRate * 290
        CmdPiOdr.Left = 0
        CmdPiOdr.Width = ScrRate2 * 9600 - CmdPiOdr.Left
        CmdPiOdr.Text = "修改好後請點此處回前一畫面 ! 不要按 PAGEDOWN 鍵 !  "
        ' Focus does not raise the Click event, so T1 is not changed by this call and keeps
        ' whatever value it held before.
        Text20.Focus()

    End Sub

    ''' <summary>
    ''' Each of the forty Click handlers below stores its box's index in T1, equal to the number
    ''' after "Text2" in the box's name. Adding or renumbering a box needs the same change here.
    ''' </summary>
    Private Sub Text20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text20.Click

        T1 = 0

    End Sub

    Private Sub Text21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text21.Click

        T1 = 1

    End Sub

    Private Sub Text22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text22.Click

        T1 = 2

    End Sub

    Private Sub Text23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text23.Click

        T1 = 3

    End Sub

    Private Sub Text24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text24.Click

        T1 = 4

    End Sub

    Private Sub Text25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text25.Click

        T1 = 5

    End Sub

    Private Sub Text26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text26.Click

        T1 = 6

    End Sub

    Private Sub Text27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text27.Click

        T1 = 7

    End Sub

    Private Sub Text28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text28.Click

        T1 = 8

    End Sub

    Private Sub Text29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text29.Click

        T1 = 9

    End Sub

    Private Sub Text210_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text210.Click

        T1 = 10

    End Sub

    Private Sub Text211_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text211.Click

        T1 = 11

    End Sub

    Private Sub Text212_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text212.Click

        T1 = 12

    End Sub

    Private Sub Text213_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text213.Click

        T1 = 13

    End Sub

    Private Sub Text214_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text214.Click

        T1 = 14

    End Sub

    Private Sub Text215_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text215.Click

        T1 = 15

    End Sub

    Private Sub Text216_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text216.Click

        T1 = 16

    End Sub

    Private Sub Text217_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text217.Click

        T1 = 17

    End Sub

    Private Sub Text218_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text218.Click

        T1 = 18

    End Sub

    Private Sub Text219_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text219.Click

        T1 = 19

    End Sub

    ''' <summary>
    ''' Indexes 20 to 39 belong to the right-hand column, and T1 follows the same numbering the
    ''' layout loop uses.
    ''' </summary>
    Private Sub Text220_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text220.Click

        T1 = 20

    End Sub

    Private Sub Text221_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text221.Click

        T1 = 21

    End Sub

    Private Sub Text222_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text222.Click

        T1 = 22

    End Sub

    Private Sub Text223_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text223.Click

        T1 = 23

    End Sub

    Private Sub Text224_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text224.Click

        T1 = 24

    End Sub

    Private Sub Text225_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text225.Click

        T1 = 25

    End Sub

    Private Sub Text226_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text226.Click

        T1 = 26

    End Sub

    Private Sub Text227_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text227.Click

        T1 = 27

    End Sub

    Private Sub Text228_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text228.Click

        T1 = 28

    End Sub

    Private Sub Text229_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text229.Click

        T1 = 29

    End Sub

    Private Sub Text230_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text230.Click

        T1 = 30

    End Sub

    Private Sub Text231_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text231.Click

        T1 = 31

    End Sub

    Private Sub Text232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text232.Click

        T1 = 32

    End Sub

    Private Sub Text233_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text233.Click

        T1 = 33

    End Sub

    Private Sub Text234_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text234.Click

        T1 = 34

    End Sub

    Private Sub Text235_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text235.Click

        T1 = 35

    End Sub

    Private Sub Text236_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text236.Click

        T1 = 36

    End Sub

    Private Sub Text237_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text237.Click

        T1 = 37

    End Sub

    Private Sub Text238_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text238.Click

        T1 = 38

    End Sub

    ''' <summary>
    ''' This is the highest index set; T1 is assigned only from 0 to 39 in this code.
    ''' </summary>
    Private Sub Text239_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text239.Click

        T1 = 39

    End Sub

End Class
