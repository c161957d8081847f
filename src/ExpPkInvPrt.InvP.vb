' Prints a packing invoice from the item rows in Rs4 onto the VB6-compatible Printer, sizing the
' columns to fit one page width before anything is drawn. InvP first numbers the rows and marks
' each order change. It then runs a fitting loop: it measures every column with g.MeasureString,
' sums the widths and lowers the font until each column gets at least 20 twips of spare margin. It
' then turns the widths into vertical-rule positions (FldPnt) and text positions (FldChr), asks
' for a printer, and walks the requery of Rs4 page by page. EngTitle, ClmTle, FldKind and InvP3 do
' their drawing through shared form-level state such as CY, LINH, MTIT, xxi, TOPRINT and the Fld*
' positions.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports JRO

Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole print job in one call: it measures, lays out, paginates and then closes Rs4
    ''' and Conn4, so the recordset cannot be reused after it returns. Widths come from
    ''' g.MeasureString times 15, which turns 96 dpi pixels into twips, the unit of every Printer
    ''' coordinate here. Hidden text boxes Text61 to Text611 hold each measured width as text and
    ''' are read back with CDbl.
    ''' </summary>
    Public Sub InvP()
        ' e first indexes the controls to hide. It is set to 1 before printing and later serves as
        ' the line counter inside one item, so its value is passed on through xxi.
        Dim e As Integer
        Dim f As Integer
        ' Bold font built only when the long BTL1 title lines have to be shrunk below the body
        ' font size.
        Dim BtlFont As Font
        ' Builds the names Label10 to Label130 and Text10 to Text130, so the input controls with
        ' those names are hidden before the printout starts.
        For e = 0 To 30
            Me.Controls("Label1" & e).Visible = False
            Me.Controls("Text1" & e).Visible = False
        Next
        ' For the STA, STB and STM case types, Rs4 is reshaped through Rs4ChangeToRs7ThenToRs4
        ' before any measuring, so every width below is taken from the reshaped rows.
        If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
            Rs4ChangeToRs7ThenToRs4()
        End If
        ' Both font sizes start at 11 points. DifLen starts at 0 so the fitting loop runs at least
        ' once.
        FONTSZ = 11 : FONTSZ2 = 11 : DifLen = 0
        ' Fitting loop. Each pass remeasures every row at FONTSZ and ends only when the spare
        ' width leaves a margin EaMLen of at least 20 per column side. A pass that falls short
        ' drops FONTSZ by half a point and forces DifLen back below 15. Because EaMLen is DifLen
        ' divided by 12 or 14, the loop can end only once DifLen reaches at least 240 or 280.
        While DifLen < 15
            ' Every running maximum is cleared at the start of a pass, so the widths left after
            ' the loop all belong to the last, accepted font size.
            BTL1WIDTH = 0 : FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
            ' TAMT is also reset here, so the total it gathers is that of the final pass only.
            ' PIRECNO restarts the item numbering at 1.
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0 : XFont = New Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Bold) : TAMT = 0 : PIRECNO = 1
            ' With no rows, the numbering is skipped and the measuring loop below ends at once
            ' because Rs4 is at EOF.
            If Rs4.RecordCount > 0 Then
                ' The index picks the row order: FCTYPINO when OptKind1 is checked, PINOSRCN
                ' otherwise. The order is fixed into ITMREC numbers, which later drive the printed
                ' order.
                If OptKind1.Checked = True Then Rs4.Index = "FCTYPINO" Else Rs4.Index = "PINOSRCN"
                Rs4.MoveFirst()
                ' Writes 1, 2, 3 and so on into ITMREC in index order, saving each row. The same
                ' numbers are written again on every pass of the fitting loop.
                Do While Not Rs4.EOF
                    Rs4.Fields("ITMREC").Value = PIRECNO
                    Rs4.Update() : Rs4.MoveNext() : PIRECNO = PIRECNO + 1
                Loop : Rs4.MoveFirst()
                ' OPINO keeps the current order number. A change of PINO between adjacent rows is
                ' what starts a new order banner further down.
                OPINO = Rs4.Fields("PINO").Value
                ' The first row always gets the order banner in OTL1. The batch number is appended
                ' in brackets only when BATCH is neither null nor 0.
                If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                Else
                    Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                End If
                Rs4.Update() : Rs4.MoveFirst()
            End If
            ' Numbering restarts for the renumbering done inside the measuring loop, which happens
            ' only when OptKind1 is checked.
            PIRECNO = 1
            While Not Rs4.EOF
                ' BTL1 is a title line printed full width, so it is tracked apart from the columns
                ' in BTL1WIDTH. Null or blank titles count as width 0.
                If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, XFont).Width * 15 Else BTLLEN = 0
                If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                ' Column 1 holds the item number with a trailing period. For case type ELLEVAN
                ' with customer R001 it is measured instead as the bracketed SRCN text plus
                ' CSREC2.
                If ProSinMdl01.CaseType = "ELLEVAN" And Trim(UCase(MCSTM)) = "R001" Then
                    Text61.Text = (g.MeasureString("(" & Rs4.Fields("SRCN").Value & ")", XFont).Width * 15 + g.MeasureString(Rs4.Fields("CSREC2").Value & "", XFont).Width * 15)
                Else
                    If OptIndex1.Checked Then Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15 _
                    Else Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                End If
                ' Each If-greater-than line keeps a running maximum over all rows, so each FldLen
                ' ends as the widest entry of its column.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' OptNbr21 prints no number column, so the width of column 2 is forced to 0.
                ' Column 3 only gets the CCDE width for case type RT with OptRmk0 checked.
                If OptNbr21.Checked = True Then
                    FldLen2 = 0
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                ' OptNbr0 to OptNbr5 each put a single number field in column 2. The SASOINV form
                ' takes SASONBR instead of CODENBR. Column 3 stays 0 unless case type RT with
                ' OptRmk0 adds CCDE.
                If OptNbr0.Checked = True Then
                    If PRTFORM = "SASOINV" Then
                        Text62.Text = g.MeasureString(Rs4.Fields("SASONBR").Value, XFont).Width * 15
                    Else
                        Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    End If
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    Else
                        FldLen3 = 0
                    End If
                End If
                ' OptNbr6 to OptNbr20 each pair two number fields, the first sized into column 2
                ' and the second into column 3. For OptNbr6 alone, an RT remark code CCDE can
                ' widen column 3 further.
                If OptNbr6.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    If ProSinMdl01.CaseType = "RT" Then
                        If OptRmk0.Checked = True Then
                            Text63.Text = g.MeasureString(Rs4.Fields("CCDE").Value, XFont).Width * 15
                            If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                End If
                If OptNbr7.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr10.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr11.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr12.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr13.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr14.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr15.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr16.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr17.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr18.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr19.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr20.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' Column 4 is sized from the widest of the ten description fields of the chosen
                ' language set. The DESP, DESE, DESC or plain DES prefix is joined with 1 to 10,
                ' as Format with "##" gives "1" to "10". Null descriptions count as 0.
                For e = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(e, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(e, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" & Format(e, "##")
                    Else
                        DESVAR1 = "DES" & Format(e, "##")
                    End If
                    If Not IsDBNull(Rs4.Fields(DESVAR1).Value) Then
                        Text64.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Next
                ' For case type RT the tax number is printed under the description as "TAX NO.: "
                ' plus NCMNBR, so it can widen column 4.
                If ProSinMdl01.CaseType = "RT" Then
                    If IsDBNull(Rs4.Fields("NCMNBR").Value) = True Then
                        ' A null NCMNBR is saved as an empty string. The Trim calls on that field
                        ' during printing then work on a string rather than a null.
                        Rs4.Fields("NCMNBR").Value = ""
                    Else
                        If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then
                            Text64.Text = g.MeasureString("TAX NO.: " & Rs4.Fields("NCMNBR").Value, XFont).Width * 15
                            If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                        End If
                    End If
                End If
                ' For ELBEFEN, and for VELNETRO on the PIFBND form, the brand is one extra
                ' description line built from FBND. BndLin is 1 whether or not it widens column 4.
                If ProSinMdl01.CaseType = "ELBEFEN" Or (ProSinMdl01.CaseType = "VELNETRO" And PRTFORM = "PIFBND") Then
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("FBND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) : BndLin = 1 Else BndLin = 1
                    Else
                        BndLin = 0
                    End If
                Else
                    ' For the other cases the brand line joins BRAND, MODELA, MODELB and YEA. Each
                    ' part has & "" added so a null part does not stop the Trim.
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value & "") & Trim(Rs4.Fields("MODELA").Value & "") & Trim(Rs4.Fields("MODELB").Value & "") & Trim(Rs4.Fields("YEA").Value & ""), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value & "") & Trim(Rs4.Fields("MODELA").Value & ""), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value & "") & Trim(Rs4.Fields("YEA").Value & ""), XFont).Width * 15
                        Else
                            Text64.Text = 0 : Text610.Text = 0 : Text611.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            ' A joined brand under 3600 twips that is wider than column 4 stays on
                            ' one line and widens the column. From 3600 up it is split into BRAND
                            ' plus MODELA and MODELB plus YEA, two lines, and only the wider half
                            ' can widen column 4.
                            If Text64.Text < 3600 Then
                                FldLen4 = CDbl(Text64.Text) : BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                                If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                ' The quantity column gets an extra ScrRate2 times 30 twips on top of the measured
                ' text.
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + ScrRate2 * 30
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                ' The unit column measures CUNIT when OptKind1 is checked and UNIT otherwise,
                ' matching the price source picked below.
                If OptKind1.Checked = True Then
                    Text66.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Else
                    Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                End If
                ' The unit price comes from UPCBC, QUP, UPUDR or UPINV, depending on the OptKind
                ' buttons. The OptDci buttons pick the decimals, with two as the default. MQUP
                ' keeps the formatted text so the amount below multiplies the same rounded price
                ' that is printed. For example 12.345 with three decimals gives "12.345", and with
                ' two decimals gives "12.35".
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                    End If
                Else
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                        Else
                            Text67.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                            MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                        End If
                    Else
                        If Optkind4.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "####0.0000")
                            Else
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPUDR").Value, "######0.00")
                            End If
                        Else
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPINV").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                            Else
                                Text67.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                                MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                            End If
                        End If
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' The line amount is quantity times the displayed price, rounded to 2 decimals
                ' before it is added to TAMT. Format with "##########" turns 0 into an empty
                ' string, so MQUP = "" is read as 0. Under OptKind1 a null UPCBC skips both steps,
                ' which leaves Text68 with the previous row's width.
                If OptKind1.Checked = True Then
                    If Not IsDBNull(Rs4.Fields("UPCBC").Value) Then
                        Text68.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * IIf(MQUP = "", 0, MQUP)), "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                Else
                    If OptKind3.Checked = True Then
                        Text68.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * IIf(MQUP = "", 0, MQUP)), "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    Else
                        Text68.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * IIf(MQUP = "", 0, MQUP)), "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                End If
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                ' MDLR is one fixed text measured once per row. Its width FldLen9 is set aside in
                ' front of both the unit price and the amount columns.
                Text69.Text = g.MeasureString(MDLR, XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                ' Under OptKind1 the rows get their ITMREC numbers a second time, in the same
                ' index order as the first numbering.
                If OptKind1.Checked = True Then Rs4.Fields("ITMREC").Value = PIRECNO : Rs4.Update() : PIRECNO = PIRECNO + 1
                ' PINO keeps the order number of the row just measured before the cursor moves on.
                PINO = Rs4.Fields("PINO").Value
                Rs4.MoveNext()
                If Not Rs4.EOF Then
                    ' When the next row belongs to another order, that row also gets the OTL1
                    ' order banner. It is later printed as a separate line above the row, so each
                    ' order group begins with its own heading.
                    If Rs4.Fields("PINO").Value <> OPINO Then
                        OPINO = Rs4.Fields("PINO").Value : PINO = Rs4.Fields("PINO").Value
                        If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                        Else
                            Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                        End If
                        Rs4.Update()
                    End If
                End If
            End While
            ' The sum of all column widths, with FldLen9 counted twice because MDLR comes before
            ' two columns.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2)
            ' 10773 twips is the usable line width that the columns and their margins must fit
            ' into.
            CacalWidth = 10773
            ' DifLen is the spare width left for margins. For example, 10773 minus a total of 9000
            ' minus 18 gives 1755.
            DifLen = CacalWidth - TtlWidth - 18
            If DifLen >= 14 Then
                ' With no single-number option, or for RT with OptRmk0, columns 2 and 3 both
                ' exist, so the spare width is shared by 7 columns with 2 sides each. Otherwise
                ' they are merged and 6 are used. For example, 1755 divided by 6 and by 2 gives
                ' EaMLen 146.
                If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False _
                    And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                    EaMLen = Int(DifLen / 7 / 2)
                Else
                    If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                        EaMLen = Int(DifLen / 7 / 2)
                    Else
                        EaMLen = Int(DifLen / 6 / 2)
                    End If
                End If
                ' A margin under 20 twips means the font is too large. FONTSZ drops by 0.5 and
                ' DifLen is zeroed so the loop runs again. For example, DifLen 155 gives EaMLen
                ' 12, which causes a retry at 10.5 points.
                If EaMLen < 20 Then FONTSZ = FONTSZ - 0.5 : DifLen = 0 Else EaMLen = EaMLen
            Else
                ' A negative or near-zero DifLen means the columns themselves overflow, so the
                ' font shrinks with no margin calculated.
                FONTSZ = FONTSZ - 0.5
            End If
        End While
        If BTL1WIDTH <= 10750 Then FONTSZ2 = FONTSZ2
        ' Title lines wider than 10750 twips at the body font are remeasured at FONTSZ2 minus
        ' half-point steps. The loop stops once they fit or the size reaches 8. For example, a
        ' title of 11200 twips at 11 points is tried at 10.5, then at 10, and so on.
        If BTL1WIDTH > 10750 Then
            If FONTSZ2 > 8 Then
                FONTSZ2 = FONTSZ2 - 0.5 : BTLOK = 0
                While BTLOK <= 0
                    BTL1WIDTH = 0 : BTLLEN = 0 : Rs4.MoveFirst()
                    BtlFont = New Font("TIMES NEW ROMAN", FONTSZ2, FontStyle.Bold)
                    While Not Rs4.EOF
                        If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Trim(Rs4.Fields("BTL1").Value) <> "" Then BTLLEN = g.MeasureString(Rs4.Fields("BTL1").Value, BtlFont).Width * 15 Else BTLLEN = 0
                        If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                        Rs4.MoveNext()
                    End While
                    If BTL1WIDTH > 10750 And FONTSZ2 > 8 Then FONTSZ2 = FONTSZ2 - 0.5 Else BTLOK = 1
                End While
            Else
                ' If FONTSZ2 is already 8 or less, it is simply set to 8, so the title font is
                ' never smaller than 8 points.
                FONTSZ2 = 8
            End If
        End If
        ' Layout runs left to right from x = 250. Each FldPnt is a vertical rule and each FldChr
        ' is where text starts. EaMLen is added on both sides of each column. For example, with
        ' EaMLen 146 and FldLen1 400: FldChr1 is 399, FldPnt2 is 945 and FldChr2 is 1093.
        FldPnt1 = 250 : FldChr1 = FldPnt1 + 3 + EaMLen : FldPnt2 = FldChr1 + FldLen1 + EaMLen : FldChr2 = FldPnt2 + 2 + EaMLen
        ' The same test used for the margin divisor decides whether column 3 has its own rule and
        ' width.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False _
            And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            FldPnt3 = FldChr2 + FldLen2 + EaMLen : FldChr3 = FldPnt3 + 2 + EaMLen : FldPnt4 = FldChr3 + FldLen3 + EaMLen
        Else
            If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked = True Then
                FldPnt3 = FldChr2 + FldLen2 + EaMLen : FldChr3 = FldPnt3 + 2 + EaMLen : FldPnt4 = FldChr3 + FldLen3 + EaMLen
            Else
                ' With columns 2 and 3 merged, FldPnt3 sits on FldPnt2, so the rule falls on the
                ' same place. FldLen3 is zeroed, and FldPnt4 is placed after the width of column 2
                ' alone.
                FldPnt3 = FldPnt2 : FldChr3 = FldPnt3 + 2 + EaMLen : FldLen3 = 0 : FldPnt4 = FldChr3 + FldLen2 + EaMLen
            End If
        End If
        ' Quantity and unit share one ruled cell: FldChr6 follows straight after the quantity
        ' text, 2 twips apart, and there is no rule between them.
        FldChr4 = FldPnt4 + 2 + EaMLen : FldPnt5 = FldChr4 + FldLen4 + EaMLen : FldChr5 = FldPnt5 + 2 + EaMLen - 2 : FldChr6 = FldChr5 + FldLen5 + 2
        ' The unit price cell starts with the MDLR text at FldChr7, and the price follows it at
        ' FldChr8. The amount cell below repeats the same pattern with FldChr9 and FldChr10.
        FldPnt6 = FldChr6 + FldLen6 + EaMLen : FldChr7 = FldPnt6 + 2 + EaMLen - 2 : FldChr8 = FldChr7 + FldLen9 + 2
        FldPnt7 = FldChr8 + FldLen7 + EaMLen : FldChr9 = FldPnt7 + 2 + EaMLen - 2 : FldChr10 = FldChr9 + FldLen9 + 2
        FldPnt8 = FldChr10 + FldLen8 + EaMLen
        ' The printer is chosen only on the first print, while FSTPRT is "Y". A dialog result
        ' other than OK, which is 1, sets FSTPRT to "STOP" and cancels the job.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N" : ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' PrintUIEntry with /y makes the chosen printer the Windows default. Quotes are
                ' removed from the name so they cannot break the quoted argument. The shell call
                ' waits for it to finish before a new Printer object is made, so that object binds
                ' to the new default.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(ChoPrinter, """", "")), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If
        ' On cancel no page is printed. The recordset and connection are closed and only the
        ' CmdEnd button is left, placed and sized by ScrRate and ScrRate2.
        If FSTPRT = "STOP" Then
            Rs4.Close() : Conn4.Close()
            RsOp4 = "N" : ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = ScrRate * 2500
            CmdEnd.Left = ScrRate2 * 2000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 5600
        Else
            ' PAGEHIGH is the body height in twips that item lines may use: 14000 with OptPaper0
            ' checked and 13000 otherwise. PAGEREST counts down from it as lines are used.
            HAVEPRT = "N" : If OptPaper0.Checked = True Then PAGEHIGH = 14000 Else PAGEHIGH = 13000
            PAGEREST = PAGEHIGH
            ' CX and CY start at the top-left print position. Pag counts pages from 1. Rect set to
            ' 1 picks the header branch in the loop below.
            CX = 250 : CY = 400 : Printer.FontName = "TIMES NEW ROMAN" : Printer.DrawStyle = 0 : Rect = 1 : Pag = 1 : e = 1
            ' Printing follows ITMREC, the numbering done above. The one exception is STA, STB and
            ' STM with TaxIndex "Y", which use the BRCN index. Requery reloads the rows so the
            ' saved ITMREC and OTL1 values are seen.
            If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                If TaxIndex = "Y" Then
                    Rs4.Requery()
                    Rs4.Index = "BRCN"
                Else
                    Rs4.Requery()
                    Rs4.Index = "ITMREC"
                End If
            Else
                Rs4.Requery()
                Rs4.Index = "ITMREC"
            End If
            Rs4.MoveFirst()
            While Not Rs4.EOF
                ' Rows with a quantity of 0 are skipped entirely and add no lines.
                If Rs4.Fields("PSHQTY").Value <> 0 Then
                    ' TtlLin counts the printed lines this item needs. It starts at 1 for the
                    ' first description line, plus extra description lines, brand lines and
                    ' tax-number lines.
                    TtlLin = 1
                    ' OMK3 is the order banner, cut to 70 characters. OMK and OMK2 are the two
                    ' title lines, cut to 90 characters and used only for STA, STB and STM.
                    If Not IsDBNull(Rs4.Fields("OTL1").Value) AndAlso Rs4.Fields("OTL1").Value <> "" Then OMK3 = Mid(Rs4.Fields("OTL1").Value, 1, 70) Else OMK3 = ""
                    If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                        If Not IsDBNull(Rs4.Fields("BTL1").Value) AndAlso Rs4.Fields("BTL1").Value <> "" Then OMK = Mid(Rs4.Fields("BTL1").Value, 1, 90) Else OMK = ""
                        If Not IsDBNull(Rs4.Fields("BTL2").Value) AndAlso Rs4.Fields("BTL2").Value <> "" Then OMK2 = Mid(Rs4.Fields("BTL2").Value, 1, 90) Else OMK2 = ""
                    Else
                        OMK = "" : OMK2 = ""
                    End If
                    ' Only descriptions 2 to 10 add lines, because the first shares the item's
                    ' base line. For example, DES1 to DES3 filled gives TtlLin 3 so far.
                    For f = 1 To 10
                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(f, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(f, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(f, "##")
                        Else
                            DESVAR1 = "DES" & Format(f, "##")
                        End If
                        If f > 1 Then If Not IsDBNull(Rs4.Fields(DESVAR1).Value) AndAlso Trim(Rs4.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                    Next
                    ' BndLin is decided again from the final column width. The NCMPI form never
                    ' prints a brand line.
                    If ProSinMdl01.CaseType = "ELBEFEN" Or (ProSinMdl01.CaseType = "VELNETRO" And PRTFORM = "PIFBND") Then
                        If OptBnd1.Checked = True Then
                            If Not IsDBNull(Rs4.Fields("FBND").Value) Then
                                Text64.Text = g.MeasureString(Trim(Rs4.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15
                            Else
                                Text64.Text = 0
                            End If
                            If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) : BndLin = 1 Else BndLin = 1
                        Else
                            BndLin = 0
                        End If
                    Else
                        If PRTFORM = "NCMPI" Then
                            BndLin = 0
                        Else
                            If OptBnd1.Checked = True Then
                                If Not IsDBNull(Rs4.Fields("BRAND").Value) Then
                                    Text64.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value & "") & Trim(Rs4.Fields("MODELA").Value & "") & Trim(Rs4.Fields("MODELB").Value & "") & Trim(Rs4.Fields("YEA").Value & ""), XFont).Width * 15
                                    Text610.Text = g.MeasureString(Trim(Rs4.Fields("BRAND").Value & "") & Trim(Rs4.Fields("MODELA").Value & ""), XFont).Width * 15
                                    Text611.Text = g.MeasureString(Trim(Rs4.Fields("MODELB").Value & "") & Trim(Rs4.Fields("YEA").Value & ""), XFont).Width * 15
                                Else
                                    Text64.Text = 0 : Text610.Text = 0 : Text611.Text = 0
                                End If
                                BndLin = 0
                                ' A joined brand that fits within FldLen4 takes 1 line, and a
                                ' wider one takes 2, matching the split chosen while measuring. An
                                ' empty brand takes 0.
                                If Text64.Text > 0 Then If CDbl(Text64.Text) <= FldLen4 Then BndLin = 1 Else BndLin = 2
                            Else
                                BndLin = 0
                            End If
                        End If
                    End If
                    TtlLin = TtlLin + BndLin
                    ' For RT, a nonblank NCMNBR adds a tax-number line. On the NCMPI form this
                    ' also needs OptBnd1 checked.
                    If ProSinMdl01.CaseType = "RT" Then
                        If PRTFORM = "NCMPI" Then
                            If OptBnd1.Checked = True Then
                                If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then NcmLin = 1 Else NcmLin = 0
                            Else
                                NcmLin = 0
                            End If
                        Else
                            If Trim(Rs4.Fields("NCMNBR").Value) <> "" Then NcmLin = 1 Else NcmLin = 0
                        End If
                    Else
                        NcmLin = 0
                    End If
                    TtlLin = TtlLin + NcmLin
                    ' For ELLEVAN with Text511 set to "Y", a nonblank NCMNBR adds one more line.
                    ' The & "" lets a null value count as blank.
                    If ProSinMdl01.CaseType = "ELLEVAN" And Text511.Text = "Y" Then
                        If Trim(Rs4.Fields("NCMNBR").Value & "") <> "" Then NcmLin = 1 Else NcmLin = 0
                    Else
                        NcmLin = 0
                    End If
                    TtlLin = TtlLin + NcmLin
                    ' TOPRINT decides if the current page is drawn. OptPage1 prints from page
                    ' Text57 onward, OptPage2 prints only page Text57, and anything else prints
                    ' every page. Pages left out are still laid out, so page numbers and breaks
                    ' stay the same. HAVEPRT records that at least one page was drawn.
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then
                            TOPRINT = "Y" : HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        If OptPage2.Checked = True Then
                            If Pag = Text57.Text Then
                                TOPRINT = "Y" : HAVEPRT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y" : HAVEPRT = "Y"
                        End If
                    End If
                    ' When Rect is 1 the page and column headers are drawn first. This is followed
                    ' by any title lines, and the current row is handed to FldKind with MTIT "1"
                    ' and xxi = e.
                    If Rect = 1 Then
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY
                        ' EngTitle gets MTIT "0" on page 1 and "1" on later pages.
                        If Pag = 1 Then MTIT = "0" : EngTitle() Else MTIT = "1" : EngTitle()
                        Printer.CurrentX = FldPnt1
                        ' The column header row starts 400 twips below where EngTitle left the
                        ' Printer, and is 300 twips high.
                        Printer.CurrentY = CY + 300 : LINH = 300 : CY = Printer.CurrentY + 100
                        Printer.DrawWidth = 4
                        ' The outer frame of the header row is drawn thick (width 4) and the
                        ' column rules thin (width 2), at the rule positions worked out above.
                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.Line(FldPnt1, CY, FldPnt8, CY)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                        End If
                        ClmTle()
                        ' Page 1 alone gets the Text820 and Text821 lines, each reducing PAGEREST
                        ' by one line height.
                        If Pag = 1 Then
                            If Trim(Text820.Text) <> "" Then
                                CY = CY + LINH : LINH = 300 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                ' The line is centred across the table width minus 10 twips. For
                                ' example, with rules at 250 and 10500 and a text 3000 wide, x is
                                ' (10500 - 250 - 10 - 3000) / 2 = 3620.
                                Printer.CurrentX = ((FldPnt8 - FldPnt1 - 10 - (g.MeasureString(Text820.Text, XFont).Width * 15)) / 2) : Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print(Text820.Text)
                                PAGEREST = PAGEREST - LINH
                                If Trim(Text821.Text) <> "" Then
                                    CY = CY + LINH
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                    Printer.CurrentX = ((FldPnt8 - FldPnt1 - 10 - (g.MeasureString(Text821.Text, XFont).Width * 15)) / 2) : Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then Printer.Print(Text821.Text)
                                    Printer.DrawWidth = 2
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + LINH
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                    PAGEREST = PAGEREST - LINH
                                Else
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 2
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                End If
                            End If
                        End If
                        ' Text874 heads every page from the unit price rule FldPnt6 and is
                        ' repeated after each page break below.
                        If IsDBNull(Text874.Text) = False And Trim(Text874.Text) <> "" Then
                            CY = CY + LINH : LINH = 300 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.CurrentX = FldPnt6 : Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(Text874.Text)
                            Printer.DrawWidth = 2
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                            PAGEREST = PAGEREST - LINH
                        End If
                        ' The order banner gets its own boxed line starting at the column 2 rule.
                        If OMK3 <> "" Then
                            CY = CY + LINH : LINH = 300 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(OMK3)
                            Printer.DrawWidth = 2
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                            PAGEREST = PAGEREST - LINH
                        End If
                        ' Title lines use the FONTSZ2 size found above. OMK is not closed with a
                        ' bottom rule when OMK2 follows, so both lines sit in one box.
                        If OMK <> "" Then
                            CY = CY + LINH : LINH = 300 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.CurrentX = FldPnt1 + 150 : Printer.CurrentY = CY : Printer.FontSize = FONTSZ2
                            If TOPRINT = "Y" Then Printer.Print(OMK)
                            Printer.DrawWidth = 2
                            If TOPRINT = "Y" And Trim(OMK2) = "" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                            PAGEREST = PAGEREST - LINH
                        End If
                        If OMK2 <> "" Then
                            CY = CY + LINH : LINH = 300 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.CurrentX = FldPnt1 + 150 : Printer.CurrentY = CY : Printer.FontSize = FONTSZ2
                            If TOPRINT = "Y" Then Printer.Print(OMK2)
                            Printer.DrawWidth = 2
                            If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                            PAGEREST = PAGEREST - LINH
                        End If
                        ' FldKind prints the row with MTIT "1", taking the current line through
                        ' xxi. The rule drawn after it closes the header block.
                        MTIT = "1" : xxi = e : FldKind()
                        Printer.DrawWidth = 2
                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt8, CY)
                        Rs4.MoveNext()
                    Else
                        ' For each further row, its TtlLin lines are printed one at a time, and a
                        ' page break is forced whenever the next line will not fit in PAGEREST.
                        Dim lp As Integer = TtlLin
                        For e = 1 To lp
                            xxi = e
                            If e = 1 Then
                                ' The first line of an item needs room for itself plus its banner
                                ' and title lines. A banner or title is then never left at a page
                                ' bottom apart from its item. For example, with LINH 300 and OMK3
                                ' and OMK set, 900 twips are needed.
                                OmkLin = LINH : If OMK3 <> "" Then OmkLin = OmkLin + LINH
                                If OMK <> "" Then OmkLin = OmkLin + LINH
                                If OMK2 <> "" Then OmkLin = OmkLin + LINH
                            Else
                                OmkLin = LINH
                            End If
                            If PAGEREST >= OmkLin Then
                                If e = 1 Then
                                    If OMK3 <> "" Then
                                        LINH = 300
                                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY
                                        If TOPRINT = "Y" Then Printer.Print(OMK3)
                                        Printer.DrawWidth = 2
                                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                        CY = CY + LINH : PAGEREST = PAGEREST - LINH
                                    End If
                                    If OMK <> "" Then
                                        LINH = 300
                                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                                        If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY : Printer.FontSize = FONTSZ2
                                        If TOPRINT = "Y" Then Printer.Print(OMK)
                                        Printer.DrawWidth = 2
                                        If TOPRINT = "Y" And Trim(OMK2) = "" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                        CY = CY + LINH : PAGEREST = PAGEREST - LINH
                                    End If
                                End If
                                If e = 1 And OMK2 <> "" Then
                                    LINH = 300
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                    Printer.CurrentX = FldPnt1 + 150 : Printer.CurrentY = CY : Printer.FontSize = FONTSZ2
                                    If TOPRINT = "Y" Then Printer.Print(OMK2)
                                    Printer.DrawWidth = 2
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                    CY = CY + LINH : PAGEREST = PAGEREST - LINH
                                End If
                                ' CY and LINH are fixed before FldKind is called with MTIT "2",
                                ' which prints line xxi of the current row at CY.
                                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : CY = Printer.CurrentY : LINH = 300
                                MTIT = "2" : xxi = e : FldKind()
                            Else
                                e = e - 1 : xxi = e
                                Printer.DrawWidth = 4 : Printer.FontBold = True
                                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                ' The page is closed with a thick rule, and the bold page number
                                ' is printed just under it.
                                CY = CY + 10 : Printer.CurrentY = CY : Printer.FontSize = FONTSZ : Printer.FontBold = True
                                ' The page number is right-aligned 300 twips inside the last rule.
                                Printer.CurrentX = FldPnt8 - (g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15) - 300
                                If TOPRINT = "Y" Then Printer.Print("PAGE   " & Format(Pag, "####"))
                                Printer.FontBold = False
                                Printer.DrawWidth = 2 : Pag = Pag + 1
                                ' Position and remaining height return to the top of a fresh page.
                                ' NewPage is only called when this page was drawn, so pages left
                                ' out produce no blank sheets.
                                CX = 250 : CY = 400 : PAGEREST = PAGEHIGH
                                If TOPRINT = "Y" Then Printer.NewPage()
                                ' TOPRINT is worked out again for the new page number with the
                                ' same page-range rule as above.
                                If OptPage1.Checked = True Then
                                    If Pag >= Text57.Text Then
                                        TOPRINT = "Y"
                                    Else
                                        TOPRINT = "N"
                                    End If
                                Else
                                    If OptPage2.Checked = True Then
                                        If Pag = Text57.Text Then
                                            TOPRINT = "Y"
                                        Else
                                            TOPRINT = "N"
                                        End If
                                    Else
                                        TOPRINT = "Y"
                                    End If
                                End If
                                ' Continuation pages get EngTitle with MTIT "1", the column
                                ' header, and Text874 again. PAGTRN "Y" marks that a page turn
                                ' happened.
                                MTIT = "1" : EngTitle() : PAGTRN = "Y"
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY + 300 : LINH = 300 : CY = Printer.CurrentY + 100
                                Printer.DrawWidth = 4
                                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH) : Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                Printer.DrawWidth = 2
                                If TOPRINT = "Y" Then Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                If TOPRINT = "Y" Then Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                If TOPRINT = "Y" Then Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                If TOPRINT = "Y" Then Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                If TOPRINT = "Y" Then Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                If TOPRINT = "Y" Then Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                ClmTle()
                                If IsDBNull(Text874.Text) = False And Trim(Text874.Text) <> "" Then
                                    CY = CY + LINH : LINH = 300 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : Printer.DrawWidth = 4
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                    Printer.CurrentX = FldPnt6 : Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then Printer.Print(Text874.Text)
                                    Printer.DrawWidth = 2
                                    If TOPRINT = "Y" Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                    PAGEREST = PAGEREST - LINH
                                End If
                                ' CY moves below the last header line, ready for the retried item
                                ' line.
                                CY = CY + LINH
                            End If
                        Next
                        ' The row is left only after all of its lines have been printed, across
                        ' however many pages they took.
                        Rs4.MoveNext()
                    End If
                Else
                    Rs4.MoveNext()
                End If
            End While
            ' The last page gets a thick closing rule under its final line.
            If TOPRINT = "Y" Then
                Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt8, CY)
            End If
            ' InvP3 runs for every form except PRCPRT, after the item table and while the Printer
            ' page is still open.
            If PRTFORM <> "PRCPRT" Then InvP3()
            Rs4.Close() : Conn4.Close()
            ' EndDoc sends the job only if some page was actually drawn, so a page range that
            ' matched nothing sends nothing to the printer.
            RsOp4 = "N" : If HAVEPRT = "Y" Then Printer.EndDoc()
            ControlHide()
            CmdEnd.Visible = True
            ' The completion message goes on the CmdEnd button, which is sized and placed through
            ' the ScrRate factors like the cancel message.
            CmdEnd.Text = "印好了, 請點一下這裏 !!"
            CmdEnd.Top = ScrRate * 1750 : CmdEnd.Left = ScrRate2 * 1500
            CmdEnd.Height = ScrRate * 500 : CmdEnd.Width = ScrRate2 * 2000
        End If
    End Sub
End Class
