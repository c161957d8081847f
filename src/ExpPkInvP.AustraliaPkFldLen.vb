' Measures how wide each packing-list column must be and keeps the widest value found for each
' column, showing progress in a panel while it works. AustraliaPkFldLen opens the panel through
' ShowProgressBar and walks Rs1 in ITMREC order. For each record it fills null fields, then either
' stamps or captures the container number, then raises FldLen1 through FldLen14 as needed. The
' width and container fields are form-level state shared with the rest of the class.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Dim TAMT, PIRECNO, LENPCNT As Object
    ''' <summary>
    ''' These hold the running maximum width for each column. This pass raises only 1 through 14, so
    ''' 15 to 19 stay at 0 after the reset.
    ''' </summary>
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8 As Object
    Dim FldLen9, FldLen10, FldLen11, FldLen12, FldLen13, FldLen14, FldLen15, FldLen16, FldLen17, FldLen18, FldLen19 As Object
    Dim EaMLen As Object
    ''' <summary>
    ''' Carries a value from one record to the next. It is read from a record when PIQT is "CMB" and
    ''' written into each record otherwise.
    ''' </summary>
    Dim ContainerNumber As Object

    '----< For Progress Bar >----
    Sub ShowProgressBar()
        PanelBar.Visible = True : PanelBar.BorderStyle = BorderStyle.Fixed3D
        PanelBar.BackColor = Color.Azure
        ' Top and Height scale by ScrRate, while Left and Width scale by ScrRate2.
        PanelBar.Top = ScrRate * 500 : PanelBar.Left = ScrRate2 * 100
        PanelBar.Width = ScrRate2 * 5000 : PanelBar.Height = ScrRate * 2000
        ProgressBar1.Visible = True : ProgressBar1.Width = PanelBar.Width
        ProgressBar1.Dock = DockStyle.Top : ProgressBar1.Height = ScrRate * 200
        ProgressBar1.Value = 0
        LabelBar.Visible = True : LabelBar.Top = PanelBar.Top + ScrRate * 500
        LabelBar.Left = PanelBar.Left + ScrRate2 * 200 : LabelBar.ForeColor = Color.Blue
    End Sub
    Sub AustraliaPkFldLen()
        Call ShowProgressBar()
        XFont = New Font("Tahoma", 10)
        ' Resetting here makes every call start its maxima from zero.
        FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldLen12 = 0 : FldLen13 = 0 : FldLen14 = 0 : FldLen15 = 0 : FldLen16 = 0 : FldLen17 = 0 : FldLen18 = 0 : FldLen19 = 0

        ' LENPCNT multiplies every measured width, and a value of 1 leaves the widths unchanged.
        LENPCNT = 1 : TAMT = 0 : PIRECNO = 1

        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        NowRec = 1
        Do While Not Rs1.EOF
            ' Dividing by Trec + 1 avoids a zero divisor when Trec is 0. For example, with Trec 9
            ' and NowRec 5 the bar shows 5 / 10 * 100 = 50.
            ProgressBar1.Value = NowRec / (Trec + 1) * 100
            LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
            Dim Ri As Integer
            For Ri = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(Ri).Value) Then
                    ' A null in a field of type 202 becomes an empty string, and a null in any
                    ' other field becomes 0.
                    If Rs1.Fields(Ri).Type = 202 Then
                        Rs1.Fields(Ri).Value = ""
                    Else
                        Rs1.Fields(Ri).Value = 0
                    End If
                    ' Each replacement is written back to the record at once.
                    Rs1.Update()
                End If
            Next
            ' Outside "CMB", every record is overwritten with the container number captured last.
            If ExpTableStru.PIQT <> "CMB" Then
                Rs1.Fields("CONTAINER").Value = ContainerNumber
                Rs1.Update()
            Else
                ContainerNumber = Rs1.Fields("CONTAINER").Value
            End If
            ' Each width is the measured width in g's units, times 15, times LENPCNT. For example,
            ' a width of 100 gives 1500. Fixed sample strings set a width for columns whose data
            ' isn't measured.
            Text61.Text = g.MeasureString("CONTXXXXXXXXXXXX", XFont).Width * 15 * LENPCNT
            ' The text box holds the width as a string, and CDbl turns it back into a number for
            ' the comparison.
            If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
            Text62.Text = g.MeasureString("ACMBN-23-17401XX", XFont).Width * 15 * LENPCNT
            If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
            Text63.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            Text64.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
            Text65.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
            ' Columns 5 and 6 are both sized from the same NBR value.
            Text66.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
            Text67.Text = g.MeasureString("Original OE N", XFont).Width * 15 * LENPCNT
            If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
            Text68.Text = g.MeasureString("Old Part N", XFont).Width * 15 * LENPCNT
            If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
            Text69.Text = g.MeasureString(Rs1.Fields("DESP1").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
            Text610.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
            ' Three extra characters pad the Q column.
            Text611.Text = g.MeasureString(Rs1.Fields("Q").Value & "XXX", XFont).Width * 15 * LENPCNT
            If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
            Text612.Text = g.MeasureString("SALES CONTR", XFont).Width * 15 * LENPCNT
            If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
            Text613.Text = g.MeasureString("TAIWAN", XFont).Width * 15 * LENPCNT
            If CDbl(Text613.Text) > FldLen13 Then FldLen13 = CDbl(Text613.Text)
            Text614.Text = g.MeasureString(Rs1.Fields("BRAND").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text614.Text) > FldLen14 Then FldLen14 = CDbl(Text614.Text)
            Rs1.MoveNext()
            ' NowRec counts records only for the progress display.
            NowRec += 1
        Loop
        PanelBar.Visible = False
        TOOLONG = "N"
        EaMLen = 0
        If TOOLONG = "Y" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
        End If
        ' An AUTOOPEN value of "X" closes the recordset connection and passes control to
        ' CallPiRcReturnToPkstm.
        If ExpTableStru.AUTOOPEN = "X" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
        End If
    End Sub
End Class
