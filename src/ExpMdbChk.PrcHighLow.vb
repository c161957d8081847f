' Fills a price panel for the product whose keys sit in ExpTableStru, then sizes and places every
' control on it. Rs6 and Rs7 supply customer and country quote history, RsAuto supplies the
' product's factory codes, Rs5 turns each code into a short name, and Rs8, reopened through
' ConnFctyTbl for each new code, supplies that factory's prices. Each lookup runs a chain of index
' seeks and sets a Y/N flag (CSDO, CNDO, ALLDO, FADO) that picks between filling and clearing a
' block of Text4 boxes. Rs6, Rs7 and Rs8 are closed once used, while RsAuto and Rs5 are only
' requeried, so they must be open on entry.
Imports ADODB
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This fills the price panel for the product held in ExpTableStru, then lays the panel out.
    ''' Customer quotes come from Rs6 into Text40–Text420. Country quotes come from Rs7 into
    ''' Text421–Text441. Up to five factories named on the RsAuto row go into Text442–Text486, nine
    ''' boxes each, with names from Rs5 and prices from Rs8. Every box from Text40 to Text486 is
    ''' written on each call, with data or with "", so nothing from the previous product stays on
    ''' screen.
    ''' </summary>
    Public Sub PrcHighLow()
        ' dz and eb count over the same range, 0 to 20, one for a customer row that was not found
        ' and one for a blank MCSTM, so both paths leave Text40–Text420 empty.
        Dim dz, eb As Integer
        ' Controls are reached by name as prefix plus index, so "Text4" & 21 is Text421, and
        ' Text41 and Text410 are different slots. Renaming a control breaks the lookup at run
        ' time. The string indexer of Me.Controls searches only direct children, so these controls
        ' must sit directly on the form. The customer block is looked up only when MCSTM has text.
        ' Rs6 must already be open here, because nothing in this method opens it before Requery.
        If Trim(ExpTableStru.MCSTM) <> "" Then
            ' Requery reloads the rows before each Seek. Seek works only on a recordset opened on
            ' a table with an index the provider supports, and Index must be set before Seek is
            ' called.
            Rs6.Requery()
            ' The index is set again after every Requery because one recordset is switched between
            ' NBR, OURNBR and PINBR within a single lookup, and each Seek uses whatever index is
            ' current.
            Rs6.Index = "NBR"
            ' Lookup order is NBR by MNBR, then OURNBR by MON, then PINBR by PIN, and the first
            ' hit wins. A failed Seek leaves EOF true, which is how each step is tested.
            Rs6.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            ' A hit leaves Rs6 on the matching row, and all the field reads below take their
            ' values from that current row, so nothing may move the cursor between here and the
            ' fill.
            If Not Rs6.EOF Then
                Dim bm6 = Rs6.Bookmark
                ' CSDO is not a local, so its value stays set after this method returns. It is
                ' assigned on every path of this lookup before it is read.
                CSDO = "Y"
            Else
                ' The fallback requeries before it changes the index, so the OURNBR seek starts on
                ' freshly loaded rows rather than on the cursor left by the failed NBR seek.
                Rs6.Requery()
                Rs6.Index = "OURNBR"
                ' MON is the second key. It is used only when no row has NBR equal to MNBR.
                Rs6.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                If Not Rs6.EOF Then
                    Dim bm6 = Rs6.Bookmark
                    CSDO = "Y"
                Else
                    ' PIN is tried only when it has text, so a blank PIN gives CSDO = "N" without
                    ' a third seek.
                    If Trim(ExpTableStru.PIN) <> "" Then
                        ' Only the blank test trims PIN. The seek below passes PIN as it is held,
                        ' so a PIN with surrounding spaces is sought with those spaces.
                        Rs6.Requery()
                        Rs6.Index = "PINBR"
                        ' adSeekFirstEQ lands on the first row whose PINBR key equals PIN. When
                        ' several rows share the key, the first one in index order is shown.
                        Rs6.Seek(ExpTableStru.PIN, SeekEnum.adSeekFirstEQ)
                        If Not Rs6.EOF Then
                            Dim bm6 = Rs6.Bookmark
                            CSDO = "Y"
                        Else
                            ' With no match on any of the three keys, CSDO becomes "N" and the
                            ' clear loop below blanks all 21 customer boxes.
                            CSDO = "N"
                        End If
                    Else
                        ' A blank PIN ends the chain after two seeks. The result is the same as a
                        ' failed third seek.
                        CSDO = "N"
                    End If
                End If
            End If
            ' CSDO records whether a row was found. When it is "Y", Rs6 is positioned on that row.
            ' Its H, L and P columns fill the rows labelled highest, lowest and latest
            ' (Label15–Label17). Within a row the slots run currency, quote, quote date, rate,
            ' factory, cost, date, matching headers Label18–Label114.
            If CSDO = "Y" Then
                ' The currency code is copied as stored, with no trim or formatting. Only a null
                ' is turned into a blank box.
                If Not IsDBNull(Rs6.Fields("HCRY").Value) Then
                    ' The assignment relies on an implicit conversion of the field value to
                    ' String, so any non-null type the column holds is shown in its default text
                    ' form.
                    Text40.Text = Rs6.Fields("HCRY").Value
                Else
                    Text40.Text = ""
                End If
                ' A zero price shows blank, the same as a null, so the screen never shows 0.0000.
                ' "####0.0000" keeps four decimals: 12.5 shows as "12.5000".
                If Not IsDBNull(Rs6.Fields("HUP").Value) AndAlso Rs6.Fields("HUP").Value <> 0 Then
                    ' Format rounds to four places and the single 0 before the point forces a
                    ' leading digit: 1234.56789 shows as "1234.5679" and 0.5 as "0.5000".
                    Text41.Text = Format(Rs6.Fields("HUP").Value, "####0.0000")
                Else
                    Text41.Text = ""
                End If
                ' Dates are assigned straight to Text, so the implicit conversion to String sets
                ' their format, and that follows the current culture.
                If Not IsDBNull(Rs6.Fields("HUDTE").Value) Then
                    ' A null date gives a blank box. Any non-null date is shown, including values
                    ' that may look empty once converted.
                    Text42.Text = Rs6.Fields("HUDTE").Value
                Else
                    Text42.Text = ""
                End If
                ' Rates use "#0.0000", so 7.8 shows as "7.8000". A zero rate shows blank.
                If Not IsDBNull(Rs6.Fields("HQRAT").Value) AndAlso Rs6.Fields("HQRAT").Value <> 0 Then
                    ' "#0.0000" keeps at least one integer digit, so a rate of 0.5 shows as
                    ' "0.5000" and 7.81234 as "7.8123".
                    Text43.Text = Format(Rs6.Fields("HQRAT").Value, "#0.0000")
                Else
                    Text43.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("HFCTY").Value) Then
                    ' The factory code in the highest row is copied as stored, with no lookup of
                    ' its name. Only the factory block further down resolves names through Rs5.
                    Text44.Text = Rs6.Fields("HFCTY").Value
                Else
                    Text44.Text = ""
                End If
                ' Costs use "#####0.000", so 3.25 shows as "3.250". A zero cost shows blank.
                If Not IsDBNull(Rs6.Fields("HCOST").Value) AndAlso Rs6.Fields("HCOST").Value <> 0 Then
                    ' "#####0.000" rounds to three places: 0.5 shows as "0.500" and 12.3456 as
                    ' "12.346".
                    Text45.Text = Format(Rs6.Fields("HCOST").Value, "#####0.000")
                Else
                    Text45.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("HCDTE").Value) Then
                    ' The cost date follows the same rule as the quote date: a null is blank, and
                    ' anything else is converted to text by the current culture.
                    Text46.Text = Rs6.Fields("HCDTE").Value
                Else
                    Text46.Text = ""
                End If
                ' The lowest row repeats the highest row's rules with the L-prefixed columns,
                ' filling Text47, Text48, Text49 and then Text410 to Text413.
                If Not IsDBNull(Rs6.Fields("LCRY").Value) Then
                    Text47.Text = Rs6.Fields("LCRY").Value
                Else
                    Text47.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("LUP").Value) AndAlso Rs6.Fields("LUP").Value <> 0 Then
                    ' LUP uses the same four-decimal format as HUP, so the two rows line up digit
                    ' for digit in the price column.
                    Text48.Text = Format(Rs6.Fields("LUP").Value, "####0.0000")
                Else
                    Text48.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("LUDTE").Value) Then
                    Text49.Text = Rs6.Fields("LUDTE").Value
                Else
                    Text49.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("LQRAT").Value) AndAlso Rs6.Fields("LQRAT").Value <> 0 Then
                    ' This is the fourth box of the lowest row, seven slots after Text43, which
                    ' holds the same column in the highest row.
                    Text410.Text = Format(Rs6.Fields("LQRAT").Value, "#0.0000")
                Else
                    Text410.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("LFCTY").Value) Then
                    ' LFCTY may differ from HFCTY, since each row keeps its own factory code.
                    Text411.Text = Rs6.Fields("LFCTY").Value
                Else
                    Text411.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("LCOST").Value) AndAlso Rs6.Fields("LCOST").Value <> 0 Then
                    ' The lowest cost uses the same three-decimal format and zero rule as HCOST.
                    Text412.Text = Format(Rs6.Fields("LCOST").Value, "#####0.000")
                Else
                    Text412.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("LCDTE").Value) Then
                    Text413.Text = Rs6.Fields("LCDTE").Value
                Else
                    Text413.Text = ""
                End If
                ' The latest row uses the P-prefixed columns and fills Text414 to Text420,
                ' fourteen slots after the highest row.
                If Not IsDBNull(Rs6.Fields("PCRY").Value) Then
                    Text414.Text = Rs6.Fields("PCRY").Value
                Else
                    Text414.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("PUP").Value) AndAlso Rs6.Fields("PUP").Value <> 0 Then
                    ' A latest price of zero is blanked like any other zero, so a latest price of
                    ' 0 looks the same as a missing one.
                    Text415.Text = Format(Rs6.Fields("PUP").Value, "####0.0000")
                Else
                    Text415.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("PUDTE").Value) Then
                    Text416.Text = Rs6.Fields("PUDTE").Value
                Else
                    Text416.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("PQRAT").Value) AndAlso Rs6.Fields("PQRAT").Value <> 0 Then
                    ' PQRAT follows the rate rule: zero or null gives a blank, otherwise four
                    ' decimals.
                    Text417.Text = Format(Rs6.Fields("PQRAT").Value, "#0.0000")
                Else
                    Text417.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("PFCTY").Value) Then
                    ' PFCTY is shown as stored, like the other two factory columns.
                    Text418.Text = Rs6.Fields("PFCTY").Value
                Else
                    Text418.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("PCOST").Value) AndAlso Rs6.Fields("PCOST").Value <> 0 Then
                    ' PCOST follows the cost rule, with three decimals and zero shown blank.
                    Text419.Text = Format(Rs6.Fields("PCOST").Value, "#####0.000")
                Else
                    Text419.Text = ""
                End If
                If Not IsDBNull(Rs6.Fields("PCDTE").Value) Then
                    ' PCDTE is the last customer box, slot 20, which the clear loop also covers.
                    Text420.Text = Rs6.Fields("PCDTE").Value
                Else
                    Text420.Text = ""
                End If
            Else
                ' Slots 0 to 20 are the three customer rows of seven boxes each, Text40–Text420.
                For dz = 0 To 20
                    ' CStr(dz) adds no padding, so dz 5 gives "Text45" and dz 15 gives "Text415".
                    ' The loop therefore covers the two-digit and three-digit names in one run.
                    Me.Controls("Text4" & CStr(dz)).Text = ""
                Next
            End If
            ' Rs6 is closed after every lookup in this branch, and RsOp6 is set to "N" to match.
            ' The connection stays open when GoVer is LOCAL or AZURE and is closed otherwise. The
            ' same rule is applied to Conn7 and Conn8 below.
            Rs6.Close()
            ' In LOCAL and AZURE mode Rs6 was opened on TempConn, the connection the other
            ' LOCAL/AZURE opens also pass to their recordsets, so only the direct-file Conn6 is
            ' closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' Conn6 is a new connection made by OpenCstmMdb on each direct-file call. Closing
                ' it here keeps one open connection from piling up per product shown.
                Conn6.Close()
            End If
            ' RsOp6 = "N" records that Rs6 is now closed, so the next product needs Rs6 reopened
            ' before this method runs again.
            RsOp6 = "N"
        Else
            ' With no MCSTM the customer boxes are cleared, and Rs6 is neither requeried nor
            ' closed.
            For eb = 0 To 20
                ' Blank MCSTM means no customer, so the block is emptied without touching Rs6. The
                ' method then goes straight on to the country block.
                Me.Controls("Text4" & CStr(eb)).Text = ""
            Next
        End If
        '-------------------------------------------------------------
        Dim fd, ff As Integer
        ' The country block mirrors the customer block, using Rs7, MCNTY and CNDO. Rs7 must
        ' already be open, for the same reason as Rs6.
        If Trim(ExpTableStru.MCNTY) <> "" Then
            ' The country block requeries before its first seek, so rows written since Rs7 was
            ' opened are visible to the lookup.
            Rs7.Requery()
            Rs7.Index = "NBR"
            ' The country table is searched with the same product keys as the customer table, MNBR
            ' first and then MON.
            Rs7.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            If Not Rs7.EOF Then
                ' CNDO plays the role CSDO plays for customers. It decides between filling
                ' Text421–Text441 and clearing them.
                Dim bm7 = Rs7.Bookmark
                CNDO = "Y"
            Else
                Rs7.Requery()
                ' Rs7 is requeried before switching to OURNBR, as Rs6 is.
                Rs7.Index = "OURNBR"
                Rs7.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                If Not Rs7.EOF Then
                    Dim bm7 = Rs7.Bookmark
                    CNDO = "Y"
                Else
                    If Trim(ExpTableStru.PIN) <> "" Then
                        ' Unlike the customer chain, this third step sets PINBR without a Requery,
                        ' and the key passed is Trim(PIN) rather than PIN.
                        Rs7.Index = "PINBR"
                        Rs7.Seek(Trim(ExpTableStru.PIN), SeekEnum.adSeekFirstEQ)
                        If Not Rs7.EOF Then
                            Dim bm7 = Rs7.Bookmark
                            CNDO = "Y"
                        Else
                            ' No match on any key gives CNDO = "N", and the loop below then blanks
                            ' the 21 country boxes.
                            CNDO = "N"
                        End If
                    Else
                        ' A blank PIN skips the third seek here as well.
                        CNDO = "N"
                    End If
                End If
            End If
            ' Country slots follow the customer slot order: Text421–Text427 highest,
            ' Text428–Text434 lowest, Text435–Text441 latest.
            If CNDO = "Y" Then
                If Not IsDBNull(Rs7.Fields("HCRY").Value) Then
                    ' Text421 is the country counterpart of Text40: the first box of the highest
                    ' row, 21 slots further on.
                    Text421.Text = Rs7.Fields("HCRY").Value
                Else
                    Text421.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("HUP").Value) And Rs7.Fields("HUP").Value <> 0 Then
                    ' The country prices use the same "####0.0000" format as the customer prices,
                    ' so both blocks show four decimals.
                    Text422.Text = Format(Rs7.Fields("HUP").Value, "####0.0000")
                Else
                    Text422.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("HUDTE").Value) Then
                    ' The country quote date is converted to text the same way as the customer
                    ' dates.
                    Text423.Text = Rs7.Fields("HUDTE").Value
                Else
                    Text423.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("HQRAT").Value) And Rs7.Fields("HQRAT").Value <> 0 Then
                    ' Country rates use "#0.0000", as customer rates do.
                    Text424.Text = Format(Rs7.Fields("HQRAT").Value, "#0.0000")
                Else
                    Text424.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("HFCTY").Value) Then
                    ' HFCTY from the country table fills the factory column of the country highest
                    ' row.
                    Text425.Text = Rs7.Fields("HFCTY").Value
                Else
                    Text425.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("HCOST").Value) And Rs7.Fields("HCOST").Value <> 0 Then
                    ' Country costs use "#####0.000", matching the customer block.
                    Text426.Text = Format(Rs7.Fields("HCOST").Value, "#####0.000")
                Else
                    Text426.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("HCDTE").Value) Then
                    Text427.Text = Rs7.Fields("HCDTE").Value
                Else
                    Text427.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LCRY").Value) Then
                    ' The country lowest row runs Text428 to Text434, seven slots after the
                    ' highest row.
                    Text428.Text = Rs7.Fields("LCRY").Value
                Else
                    Text428.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LUP").Value) And Rs7.Fields("LUP").Value <> 0 Then
                    ' LUP shows four decimals. A zero shows blank.
                    Text429.Text = Format(Rs7.Fields("LUP").Value, "####0.0000")
                Else
                    Text429.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LUDTE").Value) Then
                    Text430.Text = Rs7.Fields("LUDTE").Value
                Else
                    Text430.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LQRAT").Value) And Rs7.Fields("LQRAT").Value <> 0 Then
                    ' LQRAT fills the rate column of the country lowest row.
                    Text431.Text = Format(Rs7.Fields("LQRAT").Value, "#0.0000")
                Else
                    Text431.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LFCTY").Value) Then
                    Text432.Text = Rs7.Fields("LFCTY").Value
                Else
                    Text432.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LCOST").Value) And Rs7.Fields("LCOST").Value <> 0 Then
                    ' LCOST fills the cost column of the country lowest row.
                    Text433.Text = Format(Rs7.Fields("LCOST").Value, "#####0.000")
                Else
                    Text433.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("LCDTE").Value) Then
                    Text434.Text = Rs7.Fields("LCDTE").Value
                Else
                    Text434.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PCRY").Value) Then
                    ' The country latest row runs Text435 to Text441.
                    Text435.Text = Rs7.Fields("PCRY").Value
                Else
                    Text435.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PUP").Value) And Rs7.Fields("PUP").Value <> 0 Then
                    ' PUP is the latest country price, in the same format as the other price
                    ' columns.
                    Text436.Text = Format(Rs7.Fields("PUP").Value, "####0.0000")
                Else
                    Text436.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PUDTE").Value) Then
                    Text437.Text = Rs7.Fields("PUDTE").Value
                Else
                    Text437.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PQRAT").Value) And Rs7.Fields("PQRAT").Value <> 0 Then
                    ' PQRAT fills the rate column of the country latest row.
                    Text438.Text = Format(Rs7.Fields("PQRAT").Value, "#0.0000")
                Else
                    Text438.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PFCTY").Value) Then
                    Text439.Text = Rs7.Fields("PFCTY").Value
                Else
                    Text439.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PCOST").Value) And Rs7.Fields("PCOST").Value <> 0 Then
                    ' PCOST fills the cost column of the country latest row.
                    Text440.Text = Format(Rs7.Fields("PCOST").Value, "#####0.000")
                Else
                    Text440.Text = ""
                End If
                If Not IsDBNull(Rs7.Fields("PCDTE").Value) Then
                    ' Text441 is the last country box and the upper bound of the country clear
                    ' loops.
                    Text441.Text = Rs7.Fields("PCDTE").Value
                Else
                    Text441.Text = ""
                End If
            Else
                ' Slots 21 to 41 are the three country rows.
                For fd = 21 To 41
                    ' fd 21 gives Text421 and fd 41 gives Text441, the 21 country boxes.
                    Me.Controls("Text4" & CStr(fd)).Text = ""
                Next
            End If
            ' Rs7 is closed only in this branch. With a blank MCNTY it is left as it was.
            Rs7.Close()
            ' The same mode test as for Conn6: only the direct-file Conn7 made by OpenCntyMdb is
            ' closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            ' RsOp7 = "N" marks Rs7 as closed once the country lookup is done.
            RsOp7 = "N"
        Else
            ' A blank MCNTY clears the country block and leaves Rs7 untouched, as the customer
            ' block does for Rs6.
            For ff = 21 To 41
                Me.Controls("Text4" & CStr(ff)).Text = ""
            Next
        End If
        '---------------------------------------------------------------------------------------------
        RsAuto.Requery()
        ' RsAuto holds the factory codes FCTY1–FCTY5 for the product. It is looked up by NBR, then
        ' by OURNBR, with no PIN step, and it is not closed here.
        RsAuto.Index = "NBR"
        ' RsAuto was opened with Index "NBR" in OpenAllMdb, but the index is set again here
        ' because a previous call may have left it on OURNBR.
        RsAuto.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
        ' RsAuto's current row after a hit supplies FCTY1 to FCTY5 for every slot below, so
        ' nothing in the factory section moves RsAuto.
        If Not RsAuto.EOF Then
            Dim bmA = RsAuto.Bookmark
            ' ALLDO = "Y" lets the five slots run. Each slot still checks its own FCTY column for
            ' null or blank.
            ALLDO = "Y"
        Else
            ' No Requery is run between the NBR and OURNBR seeks on RsAuto. The OURNBR seek uses
            ' the rows loaded just before the first seek.
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
            If Not RsAuto.EOF Then
                Dim bmA = RsAuto.Bookmark
                ALLDO = "Y"
            Else
                ' ALLDO = "N" sends control to the loop that clears all 45 factory boxes. Rs5 and
                ' Rs8 are not touched on that path.
                ALLDO = "N"
            End If
        End If
        ' The factory slots below hold nine boxes each: code, short name, product number, then
        ' three price and date pairs.
        Dim fy, gb, gs, hd, hg, hx, ii, il, jc, jn, jq, kh, ks, ku, kv As Integer
        ' Each slot is handled in order 1 to 5, and slots 2 to 5 compare their code with the slot
        ' just before, so the order of these blocks must not change.
        If ALLDO = "Y" Then
            '----------------------------------------------------------------------------------
            If Not IsDBNull(RsAuto.Fields("FCTY1").Value) AndAlso Trim(RsAuto.Fields("FCTY1").Value) <> "" Then
                ' Slot 1 fills Text442–Text450. MFA is the key for the Rs5 name seek below, and it
                ' is set before ConnFctyTbl is called.
                ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY1").Value)
                ' The code box shows the trimmed code, the same text that was stored in MFA.
                Text442.Text = Trim(RsAuto.Fields("FCTY1").Value)
                ' Rs5 is requeried before each name lookup. It stays open after the method ends
                ' because nothing here closes it.
                Rs5.Requery()
                ' Rs5 maps a factory code to its short name through the CODE index. An unknown
                ' code leaves the name blank.
                Rs5.Index = "CODE"
                ' The Seek key is the trimmed factory code, so surrounding spaces in FCTY1 do not
                ' stop a match.
                Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Not Rs5.EOF Then
                    ' SNME is copied as stored into the short-name box.
                    Text443.Text = Rs5.Fields("SNME").Value
                Else
                    Text443.Text = ""
                End If
                '----------------------------------------------------------------------------------
                ConnFctyTbl()
                ' ConnFctyTbl runs before Rs8 is requeried. Rs8's lookup order is NBR by MNBR,
                ' then OURNBR by MON, then FCTYNBR by FNBR.
                Rs8.Requery()
                ' ConnFctyTbl opened Rs8 on the file built from OFctyDir, MFA and ".MDB", so this
                ' seek reads the table of the factory named by FCTY1.
                Rs8.Index = "NBR"
                ' The factory table is searched with the product's MNBR first, as the customer and
                ' country tables are.
                Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    Dim bm8 = Rs8.Bookmark
                    FADO = "Y"
                Else
                    Rs8.Requery()
                    Rs8.Index = "OURNBR"
                    ' The second step uses MON, the same fallback key as the other tables.
                    Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        Dim bm8 = Rs8.Bookmark
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "FCTYNBR"
                        ' FNBR is tried last. This is the only lookup chain in the method that
                        ' ends with FNBR instead of PIN.
                        Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            Dim bm8 = Rs8.Bookmark
                            FADO = "Y"
                        Else
                            ' FADO = "N" blanks the seven data boxes of slot 1, while the code and
                            ' name boxes keep what was written above.
                            FADO = "N"
                        End If
                    End If
                End If
                ' FADO is left set after this slot and is read again by the next slot when that
                ' slot repeats the same factory code.
                If FADO = "Y" Then
                    If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                        ' Text444 shows the factory's own product number from the matched row.
                        Text444.Text = Rs8.Fields("FCTYNBR").Value
                    Else
                        Text444.Text = ""
                    End If
                    ' For CaseType "HKS" the first price pair shows PACK over QNTY and their
                    ' quotient instead of HIPRC and HDTE, and Label150 and Label151 change to
                    ' match. The division runs only when both PACK and QNTY are non-zero.
                    If CaseType = "HKS" Then
                        ' Any null or zero in PACK or QNTY leaves both boxes blank, so the
                        ' division below never runs with a zero divisor.
                        If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                            ' PACK uses "#0.00" and QNTY uses "###0": PACK 2.5 and QNTY 10 show as
                            ' "2.50/10".
                            Text445.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                            ' The quotient uses "##0.000", so 2.5 / 10 shows as " =0.250". The
                            ' leading space and "=" are part of the text.
                            Text446.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                        Else
                            ' The HKS pair is cleared as a unit. One box never shows a value while
                            ' the other is blank.
                            Text445.Text = ""
                            Text446.Text = ""
                        End If
                    Else
                        ' Outside HKS the first pair is the highest price and its date.
                        If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                            ' HIPRC fills the highest-price column under Label150. A zero price
                            ' shows blank.
                            Text445.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                        Else
                            Text445.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                            ' HDTE is converted to text by the current culture, like the dates in
                            ' the other blocks.
                            Text446.Text = Rs8.Fields("HDTE").Value
                        Else
                            Text446.Text = ""
                        End If
                    End If
                    ' BSTPRC with LDTE fills the lowest pair, and NOWPRC with PDTE the latest
                    ' pair, matching Label152–Label155.
                    If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                        ' BSTPRC fills the lowest-price column, with three decimals and zero shown
                        ' blank.
                        Text447.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                    Else
                        Text447.Text = ""
                    End If
                    If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                        ' LDTE goes with BSTPRC in the lowest pair.
                        Text448.Text = Rs8.Fields("LDTE").Value
                    Else
                        Text448.Text = ""
                    End If
                    If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                        ' NOWPRC fills the latest-price column with the same format.
                        Text449.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                    Else
                        Text449.Text = ""
                    End If
                    If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                        ' PDTE ends slot 1 in Text450.
                        Text450.Text = Rs8.Fields("PDTE").Value
                    Else
                        Text450.Text = ""
                    End If
                Else
                    ' Slots 42 to 50 are factory 1's nine boxes.
                    For fy = 42 To 50
                        ' fy 42 to 50 gives Text442 to Text450. Clearing all nine also removes the
                        ' code and name just written above, so an unmatched factory shows an empty
                        ' row.
                        Me.Controls("Text4" & CStr(fy)).Text = ""
                    Next
                End If
                ' Rs8 stays open when FCTY2 equals FCTY1, because slot 2 then reads Rs8's current
                ' row and FADO instead of seeking again. It is closed only when the next code
                ' differs.
                If IsDBNull(RsAuto.Fields("FCTY2").Value) OrElse Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY1").Value) Then
                    ' Example: FCTY1 "A" and FCTY2 "A" keeps Rs8 open for reuse, while FCTY2 "B"
                    ' or a null FCTY2 closes it here. The OrElse stops Trim from running on a null
                    ' FCTY2.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ' Conn8 is the direct-file connection made by ConnFctyTbl, and each
                        ' ConnFctyTbl call makes a new one, so it is closed whenever Rs8 is.
                        Conn8.Close()
                    End If
                    ' RsOp8 = "N" matches the close. ConnFctyTbl sets it back to "Y" only in
                    ' direct-file mode.
                    RsOp8 = "N"
                End If
            Else
                ' FCTY1 null or blank means no first factory, so slot 1 is emptied without opening
                ' any factory file.
                For gb = 42 To 50
                    Me.Controls("Text4" & CStr(gb)).Text = ""
                Next
            End If
            '第二家工廠-------------------------------------------------------------------------
            If Not IsDBNull(RsAuto.Fields("FCTY2").Value) AndAlso Trim(RsAuto.Fields("FCTY2").Value) <> "" Then
                ' A repeated code skips the seeks. The Else branch copies the code, takes the name
                ' from Text443 and reads Rs8 as slot 1 left it, so slot 1 must be filled before
                ' slot 2.
                If Trim(RsAuto.Fields("FCTY1").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                    ' Slot 2 fills Text451–Text459 with the same steps as slot 1.
                    ExpTableStru.MFA = RsAuto.Fields("FCTY2").Value
                    ' The new-code path repeats slot 1's steps for FCTY2: name from Rs5, then a
                    ' fresh Rs8 for that factory's file.
                    Text451.Text = RsAuto.Fields("FCTY2").Value
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    ' MFA now holds FCTY2, so the Rs5 seek and the file opened by ConnFctyTbl both
                    ' follow the second code.
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Not Rs5.EOF Then
                        Text452.Text = Rs5.Fields("SNME").Value
                    Else
                        Text452.Text = ""
                    End If
                    '-----------------------------------------------------------------------------------
                    ConnFctyTbl()
                    ' Rs8 here is the recordset ConnFctyTbl just opened for FCTY2, not the one
                    ' left from slot 1.
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        Dim bm8 = Rs8.Bookmark
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            Dim bm8 = Rs8.Bookmark
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                Dim bm8 = Rs8.Bookmark
                                FADO = "Y"
                            Else
                                FADO = "N"
                            End If
                        End If
                    End If
                    ' FADO was just set by this slot's own seek chain, so slot 1's result does not
                    ' carry over on this path.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            ' Text453 is the product number column of slot 2.
                            Text453.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text453.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            ' The HKS test guards against a zero divisor in the same way as slot
                            ' 1.
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                ' Example: PACK 3 and QNTY 4 give "3.00/4" and " =0.750".
                                Text455.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text454.Text = ""
                                Text455.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                ' HIPRC uses "#####0.000": 15.5 shows as "15.500".
                                Text454.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text454.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text455.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text455.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                            ' Slot 2's lowest pair fills Text456 and Text457.
                            Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text456.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text457.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text457.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            ' Slot 2's latest pair fills Text458 and Text459.
                            Text458.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text458.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text459.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text459.Text = ""
                        End If
                    Else
                        ' gs 51 to 59 gives Text451 to Text459, the whole of slot 2.
                        For gs = 51 To 59
                            Me.Controls("Text4" & CStr(gs)).Text = ""
                        Next
                    End If
                Else
                    ' This is the same factory as slot 1. The name is copied from Text443, and the
                    ' prices come from the Rs8 row still open from slot 1, under slot 1's FADO.
                    Text451.Text = RsAuto.Fields("FCTY2").Value
                    ' Equal codes mean FCTY1 was non-blank, so slot 1 ran and Text443 already
                    ' holds the looked-up name, which avoids a second Rs5 seek.
                    Text452.Text = Text443.Text
                    ' This FADO is slot 1's, and Rs8 is still on slot 1's matched row, so slot 2
                    ' shows the same prices without any seek.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            ' The fields read here come from the row slot 1 found, so slots 1 and
                            ' 2 show identical product numbers and prices.
                            Text453.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text453.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                Text455.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text454.Text = ""
                                Text455.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text454.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text454.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text455.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text455.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text456.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text457.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text457.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text458.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text458.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text459.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text459.Text = ""
                        End If
                    Else
                        ' When slot 1 found nothing, the repeated slot is cleared as well,
                        ' including the copied code and name.
                        For hd = 51 To 59
                            Me.Controls("Text4" & CStr(hd)).Text = ""
                        Next
                    End If
                End If
                '第三家工廠------------------------------------------------------------------
                If IsDBNull(RsAuto.Fields("FCTY3").Value) OrElse Trim(RsAuto.Fields("FCTY3").Value) <> Trim(RsAuto.Fields("FCTY2").Value) Then
                    ' Same rule one slot later: Rs8 stays open for slot 3 only when FCTY3 equals
                    ' FCTY2.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ' Only the direct-file connection is closed, as at every other Rs8 close.
                        Conn8.Close()
                    End If
                    ' RsOp8 is reset together with the close, so it always matches the open state
                    ' of Rs8 in this method.
                    RsOp8 = "N"
                End If
            Else
                ' Slots 51 to 59 are factory 2's boxes, cleared when FCTY2 is null or blank.
                For hg = 51 To 59
                    ' hg 51 to 59 gives Text451 to Text459.
                    Me.Controls("Text4" & CStr(hg)).Text = ""
                Next
            End If
            ' Slot 3 fills Text460–Text468. A repeat of FCTY2 takes its name from Text452.
            If Not IsDBNull(RsAuto.Fields("FCTY3").Value) AndAlso Trim(RsAuto.Fields("FCTY3").Value) <> "" Then
                ' Slot 3 is compared with slot 2 only. Example: codes "A", "B", "A" make slot 3
                ' open the factory file again, because "A" is not equal to "B".
                If Trim(RsAuto.Fields("FCTY2").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                    ' A new code for slot 3 replaces MFA, and ConnFctyTbl then opens that
                    ' factory's file.
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY3").Value)
                    Text460.Text = Trim(RsAuto.Fields("FCTY3").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Not Rs5.EOF Then
                        Text461.Text = Rs5.Fields("SNME").Value
                    Else
                        Text461.Text = ""
                    End If
                    '-----------------------------------------------------------------------------------
                    ConnFctyTbl()
                    ' The Rs8 requeried here is the one opened for FCTY3.
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        Dim bm8 = Rs8.Bookmark
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            Dim bm8 = Rs8.Bookmark
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                Dim bm8 = Rs8.Bookmark
                                FADO = "Y"
                            Else
                                FADO = "N"
                            End If
                        End If
                    End If
                    ' Slot 3's own seek chain sets FADO, which then decides between filling
                    ' Text462–Text468 and clearing Text460–Text468.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            Text462.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text462.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                ' The quotient is formatted to three decimals, so 1 / 3 shows as "
                                ' =0.333".
                                Text464.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text463.Text = ""
                                Text464.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text463.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text463.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text464.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text464.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text465.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text466.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text466.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text467.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text467.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text468.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text468.Text = ""
                        End If
                    Else
                        ' hx 60 to 68 gives Text460 to Text468, all nine boxes of slot 3.
                        For hx = 60 To 68
                            Me.Controls("Text4" & CStr(hx)).Text = ""
                        Next
                    End If
                Else
                    ' This is the same factory as slot 2, so the name is copied from Text452 and
                    ' Rs8's open row is reused.
                    Text460.Text = RsAuto.Fields("FCTY3").Value
                    ' When FCTY1, FCTY2 and FCTY3 are all equal, Text452 was itself copied from
                    ' Text443, so the name carries through the whole run.
                    Text461.Text = Text452.Text
                    ' FADO here is slot 2's value, which may in turn have come from slot 1 when
                    ' the first two codes matched.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            Text462.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text462.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                Text464.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text463.Text = ""
                                Text464.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text463.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text463.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text464.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text464.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text465.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text466.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text466.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text467.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text467.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text468.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text468.Text = ""
                        End If
                    Else
                        ' ii 60 to 68 clears slot 3 when the reused row had no match.
                        For ii = 60 To 68
                            Me.Controls("Text4" & CStr(ii)).Text = ""
                        Next
                    End If
                End If
                ' Rs8 stays open for slot 4 only when FCTY4 equals FCTY3.
                If IsDBNull(RsAuto.Fields("FCTY4").Value) OrElse Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY3").Value) Then
                    ' Slot 3's Rs8 stays open only for an equal FCTY4. A null FCTY4 closes it
                    ' through the OrElse.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn8.Close()
                    End If
                    RsOp8 = "N"
                End If
            Else
                ' il 60 to 68 clears slot 3 when FCTY3 is null or blank.
                For il = 60 To 68
                    Me.Controls("Text4" & CStr(il)).Text = ""
                Next
            End If
            ' Slot 4 fills Text469–Text477. A repeat of FCTY3 takes its name from Text461.
            If Not IsDBNull(RsAuto.Fields("FCTY4").Value) AndAlso Trim(RsAuto.Fields("FCTY4").Value) <> "" Then
                ' Slot 4 repeats slot 3's steps with FCTY3 as the code it is compared with and
                ' FCTY4 as its own code.
                If RsAuto.Fields("FCTY3").Value <> RsAuto.Fields("FCTY4").Value Then
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY4").Value)
                    ' Text469 shows the trimmed FCTY4, and the same text is stored in MFA.
                    Text469.Text = Trim(RsAuto.Fields("FCTY4").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Not Rs5.EOF Then
                        Text470.Text = Rs5.Fields("SNME").Value
                    Else
                        Text470.Text = ""
                    End If
                    '-----------------------------------------------------------------------------------
                    ConnFctyTbl()
                    ' The Rs8 requeried here is the one opened for FCTY4.
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        Dim bm8 = Rs8.Bookmark
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            Dim bm8 = Rs8.Bookmark
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                Dim bm8 = Rs8.Bookmark
                                FADO = "Y"
                            Else
                                FADO = "N"
                            End If
                        End If
                    End If
                    ' Slot 4's own seek result picks between filling Text471–Text477 and clearing
                    ' Text469–Text477.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            Text471.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text471.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                ' The same PACK/QNTY quotient as in the other slots, shown with
                                ' the leading " =".
                                Text473.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text472.Text = ""
                                Text473.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text472.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text472.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text473.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text473.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text474.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text475.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text475.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text476.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text476.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text477.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text477.Text = ""
                        End If
                    Else
                        ' jc 69 to 77 gives Text469 to Text477.
                        For jc = 69 To 77
                            Me.Controls("Text4" & CStr(jc)).Text = ""
                        Next
                    End If
                Else
                    ' This is the same factory as slot 3, so the name is copied from Text461 and
                    ' Rs8's open row is reused.
                    Text469.Text = RsAuto.Fields("FCTY4").Value
                    ' The copied name is Text461, which may itself have been copied from earlier
                    ' slots in a run of equal codes.
                    Text470.Text = Text461.Text
                    ' FADO here comes from slot 3, and Rs8 is still on slot 3's row.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            Text471.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text471.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                Text473.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text472.Text = ""
                                Text473.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text472.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text472.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text473.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text473.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text474.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text475.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text475.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text476.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text476.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text477.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text477.Text = ""
                        End If
                    Else
                        ' jn 69 to 77 clears slot 4 when the reused row had no match.
                        For jn = 69 To 77
                            Me.Controls("Text4" & CStr(jn)).Text = ""
                        Next
                    End If
                End If
                ' Rs8 stays open for slot 5 only when FCTY5 equals FCTY4.
                If IsDBNull(RsAuto.Fields("FCTY5").Value) OrElse Trim(RsAuto.Fields("FCTY5").Value) <> Trim(RsAuto.Fields("FCTY4").Value) Then
                    ' Slot 4's Rs8 stays open only when FCTY5 is equal to FCTY4.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn8.Close()
                    End If
                    RsOp8 = "N"
                End If
            Else
                ' jq 69 to 77 clears slot 4 when FCTY4 is null or blank.
                For jq = 69 To 77
                    Me.Controls("Text4" & CStr(jq)).Text = ""
                Next
            End If
            ' Slot 5 fills Text478–Text486. A repeat of FCTY4 takes its name from Text470.
            If Not IsDBNull(RsAuto.Fields("FCTY5").Value) AndAlso Trim(RsAuto.Fields("FCTY5").Value) <> "" Then
                ' Slot 5 compares trimmed FCTY4 with trimmed FCTY5 before deciding to open a new
                ' factory file.
                If Trim(RsAuto.Fields("FCTY4").Value) <> Trim(RsAuto.Fields("FCTY5").Value) Then
                    ExpTableStru.MFA = Trim(RsAuto.Fields("FCTY5").Value)
                    Text478.Text = Trim(RsAuto.Fields("FCTY5").Value)
                    Rs5.Requery()
                    Rs5.Index = "CODE"
                    Rs5.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Not Rs5.EOF Then
                        Text479.Text = Rs5.Fields("SNME").Value
                    Else
                        Text479.Text = ""
                    End If
                    '-----------------------------------------------------------------------------------
                    ConnFctyTbl()
                    ' The Rs8 requeried here is the one opened for FCTY5.
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Rs8.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                        Dim bm8 = Rs8.Bookmark
                        FADO = "Y"
                    Else
                        Rs8.Requery()
                        Rs8.Index = "OURNBR"
                        Rs8.Seek(ExpTableStru.MON, SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            Dim bm8 = Rs8.Bookmark
                            FADO = "Y"
                        Else
                            Rs8.Requery()
                            Rs8.Index = "FCTYNBR"
                            Rs8.Seek(ExpTableStru.FNBR, SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                Dim bm8 = Rs8.Bookmark
                                FADO = "Y"
                            Else
                                FADO = "N"
                            End If
                        End If
                    End If
                    ' Slot 5's seek result picks between filling Text480–Text486 and clearing
                    ' Text478–Text486.
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            Text480.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text480.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                Text482.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text481.Text = ""
                                Text482.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text481.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text481.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text482.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text482.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text483.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text484.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text484.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text485.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text485.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text486.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text486.Text = ""
                        End If
                    Else
                        ' kh 78 to 86 gives Text478 to Text486, the last nine factory boxes.
                        For kh = 78 To 86
                            Me.Controls("Text4" & CStr(kh)).Text = ""
                        Next
                    End If
                Else
                    ' This is the same factory as slot 4, so the name is copied from Text470 and
                    ' Rs8's open row is reused.
                    Text478.Text = RsAuto.Fields("FCTY5").Value
                    ' Text479 takes slot 4's name from Text470.
                    Text479.Text = Text470.Text
                    If FADO = "Y" Then
                        If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                            Text480.Text = Rs8.Fields("FCTYNBR").Value
                        Else
                            Text480.Text = ""
                        End If
                        If CaseType = "HKS" Then
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 And Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                Text482.Text = " =" & Format(Rs8.Fields("PACK").Value / Rs8.Fields("QNTY").Value, "##0.000")
                            Else
                                Text481.Text = ""
                                Text482.Text = ""
                            End If
                        Else
                            If Not IsDBNull(Rs8.Fields("HIPRC").Value) And Rs8.Fields("HIPRC").Value <> 0 Then
                                Text481.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                            Else
                                Text481.Text = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                Text482.Text = Rs8.Fields("HDTE").Value
                            Else
                                Text482.Text = ""
                            End If
                        End If
                        If Not IsDBNull(Rs8.Fields("BSTPRC").Value) And Rs8.Fields("BSTPRC").Value <> 0 Then
                            Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                        Else
                            Text483.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                            Text484.Text = Rs8.Fields("LDTE").Value
                        Else
                            Text484.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                            Text485.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                        Else
                            Text485.Text = ""
                        End If
                        If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                            Text486.Text = Rs8.Fields("PDTE").Value
                        Else
                            Text486.Text = ""
                        End If
                    Else
                        ' ks 78 to 86 clears slot 5 when the reused row had no match.
                        For ks = 78 To 86
                            Me.Controls("Text4" & CStr(ks)).Text = ""
                        Next
                    End If
                End If
                ' Slot 5 is the last, so Rs8 is closed here whatever the codes, and RsOp8 is set
                ' to match.
                Rs8.Close()
                ' This close runs whether slot 5 opened Rs8 itself or reused the one left by slot
                ' 4. When FCTY5 is blank no Rs8 is open, and this line is not reached.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn8.Close()
                End If
                RsOp8 = "N"
            Else
                ' ku 78 to 86 clears slot 5 when FCTY5 is null or blank.
                For ku = 78 To 86
                    Me.Controls("Text4" & CStr(ku)).Text = ""
                Next
            End If
            '---------------------------------------------------------------------------------------------
        Else
            ' When no RsAuto row is found, all five factory slots, Text442–Text486, are cleared.
            For kv = 42 To 86
                ' kv 42 to 86 covers 45 boxes, five slots of nine, from Text442 to Text486.
                Me.Controls("Text4" & CStr(kv)).Text = ""
            Next
        End If
        '-------------------------------------------------------------------------------------------
        Top = 0
        ' The layout below runs after every fill, so sizes and positions are applied again each
        ' time a product is shown.
        Left = 0
        ' The form size and every position below are base values scaled by ScrRate vertically and
        ' ScrRate2 horizontally, then rounded by CInt. With ScrRate 1.2 the height is 8160.
        Height = CInt(ScrRate * 6800)
        ' With ScrRate2 0.8 the width is 7680.
        Width = CInt(ScrRate2 * 9600)
        ' kw drives a single loop over two control ranges of different lengths.
        Dim kw As Integer = 0
        ' Fonts are reset on Label10–Label160 and Text40–Text4100, so every name in those ranges
        ' must exist on the form, or Me.Controls returns Nothing for it. The size is FontRate × 9
        ' points, so FontRate 1.5 gives 13.5.
        Do While kw <= 100
            If kw <= 60 Then
                ' kw ≤ 60 stops the labels at Label160, while the text boxes continue to Text4100.
                Me.Controls("Label1" & CStr(kw)).Font = New _
                    System.Drawing.Font("細明體", FontRate * 9)
            End If
            ' Text4 & kw runs from Text40 to Text4100. That covers the 87 data boxes
            ' Text40–Text486 and also the names Text487–Text4100, so those must also exist on the
            ' form.
            Me.Controls("Text4" & CStr(kw)).Font = New _
                    System.Drawing.Font("細明體", FontRate * 9)
            ' Each pass creates a new Font object for each control it sets.
            kw = kw + 1
        Loop
        ' Label10–Label14 each hold one character of the block title, and the layout loop stacks
        ' them vertically.
        Label10.Text = "客"
        ' The five title characters are set on every call, and the layout loop places them one
        ' above another in the left margin.
        Label11.Text = "戶"
        Label12.Text = "檔"
        Label13.Text = "資"
        Label14.Text = "訊"
        ' Label15–Label17 name the highest, lowest and latest rows. Label18–Label114 are the
        ' column headers, in slot order.
        Label15.Text = "最高:"
        ' The row labels are fixed text. Only their positions depend on ScrRate.
        Label16.Text = "最低:"
        Label17.Text = "最近:"
        ' The seven column headers follow the customer slot order: currency, quote, quote date,
        ' rate, factory, cost, date.
        Label18.Text = "幣  別"
        Label19.Text = "報  價"
        Label110.Text = "報價日"
        Label111.Text = "匯  率"
        Label112.Text = "工  廠"
        Label113.Text = "成  本"
        Label114.Text = "日  期"

        ' The country labels are the customer labels offset by 20, Label120–Label134.
        Label120.Text = "國"
        ' The country title uses the same last three characters as the customer title, and only
        ' the first two differ.
        Label121.Text = "家"
        Label122.Text = "檔"
        Label123.Text = "資"
        Label124.Text = "訊"
        Label125.Text = "最高:"
        Label126.Text = "最低:"
        Label127.Text = "最近:"
        Label128.Text = "幣  別"
        Label129.Text = "報  價"
        Label130.Text = "報價日"
        Label131.Text = "匯  率"
        Label132.Text = "工  廠"
        Label133.Text = "成  本"
        Label134.Text = "日  期"

        ' Label140–Label146 hold the seven title characters of the factory block, and
        ' Label147–Label155 are its nine column headers.
        Label140.Text = "五"
        ' The factory title has seven characters, which is why it is stacked by its own kz ≤ 6
        ' branch rather than the kz ≤ 4 one.
        Label141.Text = "家"
        Label142.Text = "工"
        Label143.Text = "廠"
        Label144.Text = "檔"
        Label145.Text = "資"
        Label146.Text = "訊"
        Label147.Text = "代 碼"
        Label148.Text = "簡 名"
        ' Label149 heads the product number column, the one text column that is made 2000 wide in
        ' the slot rows.
        Label149.Text = "產品編號"
        ' These two headers follow CaseType the same way the first price pair of each factory slot
        ' does.
        If CaseType = "HKS" Then
            ' In HKS mode the headers describe the PACK/QNTY pair and its quotient shown in every
            ' factory slot.
            Label150.Text = "CFT/PCS"
            Label151.Text = "1PC材積"
        Else
            Label150.Text = "最高價"
            Label151.Text = "報價日"
        End If
        ' The last four headers are the same in both modes, since the lowest and latest pairs do
        ' not change with CaseType.
        Label152.Text = "最低價"
        Label153.Text = "報價日"
        Label154.Text = "最近價"
        Label155.Text = "報價日"

        ' kz is reused for three blocks in one pass, so each pass places column kz of the
        ' customer, country and factory blocks together.
        Dim kz As Integer = 0
        ' kz runs from 0 to 8. The customer and country blocks use columns 0–6, and the factory
        ' block uses all nine.
        Do While kz <= 8
            '------------國內------------
            If kz <= 6 Then
                ' kz ≤ 6 shows Label10–Label16, but only Label10–Label14 (kz ≤ 4) are stacked as
                ' title characters, at Top 1030 + kz × 250: 1030, 1280 … 2030. Label15 and Label16
                ' are placed as row labels below.
                Me.Controls("Label1" & CStr(kz)).Visible = True
                ' Label17 is made visible explicitly because Label1 & kz reaches only Label16 at
                ' kz 6.
                Label17.Visible = True
                If kz <= 4 Then
                    ' Example: kz 4 gives a base Top of 1030 + 4 × 250 = 2030, so with ScrRate 1
                    ' the fifth character sits at 2030.
                    Me.Controls("Label1" & CStr(kz)).Top = CInt(ScrRate * (1030 + kz * 250))
                    Me.Controls("Label1" & CStr(kz)).Left = CInt(ScrRate2 * 35)
                    Me.Controls("Label1" & CStr(kz)).Width = CInt(ScrRate2 * 275)
                    Me.Controls("Label1" & CStr(kz)).Height = CInt(ScrRate * 250)
                End If
                ' Headers Label18–Label114 sit at Top 1030, in columns at Left 930 + kz × 1300, so
                ' column 2 starts at 3530.
                Me.Controls("Label1" & CStr(kz + 8)).Visible = True
                ' Label1 & (kz + 8) gives Label18 at kz 0, Label110 at kz 2 and Label114 at kz 6.
                Me.Controls("Label1" & CStr(kz + 8)).Top = CInt(ScrRate * 1030)
                ' Example: kz 6 gives a base Left of 930 + 6 × 1300 = 8730 for the last column.
                Me.Controls("Label1" & CStr(kz + 8)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Label1" & CStr(kz + 8)).Height = CInt(ScrRate * 275)
                Me.Controls("Label1" & CStr(kz + 8)).Width = CInt(ScrRate2 * 1200)
                ' Text4 & kz gives Text40 to Text46, the highest row.
                Me.Controls("Text4" & CStr(kz)).Visible = True
                ' The three data rows are 300 apart, at 1330, 1630 and 1930, using offsets 0, 7
                ' and 14 into the Text4 range.
                Me.Controls("Text4" & CStr(kz)).Top = CInt(ScrRate * 1330)
                ' The box uses the same Left as its header, so each column lines up. The header is
                ' 1200 wide, while the box is 1300.
                Me.Controls("Text4" & CStr(kz)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Text4" & CStr(kz)).Height = CInt(ScrRate * 275)
                Me.Controls("Text4" & CStr(kz)).Width = CInt(ScrRate2 * 1300)
                ' Row labels sit at Left 420 and are 500 wide, so they end at 920, just before the
                ' first column at 930.
                Label15.Top = CInt(ScrRate * 1330)
                Label15.Width = CInt(ScrRate2 * 500)
                Label15.Left = CInt(ScrRate2 * 420)
                Label15.Height = CInt(ScrRate * 275)

                ' kz + 7 gives Text47 to Text413, the lowest row, 300 below the highest row.
                Me.Controls("Text4" & CStr(kz + 7)).Visible = True
                Me.Controls("Text4" & CStr(kz + 7)).Top = CInt(ScrRate * 1630)
                Me.Controls("Text4" & CStr(kz + 7)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Text4" & CStr(kz + 7)).Height = CInt(ScrRate * 275)
                Me.Controls("Text4" & CStr(kz + 7)).Width = CInt(ScrRate2 * 1300)
                Label16.Top = CInt(ScrRate * 1630)
                Label16.Width = CInt(ScrRate2 * 500)
                Label16.Left = CInt(ScrRate2 * 420)
                Label16.Height = CInt(ScrRate * 275)

                ' kz + 14 gives Text414 to Text420, the latest row.
                Me.Controls("Text4" & CStr(kz + 14)).Visible = True
                Me.Controls("Text4" & CStr(kz + 14)).Top = CInt(ScrRate * 1930)
                Me.Controls("Text4" & CStr(kz + 14)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Text4" & CStr(kz + 14)).Height = CInt(ScrRate * 275)
                Me.Controls("Text4" & CStr(kz + 14)).Width = CInt(ScrRate2 * 1300)
                Label17.Top = CInt(ScrRate * 1930)
                Label17.Width = CInt(ScrRate2 * 500)
                Label17.Left = CInt(ScrRate2 * 420)
                Label17.Height = CInt(ScrRate * 275)
                '------------------國外--------------
                Me.Controls("Label1" & CStr(kz + 20)).Visible = True
                ' The country block repeats the customer layout 1550 lower. Label offsets are 20
                ' and 28, and text box offsets are 21, 28 and 35. Title characters start at 2580,
                ' and the rows sit at 2880, 3180 and 3480.
                Label127.Visible = True
                If kz <= 4 Then
                    ' Example: kz 4 gives 2580 + 1000 = 3580 for the last country title character.
                    Me.Controls("Label1" & CStr(kz + 20)).Top = CInt(ScrRate * (2580 + kz * 250))
                    Me.Controls("Label1" & CStr(kz + 20)).Left = CInt(ScrRate2 * 35)
                    Me.Controls("Label1" & CStr(kz + 20)).Width = CInt(ScrRate2 * 275)
                    Me.Controls("Label1" & CStr(kz + 20)).Height = CInt(ScrRate * 250)
                End If

                ' kz + 28 gives Label128 to Label134, the country column headers.
                Me.Controls("Label1" & CStr(kz + 28)).Visible = True
                Me.Controls("Label1" & CStr(kz + 28)).Top = CInt(ScrRate * 2580)
                Me.Controls("Label1" & CStr(kz + 28)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Label1" & CStr(kz + 28)).Height = CInt(ScrRate * 275)
                Me.Controls("Label1" & CStr(kz + 28)).Width = CInt(ScrRate2 * 1200)
                ' kz + 21 gives Text421 to Text427, the country highest row.
                Me.Controls("Text4" & CStr(kz + 21)).Visible = True
                Me.Controls("Text4" & CStr(kz + 21)).Top = CInt(ScrRate * 2880)
                Me.Controls("Text4" & CStr(kz + 21)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Text4" & CStr(kz + 21)).Height = CInt(ScrRate * 275)
                Me.Controls("Text4" & CStr(kz + 21)).Width = CInt(ScrRate2 * 1300)
                Label125.Top = CInt(ScrRate * 2880)
                Label125.Width = CInt(ScrRate2 * 500)
                Label125.Left = CInt(ScrRate2 * 420)
                Label125.Height = CInt(ScrRate * 275)

                Me.Controls("Text4" & CStr(kz + 28)).Visible = True
                Me.Controls("Text4" & CStr(kz + 28)).Top = CInt(ScrRate * 3180)
                ' This Left is written in factored form, ScrRate2 × (930 + kz × 1300), which works
                ' out to the same value as the other rows.
                Me.Controls("Text4" & CStr(kz + 28)).Left = CInt(ScrRate2 * (930 + kz * 1300))
                Me.Controls("Text4" & CStr(kz + 28)).Height = CInt(ScrRate * 275)
                Me.Controls("Text4" & CStr(kz + 28)).Width = CInt(ScrRate2 * 1300)
                Label126.Top = CInt(ScrRate * 3180)
                Label126.Width = CInt(ScrRate2 * 500)
                Label126.Left = CInt(ScrRate2 * 420)
                Label126.Height = CInt(ScrRate * 275)

                ' kz + 35 gives Text435 to Text441, the country latest row.
                Me.Controls("Text4" & CStr(kz + 35)).Visible = True
                Me.Controls("Text4" & CStr(kz + 35)).Top = CInt(ScrRate * 3480)
                Me.Controls("Text4" & CStr(kz + 35)).Left = CInt(ScrRate2 * 930 + ScrRate2 * kz * 1300)
                Me.Controls("Text4" & CStr(kz + 35)).Height = CInt(ScrRate * 275)
                Me.Controls("Text4" & CStr(kz + 35)).Width = CInt(ScrRate2 * 1300)
                Label127.Top = CInt(ScrRate * 3480)
                Label127.Width = CInt(ScrRate2 * 500)
                Label127.Left = CInt(ScrRate2 * 420)
                Label127.Height = CInt(ScrRate * 275)
                '-----------------工廠----------
            End If
            ' This second kz ≤ 6 test is separate from the one above so that the factory title is
            ' placed in the same pass as its columns.
            If kz <= 6 Then
                ' The factory title characters Label140–Label146 stack from 4120 in steps of 250.
                Me.Controls("Label1" & CStr(kz + 40)).Visible = True
                ' Example: kz 6 gives 4120 + 1500 = 5620 for the seventh factory title character.
                Me.Controls("Label1" & CStr(kz + 40)).Top = CInt(ScrRate * (4120 + kz * 250))
                Me.Controls("Label1" & CStr(kz + 40)).Left = CInt(ScrRate2 * 35)
                Me.Controls("Label1" & CStr(kz + 40)).Width = CInt(ScrRate2 * 275)
                Me.Controls("Label1" & CStr(kz + 40)).Height = CInt(ScrRate * 250)
            End If
            ' The factory headers and all five slot rows share one column rule. kz 0–2 start at
            ' 430 + kz × 900, and column 2 (product number) is 2000 wide in the text rows. From kz
            ' 3 on, Left is kz × 900 + 1530: 4230 for kz 3, 5130 for kz 4, 8730 for kz 8.
            Me.Controls("Label1" & CStr(kz + 47)).Visible = True
            Me.Controls("Label1" & CStr(kz + 47)).Top = CInt(ScrRate * 4130)
            If kz <= 2 Then
                ' kz 0, 1 and 2 give base Lefts of 430, 1330 and 2230.
                Me.Controls("Label1" & CStr(kz + 47)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900)
                ' Label149 stays 900 wide here, while the product number boxes under it are made
                ' 2000 wide.
                Me.Controls("Label1" & CStr(kz + 47)).Width = CInt(ScrRate2 * 900)
            End If
            If kz = 3 Then
                ' 2230 + 2000 = 4230, so column 3 starts where the 2000-wide product number box
                ' ends.
                Me.Controls("Label1" & CStr(kz + 47)).Left = CInt(ScrRate2 * 430 + ScrRate2 * (2) * 900 + ScrRate2 * 2000)
                Me.Controls("Label1" & CStr(kz + 47)).Width = CInt(ScrRate2 * 900)
            End If
            If kz > 3 Then
                Me.Controls("Label1" & CStr(kz + 47)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900 + ScrRate2 * (2000) - ScrRate2 * 900)
                Me.Controls("Label1" & CStr(kz + 47)).Width = CInt(ScrRate2 * 900)
            End If
            Me.Controls("Label1" & CStr(kz + 47)).Height = CInt(ScrRate * 275)
            ' kz + 42 gives Text442 to Text450, the boxes of factory slot 1.
            Me.Controls("Text4" & CStr(kz + 42)).Visible = True
            ' Slot rows are 300 apart, at 4430, 4730, 5030, 5330 and 5630, using offsets 42, 51,
            ' 60, 69 and 78, nine boxes per slot.
            Me.Controls("Text4" & CStr(kz + 42)).Top = CInt(ScrRate * 4430)
            If kz <= 2 Then
                Me.Controls("Text4" & CStr(kz + 42)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900)
                If kz < 2 Then
                    Me.Controls("Text4" & CStr(kz + 42)).Width = CInt(ScrRate2 * 900)
                End If
                If kz = 2 Then
                    ' Only the product number box is 2000 wide. All other factory boxes are 900.
                    Me.Controls("Text4" & CStr(kz + 42)).Width = CInt(ScrRate2 * 2000)
                End If
            End If
            If kz = 3 Then
                Me.Controls("Text4" & CStr(kz + 42)).Left = CInt(ScrRate2 * 430 + ScrRate2 * (2) * 900 + ScrRate2 * 2000)
                Me.Controls("Text4" & CStr(kz + 42)).Width = CInt(ScrRate2 * 900)
            End If
            If kz > 3 Then
                Me.Controls("Text4" & CStr(kz + 42)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900 + ScrRate2 * (2000) - ScrRate2 * 900)
                Me.Controls("Text4" & CStr(kz + 42)).Width = CInt(ScrRate2 * 900)
            End If
            ' Every factory box is 275 high in the base units, like the customer and country
            ' boxes.
            Me.Controls("Text4" & CStr(kz + 42)).Height = CInt(ScrRate * 275)

            ' kz + 51 gives Text451 to Text459, slot 2, at 4730.
            Me.Controls("Text4" & CStr(kz + 51)).Visible = True
            Me.Controls("Text4" & CStr(kz + 51)).Top = CInt(ScrRate * 4730)
            If kz <= 2 Then
                Me.Controls("Text4" & CStr(kz + 51)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900)
                If kz < 2 Then
                    Me.Controls("Text4" & CStr(kz + 51)).Width = CInt(ScrRate2 * 900)
                End If
                If kz = 2 Then
                    Me.Controls("Text4" & CStr(kz + 51)).Width = CInt(ScrRate2 * 2000)
                End If
            End If
            If kz = 3 Then
                Me.Controls("Text4" & CStr(kz + 51)).Left = CInt(ScrRate2 * 430 + ScrRate2 * (2) * 900 + ScrRate2 * 2000)
                Me.Controls("Text4" & CStr(kz + 51)).Width = CInt(ScrRate2 * 900)
            End If
            If kz > 3 Then
                Me.Controls("Text4" & CStr(kz + 51)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900 + ScrRate2 * (2000) - ScrRate2 * 900)
                Me.Controls("Text4" & CStr(kz + 51)).Width = CInt(ScrRate2 * 900)
            End If
            Me.Controls("Text4" & CStr(kz + 51)).Height = CInt(ScrRate * 275)

            ' kz + 60 gives Text460 to Text468, slot 3, at 5030.
            Me.Controls("Text4" & CStr(kz + 60)).Visible = True
            Me.Controls("Text4" & CStr(kz + 60)).Top = CInt(ScrRate * 5030)
            If kz <= 2 Then
                Me.Controls("Text4" & CStr(kz + 60)).Left = CInt(ScrRate2 * 430 + ScrRate2 * kz * 900)
                If kz < 2 Then
                    Me.Controls("Text4" & CStr(kz + 60)).Width = CInt(ScrRate2 * 900)
                End If
                If kz = 2 Then
                    Me.Controls("Text4" & CStr(kz + 60)).Width = CInt(ScrRate2 * 2000)
                End If
            End If
            If kz = 3 Then
                Me.Controls("Text4" & CStr(kz + 60)).Left = CInt(ScrRate2 * 430 + ScrRate2 * (2) * 900 + ScrRate2 * 2000)
                Me.Controls("Text4" & CStr(kz + 60)).Width = CInt(ScrRate2 * 900)
            End If
            If kz > 3 Then
                ' The factored form works out to the same Left as the expanded one. Example: kz 5
                ' gives 430 + 4500 + 1100 = 6030.
                Me.Controls("Text4" & CStr(kz + 60)).Left = CInt(ScrRate2 * (430 + kz * 900 + (2000) - 900))
                Me.Controls("Text4" & CStr(kz + 60)).Width = CInt(ScrRate2 * 900)
            End If
            Me.Controls("Text4" & CStr(kz + 60)).Height = CInt(ScrRate * 275)

            ' kz + 69 gives Text469 to Text477, slot 4, at 5330.
            Me.Controls("Text4" & CStr(kz + 69)).Visible = True
            Me.Controls("Text4" & CStr(kz + 69)).Top = CInt(ScrRate * 5330)
            If kz <= 2 Then
                Me.Controls("Text4" & CStr(kz + 69)).Left = CInt(ScrRate2 * (430 + kz * 900))
                If kz < 2 Then
                    Me.Controls("Text4" & CStr(kz + 69)).Width = CInt(ScrRate2 * 900)
                End If
                If kz = 2 Then
                    Me.Controls("Text4" & CStr(kz + 69)).Width = CInt(ScrRate2 * 2000)
                End If
            End If

            If kz = 3 Then
                ' 4230 is the value the other rows compute as 430 + 2 × 900 + 2000.
                Me.Controls("Text4" & CStr(kz + 69)).Left = CInt(ScrRate2 * (4230))
                Me.Controls("Text4" & CStr(kz + 69)).Width = CInt(ScrRate2 * 900)
            End If
            If kz > 3 Then
                Me.Controls("Text4" & CStr(kz + 69)).Left = CInt(ScrRate2 * (430 + kz * 900 + (2000) - 900))
                Me.Controls("Text4" & CStr(kz + 69)).Width = CInt(ScrRate2 * 900)
            End If
            Me.Controls("Text4" & CStr(kz + 69)).Height = CInt(ScrRate * 275)

            ' kz + 78 gives Text478 to Text486, slot 5, at 5630, the lowest row of the panel.
            Me.Controls("Text4" & CStr(kz + 78)).Visible = True
            Me.Controls("Text4" & CStr(kz + 78)).Top = CInt(ScrRate * 5630)
            If kz <= 2 Then
                Me.Controls("Text4" & CStr(kz + 78)).Left = CInt(ScrRate2 * (430 + kz * 900))
                If kz < 2 Then
                    Me.Controls("Text4" & CStr(kz + 78)).Width = CInt(ScrRate2 * 900)
                End If
                If kz = 2 Then
                    Me.Controls("Text4" & CStr(kz + 78)).Width = CInt(ScrRate2 * 2000)
                End If
            End If
            If kz = 3 Then
                ' This is the same fixed 4230 as in slot 4.
                Me.Controls("Text4" & CStr(kz + 78)).Left = CInt(ScrRate2 * (4230))
                Me.Controls("Text4" & CStr(kz + 78)).Width = CInt(ScrRate2 * 900)
            End If
            If kz > 3 Then
                Me.Controls("Text4" & CStr(kz + 78)).Left = CInt(ScrRate2 * (430 + kz * 900 + (2000) - 900))
                Me.Controls("Text4" & CStr(kz + 78)).Width = CInt(ScrRate2 * 900)
            End If
            ' With ScrRate 1 the last row ends at 5630 + 275 = 5905, within the base form height
            ' of 6800.
            Me.Controls("Text4" & CStr(kz + 78)).Height = CInt(ScrRate * 275)
            ' The loop ends after kz 8, the ninth factory column. The customer and country blocks
            ' stopped at kz 6.
            kz = kz + 1
        Loop
    End Sub
End Class
