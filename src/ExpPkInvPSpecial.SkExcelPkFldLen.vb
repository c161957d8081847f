' Measures, for every record of Rs1 in ITMREC order, how wide each of twelve packing-list columns
' must be when drawn in the chosen font, and keeps the widest value per column in form-level
' fields. Null fields are replaced with empty text or zero before measuring. The twelve maxima are
' summed into TtlWidth. When TOOLONG is "Y" or AUTOOPEN is "X", CloseRsConn and
' CallPiRcReturnToPkstm run. Rs1, g, Trec and the progress controls must be ready before the call.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvPSpecial

    Inherits System.Windows.Forms.Form

    Dim PIRECNO
    Dim LENPCNT As Object
    ''' <summary>
    ''' FldLen1 to FldLen19 hold each column's running maximum width, but only the first twelve are
    ''' measured and summed here.
    ''' </summary>
    Dim FldLen1
    Dim FldLen2
    Dim FldLen3
    Dim FldLen4
    Dim FldLen5
    Dim FldLen6
    Dim FldLen7
    Dim FldLen8
    Dim FldLen9
    Dim FldLen10
    Dim FldLen11
    Dim FldLen12
    Dim FldLen13
    Dim FldLen14
    Dim FldLen15
    Dim FldLen16
    Dim FldLen17
    Dim FldLen18
    Dim FldLen19
    Dim TtlWidth
    Dim DifLen

    Public Sub SkExcelPkFldLen()
        ShowProgressBar()
        FONTSZ = 11
        DifLen = 0
        TOOLONG = "N"
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        FldLen1 = 0
        FldLen2 = 0
        FldLen3 = 0
        FldLen4 = 0
        FldLen5 = 0
        FldLen6 = 0
        FldLen7 = 0
        FldLen8 = 0
        FldLen9 = 0
        FldLen10 = 0
        FldLen11 = 0
        FldLen12 = 0
        FldLen13 = 0
        FldLen14 = 0
        FldLen15 = 0
        FldLen16 = 0
        FldLen17 = 0
        FldLen18 = 0
        FldLen19 = 0
        ' Both branches set LENPCNT to 1.0, so measured widths are never scaled by it.
        If FONTSZ < 11 And FONTSZ > 9 Then
            LENPCNT = 1.0
        Else
            LENPCNT = 1.0
        End If
        ' FONTSZ is set to 11 above, so Times New Roman is used; "Small Fonts" applies only to
        ' sizes under 8.
        If FONTSZ >= 8 Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Else
            XFont = New Font("Small Fonts", FONTSZ)
        End If
        TAMT = 0
        PIRECNO = 1
        ' Moving to the first record after setting the index makes the scan start at the lowest
        ' ITMREC key.
        Rs1.Requery(-1)
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()

        NowRec = 1
        Do Until Rs1.EOF
            ' Percent done, e.g. record 50 of Trec 200 gives 25.
            ProgressBar1.Value = NowRec / Trec * 100.0
            LabelBar.Text = "步驟 (3) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
            ' Blanking nulls lets CStr below succeed: adVarWChar fields become "", all other types
            ' 0.
            For K As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(K).Value) Then
                    If Rs1.Fields(K).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(K).Value = ""
                    Else
                        Rs1.Fields(K).Value = 0
                    End If
                End If
            Next K
            ' Each width is multiplied by 15 and LENPCNT, e.g. 60 becomes 900, and kept only if it
            ' beats the stored maximum. Fixed headings give the same width on every record, so
            ' only columns 3, 4, 5, 8, 9 and 12 vary with the data.
            Text61.Text = g.MeasureString("CONTAINER", XFont).Width * 15 * LENPCNT : If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
            Text62.Text = g.MeasureString("ACMBN-23-17041", XFont).Width * 15 * LENPCNT : If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
            Text63.Text = g.MeasureString(CStr(Rs1.Fields("PIODNB").Value), XFont).Width * 15 * LENPCNT : If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            Text64.Text = g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15 * LENPCNT : If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
            Text65.Text = g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15 * LENPCNT : If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
            Text66.Text = g.MeasureString("Original", XFont).Width * 15 * LENPCNT : If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
            Text67.Text = g.MeasureString("Old Part", XFont).Width * 15 * LENPCNT : If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
            Text68.Text = g.MeasureString(CStr(Rs1.Fields("DESP1").Value), XFont).Width * 15 * LENPCNT : If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
            Text69.Text = g.MeasureString(CStr(Rs1.Fields("Q").Value), XFont).Width * 15 * LENPCNT : If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
            Text610.Text = g.MeasureString("SALES CONT", XFont).Width * 15 * LENPCNT : If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
            Text611.Text = g.MeasureString("C.O.Origin", XFont).Width * 15 * LENPCNT : If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
            Text612.Text = g.MeasureString(CStr(Rs1.Fields("BRAND").Value), XFont).Width * 15 * LENPCNT : If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
            Rs1.MoveNext()
            NowRec = NowRec + 1
        Loop

        TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 _
                  + FldLen10 + FldLen11 + FldLen12
        PanelBar.Visible = False
        ' TOOLONG is set to "N" at the start and not changed in this method.
        If TOOLONG = "Y" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
        If ExpTableStru.AUTOOPEN = "X" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub
End Class
