' Prints one line of an item row on a customer invoice or credit note through the Printer object,
' for layout MTIT "1" or "2"; both branches run the same steps. Each call draws the row's vertical
' rules, fills the text columns FLD1 to FLD11 from the current Rs1 record according to the line
' index xxi, prints them at CY, then advances CY and lowers PAGEREST by LINH. The layout assumes
' xxi counts up from 1 to TtlLin on the same record: the first line sets the index, quantity and
' number columns, middle lines carry DESPn descriptions, and the last BndLin lines carry brand,
' model and year text. Factory, pack, price and subtotal columns are filled on the line that
' closes the item, and only the MTIT "1" branch also counts rows in Rect.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    'DESCRIPTION:   SUBRUTINA PARA IMPRIMIR LAS DESCRIPCIONES EN LAS FACTURAS Y NOTAS DE CREDITO DE CLIENTES
    '------------------------------------------------------------------------------------------------
    'VARIABLES DE LA SUBRUTINA
    '------------------------------------------------------------------------------------------------
    'DESCRIPTION
    'MTIT                               'VARIABLE CON EL MODELO QUE SE VA A IMPRIMIR FACTURA O NOTA
    'TOPRINT                            'VARIABLE PARA VER SI SE OCULTAN O NO LAS LINEAS
    'FONTSZ                             'VARIABLE TAMAÑO LETRA
    'FldPnt1                            'VARIABLE PUNTO 1 EN LA LINEA
    'FldPnt2                            'VARIABLE PUNTO 2 EN LA LINEA
    'FldPnt3                            'VARIABLE PUNTO 3 EN LA LINEA
    'FldPnt4                            'VARIABLE PUNTO 4 EN LA LINEA
    'FldPnt5                            'VARIABLE PUNTO 5 EN LA LINEA
    'FldPnt6                            'VARIABLE PUNTO 6 EN LA LINEA
    'FldPnt7                            'VARIABLE PUNTO 7 EN LA LINEA
    'FldPnt8                            'VARIABLE PUNTO 8 EN LA LINEA
    'FldPnt9                            'VARIABLE PUNTO 9 EN LA LINEA
    'FldPnt10                           'VARIABLE PUNTO 10 EN LA LINEA
    'FldPnt11                           'VARIABLE PUNTO 11 EN LA LINEA
    'OptIndex1                          'VARIABLE PARA MANDAR EN INDICATIVO EL RECORD O NO
    'FLD1                               'VARIABLE PARA EL RECORD O INDICATIVO
    'FLD2                               'VARIABLE PARA LA CANTIDAD
    'FLD3                               'VARIABLE PARA EL NUMERO 1
    'FLD4                               'VARIABLE PARA EL NUMERO 2
    'FLD5                               'VARIABLE PARA LA DESCRIPCION EN EL MENSAJE
    'FLD6                               'VARIABLE PARA EL FABRICANTE
    'FLD7                               'VARIABLE PARA LA CAJA/PRECIO CAJA
    'FLD8                               'VARIABLE PARA EL PRECIO FOR
    'FLD9                               'VARIABLE PARA EL PRECIO FOB
    'FLD10                              'VARIABLE PARA EL PRECIO CIF
    'FLD11                              'VARIABLE PARA EL SUBTOTAL
    'PAGEREST                           'VARIABLE PARA EL TOTAL DE LINEAS POSIBLES EN UNA PAGINA
    '------------------------------------------------------------------------------------------------
    'VARIABLES DE LA TABLA DE RECORDSET
    '------------------------------------------------------------------------------------------------
    'BRAND                              'VARIABLE MARCA DEL ITEM
    'MODELA                             'VARIABLE MODELO DEL ITEM
    'MODELB                             'VARIABLE MODELO DEL ITEM
    'YEA                                'VARIABLE AÑO DEL ITEM
    'DESP1, DESP2 ...                   'VARIABLE DESCRIPCIONES ADICIONALES
    'QTY                                'VARAIBLE CON EL NUMERO DE CANTIDADES DEL ITEM
    'NBR                                'VARIABLE DEL NUMERO INICIAL
    'OURNBR                             'VARIABLE DEL NUMERO 2 O NUMX
    'FCTYNBR                            'VARIABLE DEL NUMERO DE LA FABRICA
    'PINBR                              'VARIABLE DEL NUMERO ORIGINAL
    'FCTY                               'VARIABLE FABRICANTE DEL ITEM
    'CFOR                               'VARIABLE DE PRECIO FOR DEL ITEM
    'CFOB                               'VARIABLE DE PRECIO FOB DEL ITEM
    'CCIF                               'VARIABLE DE PRECIO CIF DEL ITEM
    'SAMT                               'VARIABLE DE NETO DEL ITEM
    '------------------------------------------------------------------------------------------------
    Sub SppFldKind()
        ' One call prints one physical line of the current item; xxi picks which line (1 is the
        ' header line with the numbers, higher values are description or band lines), TtlLin is
        ' how many lines the item takes, and BndLin is how many of the last ones hold brand and
        ' model text.
        If MTIT = "1" Then        'VERIFICA SI LA FACTURA ES INDIVIDUAL POR MODELO
            'IMPRIME LAS LINEAS VERTICALES A MITAD DE LA PAGINA Y AL FINAL
            If TOPRINT = "Y" Then
                ' The outer rules at FldPnt1 and FldPnt12 span CY to CY + LINH, so stacked calls
                ' join into continuous borders; with TOPRINT other than "Y" nothing is drawn, yet
                ' the row height is still consumed at the end.
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH)
            End If
            ' The inner separators FldPnt2 through FldPnt11 split the row into the eleven FLD
            ' columns, under the same TOPRINT test as the outer rules.
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
                Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
            End If
            ' XFont is rebuilt at FONTSZ so that g.MeasureString, used below for right alignment,
            ' measures at the size the Printer prints with; changing one size without the other
            ' shifts the right-aligned columns.
            XFont = New Font("Times New Roman", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' Only the first line (xxi = 1) loads the index, quantity and number columns from Rs1;
            ' the blocks further down blank FLD1 to FLD4 on later description and band lines.
            If xxi = 1 Then
                ' OptIndex1 chooses which record counter heads the row: CSREC as stored, or ITMREC
                ' through the "####" picture; either way a period follows, so ITMREC 7 prints as
                ' "7.".
                If OptIndex1.Checked Then
                    FLD1 = Rs1!CSREC & "."
                Else
                    FLD1 = Format(Rs1!ITMREC, "####") & "."
                End If
                ' The "#" picture adds no padding or leading zeros, so a quantity of 25 prints as
                ' "25" and a zero quantity as an empty string.
                FLD2 = Format(Rs1!QTY, "#######")
                ' The option buttons are tested in a fixed order and the first checked one wins:
                ' OptNbr10 prints no numbers, OptNbr1 to OptNbr3 print one number, OptNbr4 to
                ' OptNbr9 print a pair, and with none checked PINBR alone is used. For example
                ' OptNbr5 gives FLD3 = PINBR and FLD4 = OURNBR.
                If OptNbr10.Checked Then
                    FLD3 = ""
                    FLD4 = ""
                Else
                    If OptNbr1.Checked Then
                        FLD3 = Rs1!NBR
                        FLD4 = ""
                    Else
                        If OptNbr2.Checked Then
                            FLD3 = Rs1!OURNBR
                            FLD4 = ""
                        Else
                            If OptNbr3.Checked Then
                                FLD3 = Rs1!FCTYNBR
                                FLD4 = ""
                            Else
                                If OptNbr4.Checked Then
                                    FLD3 = Rs1!PINBR
                                    FLD4 = Rs1!NBR
                                Else
                                    If OptNbr5.Checked Then
                                        FLD3 = Rs1!PINBR
                                        FLD4 = Rs1!OURNBR
                                    Else
                                        If OptNbr6.Checked Then
                                            FLD3 = Rs1!PINBR
                                            FLD4 = Rs1!FCTYNBR
                                        Else
                                            If OptNbr7.Checked Then
                                                FLD3 = Rs1!NBR
                                                FLD4 = Rs1!OURNBR
                                            Else
                                                If OptNbr8.Checked Then
                                                    FLD3 = Rs1!NBR
                                                    FLD4 = Rs1!FCTYNBR
                                                Else
                                                    If OptNbr9.Checked Then
                                                        FLD3 = Rs1!OURNBR
                                                        FLD4 = Rs1!FCTYNBR
                                                    Else
                                                        FLD3 = Rs1!PINBR
                                                        FLD4 = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Tags FLD3 in ExpTableStru.Fld2Nbr by its run of leading zeros, testing the
                ' longest prefix first so the largest count wins; "NUM5" therefore covers five or
                ' more zeros. Non-numeric or empty text is "CHR", as is a number with no leading
                ' zero. Example: "00123" fails the five, four and three zero tests, but its first
                ' two characters are "00", so it becomes "NUM2"; "0" matches only the
                ' one-character test and becomes "NUM".
                If IsNumeric(FLD3) Then
                    If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                        ExpTableStru.Fld2Nbr = "NUM5"
                    Else
                        If Trim(Mid(FLD3, 1, 4)) = "0000" Then
                            ExpTableStru.Fld2Nbr = "NUM4"
                        Else
                            If Trim(Mid(FLD3, 1, 3)) = "000" Then
                                ExpTableStru.Fld2Nbr = "NUM3"
                            Else
                                If Trim(Mid(FLD3, 1, 2)) = "00" Then
                                    ExpTableStru.Fld2Nbr = "NUM2"
                                Else
                                    If Trim(Mid(FLD3, 1, 1)) = "0" Then
                                        ExpTableStru.Fld2Nbr = "NUM"
                                    Else
                                        ExpTableStru.Fld2Nbr = "CHR"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ExpTableStru.Fld2Nbr = "CHR"
                End If
                ' Same classification for FLD4 into ExpTableStru.Fld3Nbr; when the chosen option
                ' leaves FLD4 empty, IsNumeric fails and the tag is "CHR".
                If IsNumeric(FLD4) Then
                    If Trim(Mid(FLD4, 1, 5)) = "00000" Then
                        ExpTableStru.Fld3Nbr = "NUM5"
                    Else
                        If Trim(Mid(FLD4, 1, 4)) = "0000" Then
                            ExpTableStru.Fld3Nbr = "NUM4"
                        Else
                            If Trim(Mid(FLD4, 1, 3)) = "000" Then
                                ExpTableStru.Fld3Nbr = "NUM3"
                            Else
                                If Trim(Mid(FLD4, 1, 2)) = "00" Then
                                    ExpTableStru.Fld3Nbr = "NUM2"
                                Else
                                    If Trim(Mid(FLD4, 1, 1)) = "0" Then
                                        ExpTableStru.Fld3Nbr = "NUM"
                                    Else
                                        ExpTableStru.Fld3Nbr = "CHR"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ExpTableStru.Fld3Nbr = "CHR"
                End If
                ' The first line starts with DESP1 trimmed; the band-line section below can still
                ' replace it when TtlLin - BndLin is 0, because xxi 1 is then already past the
                ' description rows.
                FLD5 = Trim(Rs1!DESP1)
                ' An item that fits on one line gets its closing columns here; otherwise they are
                ' blanked so that only the line ending the item carries factory, pack, prices and
                ' subtotal.
                If TtlLin <= 1 Then
                    FLD6 = Rs1!FCTY
                    ' FLD7 is built only when QNTY and PACK are both non-null and non-zero, as
                    ' QNTY over PACK: QNTY 12 with PACK 2.5 gives "12/2.5", and PACK 2 gives
                    ' "12/2.0" through the "#0.0##" picture.
                    If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                        FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                    Else
                        FLD7 = ""
                    End If
                    ' CFOR, CFOB, CCIF and SAMT are not read from Rs1 here; they are taken from
                    ' shared state as they stand, so they have to hold this item's values before
                    ' the call.
                    FLD8 = CFOR
                    FLD9 = CFOB
                    FLD10 = CCIF
                    FLD11 = SAMT
                Else
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                    FLD11 = ""
                End If
            End If
            ' With no band lines, xxi from 2 to TtlLin prints the DESPn field matching xxi, and
            ' the last of them also carries the closing columns. Example: TtlLin 3 prints DESP1,
            ' then DESP2 with blank prices, then DESP3 with factory, pack, prices and subtotal.
            If BndLin = 0 Then
                If (xxi > 1 And xxi <= (TtlLin - BndLin)) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    FLD4 = ""
                    ' The field name is built from xxi, so xxi 3 gives "DESP3" and xxi 12 gives
                    ' "DESP12"; Rs1 needs a column of that name for every xxi reached.
                    DESVAR1 = "DESP" + Format(xxi, "##")
                    ' FLD5 to FLD11 are reassigned only when that description has text; otherwise
                    ' they keep the values they held before this call while FLD1 to FLD4 stay
                    ' blank.
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' xxi below TtlLin is a middle line with only the description; xxi equal
                        ' to TtlLin closes the item and adds the same factory, pack, price and
                        ' subtotal columns as the single-line case.
                        If xxi < TtlLin Then
                            FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                            FLD11 = ""
                        Else
                            FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                            FLD6 = Rs1!FCTY
                            If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                                FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                            Else
                                FLD7 = ""
                            End If
                            FLD8 = CFOR
                            FLD9 = CFOB
                            FLD10 = CCIF
                            FLD11 = SAMT
                        End If
                    End If
                End If
            Else
                ' With band lines, description rows stop at TtlLin - BndLin and never carry
                ' prices, since the closing columns move to the last band line. Example: TtlLin 5
                ' and BndLin 2 give DESP1, DESP2 and DESP3 on xxi 1 to 3.
                If (xxi > 1 And xxi <= (TtlLin - BndLin)) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    FLD4 = ""
                    DESVAR1 = "DESP" + Format(xxi, "##")
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                        FLD11 = ""
                    End If
                End If
                ' The last BndLin lines show brand and model text instead of a DESPn field. With
                ' BndLin 1 the single band line prints BRAND, MODELA, MODELB and YEA together with
                ' the closing columns; with BndLin 2 the first band line prints BRAND and MODELA,
                ' and the second prints MODELB and YEA with the closing columns. Continuing TtlLin
                ' 5, BndLin 2: xxi 4 prints brand and model A, xxi 5 prints model B, year and
                ' totals.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    FLD4 = ""
                    ' For a BndLin other than 1 or 2, this first band line only has FLD1 to FLD4
                    ' blanked; FLD5 to FLD11 are not reassigned here.
                    If xxi = (TtlLin - BndLin) + 1 Then
                        If BndLin = 1 Then
                            FLD5 = Trim(Rs1!BRAND) & " " & Trim(Rs1!MODELA) & " " & Trim(Rs1!MODELB) & " " & Trim(Rs1!YEA)
                            FLD6 = Rs1!FCTY
                            If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                                FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                            Else
                                FLD7 = ""
                            End If
                            FLD8 = CFOR
                            FLD9 = CFOB
                            FLD10 = CCIF
                            FLD11 = SAMT
                        End If
                        If BndLin = 2 Then
                            FLD5 = Trim(Rs1!BRAND) & " " & Trim(Rs1!MODELA)
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                            FLD11 = ""
                        End If
                    End If
                    ' With BndLin 1 this index equals TtlLin + 1, so while xxi stays within TtlLin
                    ' it is reached only for BndLin 2 or more.
                    If xxi = (TtlLin - BndLin) + 2 Then
                        FLD5 = Trim(Rs1!MODELB) & " " & Trim(Rs1!YEA)
                        FLD6 = Rs1!FCTY
                        If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                            FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                        Else
                            FLD7 = ""
                        End If
                        FLD8 = CFOR
                        FLD9 = CFOB
                        FLD10 = CCIF
                        FLD11 = SAMT
                    End If
                End If
            End If
            ' Right-aligned columns (FLD1, FLD2 and FLD8 to FLD11) start at the column's right
            ' edge FldChr + FldLen minus the measured width times 15, so the text ends on that
            ' edge; a width of 40 with FldChr8 1000 and FldLen8 800 starts at 1800 - 600 = 1200.
            ' The other columns start at their left edge FldChr.
            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)             'ASIGNA COLUMNA
            If TOPRINT = "Y" Then
                ' Each value is placed at CY + 10, a fixed offset below the row top, and CurrentY
                ' is set again before every Print because Print moves the current position on.
                Printer.CurrentY = (CY + 10)
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2 + FldLen2 - (g.MeasureString(FLD2, XFont).Width * 15)        'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                ' FontSize is reapplied before each field so every column prints at FONTSZ, the
                ' size XFont was measured with.
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                ' FLD3 to FLD7 are left-aligned at FldChr with no width measured, so long text is
                ' not cut at the next column.
                Printer.CurrentX = FldChr3                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8 + FldLen8 - (g.MeasureString(FLD8, XFont).Width * 15)        'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9 + FldLen9 - (g.MeasureString(FLD9, XFont).Width * 15)        'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                Printer.CurrentX = FldChr10 + FldLen10 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                Printer.CurrentX = FldChr11 + FldLen11 - (g.MeasureString(FLD11, XFont).Width * 15)
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)
            End If
            ''-------------------------------------------------------------------------------------------------------
            Rect = Rect + 1
            ''-------------------------------------------------------------------------------------------------------
            PAGEREST = PAGEREST - LINH                        'CANTIDAD DE LINEAS QUE NOS QUEDAN 
            ' Together with the PAGEREST decrease above, CY moves down one row height even when
            ' TOPRINT is not "Y", so row positions and remaining page space advance for hidden
            ' lines too.
            CY = CY + LINH
        End If
        '-------------------------------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------------------------
        '    SOLO BRAND MONTO X MARCA
        '-------------------------------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------------------------
        If MTIT = "2" Then        'VERIFICA SI LA FACTURA ES POR MARCA
            'IMPRIME LAS LINEAS VERTICALES A MITAD DE LA PAGINA Y AL FINAL
            If TOPRINT = "Y" Then
                ' The MTIT "2" branch repeats the MTIT "1" row logic step for step; its one
                ' difference is that it does not increment Rect at the end. Changes to column
                ' filling or alignment have to be made in both branches to keep the two layouts
                ' printing alike.
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH)
            End If
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
                Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
            End If
            ' XFont again matches FONTSZ so the right-aligned widths measured below agree with the
            ' printed size.
            XFont = New Font("Times New Roman", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' On the first line with OptIndex1 unchecked and ITMREC 105, FLD1 becomes "105."; a
            ' five-digit ITMREC still prints in full, as "####" does not truncate.
            If xxi = 1 Then
                If OptIndex1.Checked Then
                    FLD1 = Rs1!CSREC & "."
                Else
                    FLD1 = Format(Rs1!ITMREC, "####") & "."
                End If
                FLD2 = Format(Rs1!QTY, "#######")
                ' Same first-checked-wins chain: with OptNbr8 checked and no earlier one, FLD3 is
                ' NBR and FLD4 is FCTYNBR, and a checked OptNbr10 leaves both empty whatever the
                ' others say.
                If OptNbr10.Checked Then
                    FLD3 = ""
                    FLD4 = ""
                Else
                    If OptNbr1.Checked Then
                        FLD3 = Rs1!NBR
                        FLD4 = ""
                    Else
                        If OptNbr2.Checked Then
                            FLD3 = Rs1!OURNBR
                            FLD4 = ""
                        Else
                            If OptNbr3.Checked Then
                                FLD3 = Rs1!FCTYNBR
                                FLD4 = ""
                            Else
                                If OptNbr4.Checked Then
                                    FLD3 = Rs1!PINBR
                                    FLD4 = Rs1!NBR
                                Else
                                    If OptNbr5.Checked Then
                                        FLD3 = Rs1!PINBR
                                        FLD4 = Rs1!OURNBR
                                    Else
                                        If OptNbr6.Checked Then
                                            FLD3 = Rs1!PINBR
                                            FLD4 = Rs1!FCTYNBR
                                        Else
                                            If OptNbr7.Checked Then
                                                FLD3 = Rs1!NBR
                                                FLD4 = Rs1!OURNBR
                                            Else
                                                If OptNbr8.Checked Then
                                                    FLD3 = Rs1!NBR
                                                    FLD4 = Rs1!FCTYNBR
                                                Else
                                                    If OptNbr9.Checked Then
                                                        FLD3 = Rs1!OURNBR
                                                        FLD4 = Rs1!FCTYNBR
                                                    Else
                                                        FLD3 = Rs1!PINBR
                                                        FLD4 = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Leading-zero tag for FLD3: "000045" starts with "0000" but not "00000", giving
                ' "NUM4", while "45" gives "CHR".
                If IsNumeric(FLD3) Then
                    If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                        ExpTableStru.Fld2Nbr = "NUM5"
                    Else
                        If Trim(Mid(FLD3, 1, 4)) = "0000" Then
                            ExpTableStru.Fld2Nbr = "NUM4"
                        Else
                            If Trim(Mid(FLD3, 1, 3)) = "000" Then
                                ExpTableStru.Fld2Nbr = "NUM3"
                            Else
                                If Trim(Mid(FLD3, 1, 2)) = "00" Then
                                    ExpTableStru.Fld2Nbr = "NUM2"
                                Else
                                    If Trim(Mid(FLD3, 1, 1)) = "0" Then
                                        ExpTableStru.Fld2Nbr = "NUM"
                                    Else
                                        ExpTableStru.Fld2Nbr = "CHR"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ExpTableStru.Fld2Nbr = "CHR"
                End If
                ' Leading-zero tag for FLD4: "0000012" starts with five zeros and gets "NUM5".
                If IsNumeric(FLD4) Then
                    If Trim(Mid(FLD4, 1, 5)) = "00000" Then
                        ExpTableStru.Fld3Nbr = "NUM5"
                    Else
                        If Trim(Mid(FLD4, 1, 4)) = "0000" Then
                            ExpTableStru.Fld3Nbr = "NUM4"
                        Else
                            If Trim(Mid(FLD4, 1, 3)) = "000" Then
                                ExpTableStru.Fld3Nbr = "NUM3"
                            Else
                                If Trim(Mid(FLD4, 1, 2)) = "00" Then
                                    ExpTableStru.Fld3Nbr = "NUM2"
                                Else
                                    If Trim(Mid(FLD4, 1, 1)) = "0" Then
                                        ExpTableStru.Fld3Nbr = "NUM"
                                    Else
                                        ExpTableStru.Fld3Nbr = "CHR"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ExpTableStru.Fld3Nbr = "CHR"
                End If
                FLD5 = Trim(Rs1!DESP1)
                ' TtlLin of 1 or less means this first line is also the last, so it carries the
                ' closing columns.
                If TtlLin <= 1 Then
                    FLD6 = Rs1!FCTY
                    If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                        FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                    Else
                        FLD7 = ""
                    End If
                    FLD8 = CFOR
                    FLD9 = CFOB
                    FLD10 = CCIF
                    FLD11 = SAMT
                Else
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                    FLD11 = ""
                End If
            End If
            ' Example with BndLin 0 and TtlLin 4: xxi 2 and 3 print DESP2 and DESP3 alone, and xxi
            ' 4 prints DESP4 with factory, pack, prices and subtotal.
            If BndLin = 0 Then
                If (xxi > 1 And xxi <= (TtlLin - BndLin)) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    FLD4 = ""
                    DESVAR1 = "DESP" + Format(xxi, "##")
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                            FLD11 = ""
                        Else
                            FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                            FLD6 = Rs1!FCTY
                            If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                                FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                            Else
                                FLD7 = ""
                            End If
                            FLD8 = CFOR
                            FLD9 = CFOB
                            FLD10 = CCIF
                            FLD11 = SAMT
                        End If
                    End If
                End If
            Else
                ' Example with BndLin 1 and TtlLin 4: xxi 2 and 3 print DESP2 and DESP3 with blank
                ' prices, and xxi 4 falls into the band section below.
                If (xxi > 1 And xxi <= (TtlLin - BndLin)) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    FLD4 = ""
                    DESVAR1 = "DESP" + Format(xxi, "##")
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD5 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                        FLD11 = ""
                    End If
                End If
                ' In that example xxi 4 equals TtlLin - BndLin + 1, so with BndLin 1 it prints
                ' brand, both models and year on one line with the closing columns.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    FLD4 = ""
                    If xxi = (TtlLin - BndLin) + 1 Then
                        If BndLin = 1 Then
                            FLD5 = Trim(Rs1!BRAND) & " " & Trim(Rs1!MODELA) & " " & Trim(Rs1!MODELB) & " " & Trim(Rs1!YEA)
                            FLD6 = Rs1!FCTY
                            If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                                FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                            Else
                                FLD7 = ""
                            End If
                            FLD8 = CFOR
                            FLD9 = CFOB
                            FLD10 = CCIF
                            FLD11 = SAMT
                        End If
                        If BndLin = 2 Then
                            FLD5 = Trim(Rs1!BRAND) & " " & Trim(Rs1!MODELA)
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                            FLD11 = ""
                        End If
                    End If
                    ' Second band line, used with BndLin 2; it ends the item, so the factory,
                    ' pack, price and subtotal columns print here.
                    If xxi = (TtlLin - BndLin) + 2 Then
                        FLD5 = Trim(Rs1!MODELB) & " " & Trim(Rs1!YEA)
                        FLD6 = Rs1!FCTY
                        If (Not IsDBNull(Rs1!QNTY) AndAlso Rs1!QNTY <> 0 AndAlso Not IsDBNull(Rs1!PACK) AndAlso Rs1!PACK <> 0) Then
                            FLD7 = (Format(Rs1!QNTY, "#####") + "/" + Format(Rs1!PACK, "#0.0##"))
                        Else
                            FLD7 = ""
                        End If
                        FLD8 = CFOR
                        FLD9 = CFOB
                        FLD10 = CCIF
                        FLD11 = SAMT
                    End If
                End If
            End If
            ' Same alignment rule as the first branch; CurrentX for FLD1 is computed even when
            ' TOPRINT is not "Y", but nothing is printed then.
            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)             'ASIGNA COLUMNA
            If TOPRINT = "Y" Then
                Printer.CurrentY = (CY + 10)
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2 + FldLen2 - (g.MeasureString(FLD2, XFont).Width * 15)        'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7                                                  'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8 + FldLen8 - (g.MeasureString(FLD8, XFont).Width * 15)        'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9 + FldLen9 - (g.MeasureString(FLD9, XFont).Width * 15)        'ASIGNA COLUMNA
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                Printer.CurrentX = FldChr10 + FldLen10 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                Printer.CurrentX = FldChr11 + FldLen11 - (g.MeasureString(FLD11, XFont).Width * 15)
                Printer.CurrentY = (CY + 10)
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)
            End If
            ' This branch goes straight to the page accounting without touching Rect; PAGEREST and
            ' CY still move by LINH on every call, printed or hidden.
            PAGEREST = PAGEREST - LINH                        'CANTIDAD DE LINEAS QUE NOS QUEDAN 
            CY = CY + LINH
        End If
    End Sub

End Class
