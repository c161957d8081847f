' Finds a font size at which every printed column of the records in Rs1 fits across a fixed width
' of 11023 units. It starts at 11 points and subtracts 0.5 after each pass that does not fit. Each
' pass rereads Rs1 from its first record, measures each field's text with g.MeasureString,
' multiplies the width by 15 and keeps the widest value per column in FldLen1 to FldLen19. The
' form's option buttons choose which fields fill the swappable, number, description and unit
' columns. When the widths fit, FONTSZ, XFont, the FldLen values, BndLin and EaMLen are left as
' form-level state. If the font would drop below 6, the run is abandoned with a message and
' TOOLONG is set to "Y".
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Math

Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs1, Conn1 and the Graphics object g must already be open when this is called, because every
    ''' pass calls Requery and MoveFirst on Rs1 and measures text through g.
    ''' </summary>
    Sub PkFldLen()
        ' Measuring always starts at 11 points, so a previous run's smaller FONTSZ is never
        ' reused.
        FONTSZ = 11
        ' Starting DifLen at 0 forces at least one measuring pass. The loop ends once DifLen
        ' reaches 26 or the font limit exits it.
        DifLen = 0
        Do While DifLen < 26
            ' Each pass resets all nineteen column maxima, so widths measured with the larger font
            ' of an earlier pass cannot survive into a smaller-font pass.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldLen12 = 0 : FldLen13 = 0 : FldLen14 = 0 : FldLen15 = 0 : FldLen16 = 0 : FldLen17 = 0 : FldLen18 = 0 : FldLen19 = 0
            ' Sizes of 8 and above use Times New Roman. Smaller sizes switch to Small Fonts, so a
            ' pass below 8 points measures a different typeface, not just a smaller one.
            If FONTSZ >= 8 Then
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Else
                XFont = New Font("Small Fonts", FONTSZ)
            End If
            ' LENPCNT multiplies every width below. Both branches give 1, so a measured width is
            ' simply Width × 15.
            If FONTSZ <= 11 And FONTSZ > 9 Then
                LENPCNT = 1
            Else
                LENPCNT = 1
            End If
            TAMT = 0 : PIRECNO = 1
            ' The previous pass left Rs1 at EOF, so it is requeried and rewound in ITMREC index
            ' order before the records are measured again.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Rs1.EOF <> True
                ' Any field that tests as DBNull is overwritten before measuring. Wide-text
                ' (adVarWChar) columns become an empty string and every other type becomes 0,
                ' which keeps the MeasureString and Format calls below from receiving a null.
                For DBC1 As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(DBC1)) Then
                        If Rs1.Fields(DBC1).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(DBC1).Value = ""
                        Else
                            Rs1.Fields(DBC1).Value = 0
                        End If
                    End If
                Next
                ' OptOmk2 swaps which field lands in columns 1 and 2. When it is checked, PKTL is
                ' measured into column 1 and PK1 into column 2; otherwise the order is reversed.
                ' Columns 4 and 5 swap the same way with PK2.
                If OptOmk2.Checked = True Then
                    ' Each width goes through a text box as a string and is read back with CDbl.
                    ' For example, a string 40 units wide is stored as "600" and then compared as
                    ' 600.
                    Text61.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text61.Text = g.MeasureString(Rs1.Fields("PK1").Value, XFont).Width * 15 * LENPCNT
                    Text62.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If
                ' Only a value larger than the current maximum replaces it, so after the record
                ' loop each FldLen holds the widest entry of its column.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("S2").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                If OptOmk2.Checked = True Then
                    Text64.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                Else
                    Text64.Text = g.MeasureString(Rs1.Fields("PK2").Value, XFont).Width * 15 * LENPCNT
                    Text65.Text = g.MeasureString(Rs1.Fields("PKTL").Value, XFont).Width * 15 * LENPCNT
                End If
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                ' A "W" is appended to RCN before measuring, so the item column is always one wide
                ' character wider than its widest value.
                Text66.Text = g.MeasureString(Rs1.Fields("RCN").Value & "W", XFont).Width * 15 * LENPCNT
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text) '項次欄位
                ' OptNbr21 zeroes both number columns for every record, so neither takes any width
                ' unless a later option block in the same record sets them again.
                If OptNbr21.Checked = True Then
                    FldLen7 = 0 : FldLen8 = 0
                End If
                ' OptNbr0 through OptNbr5 each fill only the first number column from a single
                ' field (CODENBR, CBCNBR, NBR, OURNBR, FCTYNBR or PINBR) and force the second
                ' number column to 0.
                If OptNbr0.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr1.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr2.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr3.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr4.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                If OptNbr5.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    FldLen8 = 0
                End If
                ' OptNbr6 through OptNbr20 each measure a pair of number fields, the first into
                ' FldLen7 and the second into FldLen8. For example, OptNbr14 pairs NBR with
                ' OURNBR.
                If OptNbr6.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr7.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr8.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr10.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr11.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr12.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr13.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr14.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr15.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr16.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr17.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr18.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr19.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                If OptNbr20.Checked = True Then
                    Text67.Text = g.MeasureString(Rs1.Fields("CODENBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("CBCNBR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                ' The description column takes the widest of ten description lines. The prefix
                ' comes from OptDes0, OptDes1 or OptDes2, and otherwise is plain "DES". Format(FQ,
                ' "##") yields "1" to "10", so the field names run from "DESP1" to "DESP10" when
                ' OptDes0 is checked.
                For FQ As Integer = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(FQ, "##")
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(FQ, "##")
                        Else
                            If OptDes2.Checked = True Then
                                DESVAR1 = "DESC" & Format(FQ, "##")
                            Else
                                DESVAR1 = "DES" & Format(FQ, "##")
                            End If
                        End If
                    End If
                    ' A null description line counts as width 0, so it never widens the column.
                    If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                        Text69.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                    Else
                        Text69.Text = 0
                    End If
                    If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Next
                ' With OptBnd1 checked, brand, model and year share the description column. The
                ' full line is measured, and so are two half lines: brand plus MODELA, and MODELB
                ' plus YEA.
                If OptBnd1.Checked = True Then
                    If IsDBNull(Rs1.Fields("BRAND")) = False Or IsDBNull(Rs1.Fields("MODELA")) = False Or IsDBNull(Rs1.Fields("MODELB")) = False Then
                        Text69.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                        Text620.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT
                        Text621.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                    Else
                        Text69.Text = 0 : Text620.Text = 0 : Text621.Text = 0
                    End If
                    ' A brand line wider than the current description column but under 3600 widens
                    ' the column as one line and sets BndLin to 1. A line of 3600 or more sets
                    ' BndLin to 2 and widens the column only to the wider half. BndLin is updated
                    ' only when a record's line exceeds FldLen9, so it reflects the last record
                    ' that widened the column.
                    If CDbl(Text69.Text) > FldLen9 Then
                        If CDbl(Text69.Text) < 3600 Then
                            FldLen9 = CDbl(Text69.Text)
                            BndLin = 1
                        Else
                            BndLin = 2
                            If CDbl(Text620.Text) > FldLen9 Then FldLen9 = CDbl(Text620.Text)
                            If CDbl(Text621.Text) > FldLen9 Then FldLen9 = CDbl(Text621.Text)
                        End If
                    End If
                Else
                    ' Without OptBnd1, BndLin is 0 for every record, so no brand line is reported.
                    BndLin = 0
                End If
                ' A1 is measured into column 10 here and again into columns 13, 15 and 17 further
                ' down, so all four get the same width when PRTFORM is not "ADVFA".
                Text610.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Text611.Text = g.MeasureString(Rs1.Fields("Q").Value, XFont).Width * 15 * LENPCNT
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                ' The unit column follows the OptDes2 choice: CUNIT when it is checked, UNIT
                ' otherwise.
                If OptDes2.Checked = True Then
                    Text612.Text = g.MeasureString(Rs1.Fields("CUNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Else
                    Text612.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                End If
                ' Columns 13 to 19 are measured only when PRTFORM is not "ADVFA". For "ADVFA" they
                ' keep the 0 set at the top of the pass and add nothing to the total width.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Text613.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text613.Text) > FldLen13 Then FldLen13 = CDbl(Text613.Text)
                    ' Weights are measured as formatted text. For example, a TNW of 12.5 becomes
                    ' "12.50" and 1234 becomes "1234.00", so the two decimals always count toward
                    ' the width.
                    Text614.Text = g.MeasureString(Format(Rs1.Fields("TNW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text614.Text) > FldLen14 Then FldLen14 = CDbl(Text614.Text)
                    Text615.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text615.Text) > FldLen15 Then FldLen15 = CDbl(Text615.Text)
                    Text616.Text = g.MeasureString(Format(Rs1.Fields("TGW").Value, "###0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text616.Text) > FldLen16 Then FldLen16 = CDbl(Text616.Text)
                    Text617.Text = g.MeasureString(Rs1.Fields("A1").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text617.Text) > FldLen17 Then FldLen17 = CDbl(Text617.Text)
                    ' Column 18 shows HSCODE only when CaseType is "RT" and OptRmk0 is checked. In
                    ' every other case it shows TMEA formatted with two decimals.
                    If CaseType = "RT" And OptRmk0.Checked = True Then
                        Text618.Text = g.MeasureString(Rs1.Fields("HSCODE").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text618.Text) > FldLen18 Then FldLen18 = CDbl(Text618.Text)
                    Else
                        Text618.Text = g.MeasureString(Format(Rs1.Fields("TMEA").Value, "####0.00"), XFont).Width * 15 * LENPCNT
                        If CDbl(Text618.Text) > FldLen18 Then FldLen18 = CDbl(Text618.Text)
                    End If
                    ' For CaseType "ELLEVAN" with customer code "R001" (compared after trimming
                    ' and upper-casing), column 19 measures the trimmed CSREC2 text instead of
                    ' PIODNB.
                    If CaseType = "ELLEVAN" And Trim(UCase(ExpTableStru.MCSTM)) = "R001" Then
                        Text619.Text = g.MeasureString(Trim(Rs1.Fields("CSREC2").Value), XFont).Width * 15 * LENPCNT
                    Else
                        If IsDBNull(Rs1.Fields("PIODNB").Value) = False Then
                            ' Unless NETORSIN is "SIN" or "NET1", column 19 is measured as PIODNB
                            ' followed by OTR5 in square brackets. If OTR5 tests as DBNull, the
                            ' column counts as 0 width for that record.
                            If NETORSIN <> "SIN" And NETORSIN <> "NET1" Then
                                If IsDBNull(Rs1.Fields("OTR5")) = False Then
                                    ' The four pieces are measured separately and summed without
                                    ' LENPCNT. Because LENPCNT is 1, the result still matches the
                                    ' unit used by the other columns.
                                    Text619.Text = g.MeasureString(Rs1.Fields("PIODNB").Value, XFont).Width * 15 + g.MeasureString("[", XFont).Width * 15 + g.MeasureString(Rs1.Fields("OTR5").Value, XFont).Width * 15 + g.MeasureString("]", XFont).Width * 15
                                Else
                                    Text619.Text = 0
                                End If
                            Else
                                Text619.Text = g.MeasureString(Trim(Rs1.Fields("PIODNB").Value), XFont).Width * 15 * LENPCNT
                            End If
                        Else
                            Text619.Text = 0
                        End If
                    End If
                    ' Both the CSREC2 width and the PIODNB width feed the same maximum, FldLen19.
                    If CDbl(Text619.Text) > FldLen19 Then FldLen19 = CDbl(Text619.Text)
                End If
                Rs1.MoveNext()
            Loop
            ' The fixed gaps add up to 254. These are seven gaps of 10, seven gaps of 30 and a
            ' final 4, placed after particular columns, added to the sum of all nineteen column
            ' widths.
            TtlWidth = FldLen1 + 10 + FldLen2 + FldLen3 + FldLen4 + 10 + FldLen5 + 30 + FldLen6 + 30 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + 10 + FldLen11 + 10 + FldLen12 + 30 + FldLen13 + 10 + FldLen14 + 30 + FldLen15 + 10 + FldLen16 + 30 + FldLen17 + 10 + FldLen18 + 30 + FldLen19 + 4
            CacalWidth = 11023
            ' The usable width is 11023 minus a margin of 24. For example, column widths summing
            ' to 10000 give a TtlWidth of 10254 and a DifLen of 745. The widths fit whenever they
            ' sum to 10719 or less, since that leaves a DifLen of at least 26.
            DifLen = 11023 - TtlWidth - 24
            ' A DifLen of 26 or more ends the outer loop after this branch, so the current FONTSZ
            ' and XFont become the chosen ones.
            If DifLen >= 26 Then
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    ' The spare width is divided by a count and then halved. The count depends on
                    ' the layout and on whether a two-field number option is in use: 10 or 9 for
                    ' normal forms, 7 or 6 for "ADVFA". For example, a DifLen of 745 with a
                    ' two-field option on a normal form gives Int(745 / 10 / 2) = 37.
                    If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                        EaMLen = Int(DifLen / 10 / 2)
                    Else
                        EaMLen = Int(DifLen / 9 / 2)
                    End If
                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                        EaMLen = Int(DifLen / 7 / 2)
                    Else
                        EaMLen = Int(DifLen / 6 / 2)
                    End If
                    If EaMLen < 1 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                End If
            Else
                ' The widths do not fit, so the font shrinks by 0.5 and the next pass remeasures
                ' every record at the smaller size.
                FONTSZ = FONTSZ - 0.5
                ' Sizes down to 6 are still tried. The pass that pushes FONTSZ below 6 stops the
                ' search, shows a message that there are too many or too long fields to print, and
                ' leaves the loop through Exit Do.
                If FONTSZ < 6 Then
                    MsgBox("欄位太多或太長了 !! 無法印表 !!!")
                    ' Rs1 and Conn1 are closed here, RsOp1 is set to "N" and TOOLONG is set to
                    ' "Y", which sends control to the return path below.
                    Rs1.Close() : Conn1.Close() : RsOp1 = "N" : TOOLONG = "Y"
                    Exit Do
                End If
            End If
        Loop
        ' TOOLONG is only ever set here, never cleared, so a "Y" left over from an earlier run
        ' also takes this path.
        If TOOLONG = "Y" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
        ' AUTOOPEN "X" returns through the same two calls. If TOOLONG is also "Y", both calls run
        ' twice.
        If ExpTableStru.AUTOOPEN = "X" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub

End Class
