' Looks up one product's quotation history in three places and shows it on one form: a customer
' block, a country block and up to five factory rows, each read from its own ADO recordset through
' a chain of Seek fallbacks on NBR, OURNBR and a third key. State passes between the steps through
' shared fields. ExpTableStru carries the product number, the master company number MON and the
' PIN key. The *DO flags and the bookmark fields record which lookup hit. RsOp6 and RsOp7 mark
' recordsets that this routine has closed. A customer or country row whose OURNBR disagrees with
' the master value is rewritten and saved before anything is shown. After filling, the routine
' scales and places every label and box by ScrRate, ScrRate2 and FontRate, calls DoShow10SameNbr,
' resets the master index according to NowIndex and shows the return button.
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form


     ''' <summary>
     ''' Fills the customer block (Text40–Text420), the country block (Text421–Text441) and five
     ''' factory slots of nine boxes each (Text442–Text486) for the product whose master number is
     ''' ExpTableStru.MNBR, then lays out and labels the form. The customer section must run before
     ''' the country section, because only the customer section sets ExpTableStru.PIN, which the
     ''' country lookup uses as its last fallback key. Customer and country rows whose company
     ''' number disagrees with the master file are rewritten with Update before anything is shown.
     ''' </summary>
     Sub PrcHighLowAll()

          ' Cleared first so that a PINBR value left from the previous product cannot drive this
          ' product's country lookup.
          ExpTableStru.PIN = ""

          ' The working customer and country codes are reset from OCSTM and OCNTY on every call. A
          ' blank code skips its whole section and only clears that section's boxes.
          ExpTableStru.MCSTM = ExpTableStru.OCSTM
          ExpTableStru.MCNTY = ExpTableStru.OCNTY

          ' MON, the master company number, is refreshed only when the product is found by NBR.
          ' Otherwise it keeps its earlier value, and every later OURNBR lookup uses that value.
          RsAuto.Requery()
          ' The master row is searched here only to refresh MON. The NBR index chosen here is
          ' switched again by the master search after the country section, and at the end it is
          ' reset according to NowIndex.
          RsAuto.Index = "NBR"
          ' Seek needs Index to be set first. adSeekFirstEQ positions on the first row equal to
          ' the key and leaves EOF true when there is none.
          Call RsAuto.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
          If Not RsAuto.EOF Then
               ' MON keeps the raw field value, trailing spaces included. Both OURNBR checks below
               ' trim each side before comparing, but the OURNBR Seeks use MON exactly as stored.
               ExpTableStru.MON = RsAuto.Fields("OURNBR").Value
          End If

          ' The customer row lookup tries three keys in order, and the first hit wins: NBR with
          ' the product number, then OURNBR with the master company number, then PINBR with PIN.
          ' The hit's bookmark is kept in CsItemRec, and CSDO records whether any key matched.
          If Trim(ExpTableStru.MCSTM) <> "" Then    '有客戶代號

               ' Requery reloads the rows so that changes saved by an earlier Update are seen
               ' before seeking.
               Rs6.Requery()
               ' First key is NBR with the product's master number. A row is accepted here even
               ' when its OURNBR differs from MON, and that case is caught by the check after the
               ' search.
               Rs6.Index = "NBR"
               Call Rs6.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
               If Not Rs6.EOF Then
                    ' The bookmark is needed because the repair branch below seeks on OURNBR,
                    ' which moves the cursor away from this row. The bookmark is also the only way
                    ' back to it.
                    CsItemRec = Rs6.Bookmark
                    CSDO = "Y"
               Else

                    ' Second key: when no customer row carries the product number, the first row
                    ' whose OURNBR equals MON is taken. A hit on this key always passes the
                    ' mismatch check below.
                    Rs6.Requery()
                    Rs6.Index = "OURNBR"
                    Call Rs6.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs6.EOF Then
                         CsItemRec = Rs6.Bookmark
                         CSDO = "Y"
                    Else
                         If Trim(ExpTableStru.PIN) <> "" Then
                              Rs6.Requery()
                              Rs6.Index = "PINBR"
                              Call Rs6.Seek(ExpTableStru.PIN, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs6.EOF Then
                                   CsItemRec = Rs6.Bookmark
                                   CSDO = "Y"
                              Else
                                   ' CSDO gets a value on every path through this search, so a Y
                                   ' left over from an earlier call cannot reach the check below.
                                   CSDO = "N"
                              End If
                         Else
                              ' No PIN means there is no third key to try, so the search ends here
                              ' as a miss.
                              CSDO = "N"
                         End If
                    End If
               End If

               ' A hit leads either to the normal display or to the repair of a mismatched row. A
               ' miss clears Text40–Text420 and leaves PIN empty.
               If CSDO = "Y" Then        '找到資料了

                    ' The search ended on whichever index found the row. The bookmark returns to
                    ' that row before its OURNBR is checked.
                    Rs6.Bookmark = CsItemRec

                    ' Leading and trailing spaces are ignored, so "A12 " and "A12" count as the
                    ' same company number. A row found through the OURNBR seek always matches
                    ' here, so a mismatch can only come from the NBR lookup or the PINBR fallback.
                    If Trim(Rs6.Fields("OURNBR").Value) <> Trim(ExpTableStru.MON) Then
                         ' The message tells the user that the customer file's company number
                         ' differs from the master's, that the master file governs, and that the
                         ' row must be cleared and merged again. The code below then makes that
                         ' rewrite without asking.
                         MsgBox("此客戶檔所存的公司編號是 " & Rs6.Fields("OURNBR").Value & " 與總檔所存的公司編號 " & ExpTableStru.MON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")

                         ' The replacement values are taken from the first row whose OURNBR equals
                         ' the master company number.
                         Rs6.Requery()
                         ' From here until the bookmark is restored, Rs6 sits on the donor row, or
                         ' at EOF when there is none. Every Text40–Text420 value below therefore
                         ' comes from the donor, not from the row being repaired.
                         Rs6.Index = "OURNBR"
                         Call Rs6.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                         ' A donor row exists, so its values become both the screen contents and
                         ' the repaired row's new contents. Without a donor, the else branch
                         ' resets the row instead.
                         If Not Rs6.EOF Then
                              ' PIN is taken from the donor row, not from the mismatched one.
                              ExpTableStru.PIN = Rs6.Fields("PINBR").Value
                              ' Text fields get only a DBNull guard. A DBNull currency becomes an
                              ' empty box, and that empty string is what the write-back below
                              ' stores in HCRY.
                              If Not IsDBNull(Rs6.Fields("HCRY").Value) Then
                                   Text40.Text = Rs6.Fields("HCRY").Value
                              Else
                                   Text40.Text = ""
                              End If
                              ' AndAlso keeps the <> 0 test from running on DBNull. A stored 0 and
                              ' DBNull both fall through to the 0 branch, so after the rewrite
                              ' both are saved as 0.
                              If Not IsDBNull(Rs6.Fields("HUP").Value) AndAlso Rs6.Fields("HUP").Value <> 0 Then
                                   Text41.Text = Format(Rs6.Fields("HUP").Value, "####0.0000")
                              Else
                                   ' In this branch an empty or zero number is shown as 0 rather
                                   ' than blank, because every numeric box is read back through
                                   ' CDbl below and CDbl throws on an empty string. The date boxes
                                   ' also take 0, the same value the no-donor branch writes.
                                   Text41.Text = 0
                              End If
                              ' Dates are shown as stored, with no Format call. A DBNull date
                              ' becomes 0 here, and the write-back then stores 0 in HUDTE.
                              If Not IsDBNull(Rs6.Fields("HUDTE").Value) Then
                                   Text42.Text = Rs6.Fields("HUDTE").Value
                              Else
                                   Text42.Text = 0
                              End If
                              ' Rates keep four decimals through the round trip: 7.8 shows as
                              ' 7.8000 and is saved back as 7.8.
                              If Not IsDBNull(Rs6.Fields("HQRAT").Value) AndAlso Rs6.Fields("HQRAT").Value <> 0 Then
                                   Text43.Text = Format(Rs6.Fields("HQRAT").Value, "#0.0000")
                              Else
                                   Text43.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("HFCTY").Value) Then
                                   Text44.Text = Rs6.Fields("HFCTY").Value
                              Else
                                   Text44.Text = ""
                              End If
                              ' Costs keep three decimals, so a stored 2.34567 shows as 2.346 and
                              ' is saved back as 2.346.
                              If Not IsDBNull(Rs6.Fields("HCOST").Value) AndAlso Rs6.Fields("HCOST").Value <> 0 Then
                                   Text45.Text = Format(Rs6.Fields("HCOST").Value, "#####0.000")
                              Else
                                   Text45.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("HCDTE").Value) Then
                                   Text46.Text = Rs6.Fields("HCDTE").Value
                              Else
                                   Text46.Text = 0
                              End If
                              ' The low group (L fields) repeats the high group's pattern field
                              ' for field in Text47–Text413, with the same formats and the same 0
                              ' defaults.
                              If Not IsDBNull(Rs6.Fields("LCRY").Value) Then
                                   Text47.Text = Rs6.Fields("LCRY").Value
                              Else
                                   Text47.Text = ""
                              End If
                              If Not IsDBNull(Rs6.Fields("LUP").Value) AndAlso Rs6.Fields("LUP").Value <> 0 Then
                                   Text48.Text = Format(Rs6.Fields("LUP").Value, "####0.0000")
                              Else
                                   Text48.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("LUDTE").Value) Then
                                   Text49.Text = Rs6.Fields("LUDTE").Value
                              Else
                                   Text49.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("LQRAT").Value) AndAlso Rs6.Fields("LQRAT").Value <> 0 Then
                                   Text410.Text = Format(Rs6.Fields("LQRAT").Value, "#0.0000")
                              Else
                                   Text410.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("LFCTY").Value) Then
                                   Text411.Text = Rs6.Fields("LFCTY").Value
                              Else
                                   Text411.Text = ""
                              End If
                              If Not IsDBNull(Rs6.Fields("LCOST").Value) AndAlso Rs6.Fields("LCOST").Value <> 0 Then
                                   Text412.Text = Format(Rs6.Fields("LCOST").Value, "#####0.000")
                              Else
                                   Text412.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("LCDTE").Value) Then
                                   Text413.Text = Rs6.Fields("LCDTE").Value
                              Else
                                   Text413.Text = 0
                              End If
                              ' The latest group (P fields) fills Text414–Text420 the same way,
                              ' completing the 21 boxes that the write-back reads.
                              If Not IsDBNull(Rs6.Fields("PCRY").Value) Then
                                   Text414.Text = Rs6.Fields("PCRY").Value
                              Else
                                   Text414.Text = ""
                              End If
                              If Not IsDBNull(Rs6.Fields("PUP").Value) AndAlso Rs6.Fields("PUP").Value <> 0 Then
                                   Text415.Text = Format(Rs6.Fields("PUP").Value, "####0.0000")
                              Else
                                   Text415.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("PUDTE").Value) Then
                                   Text416.Text = Rs6.Fields("PUDTE").Value
                              Else
                                   Text416.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("PQRAT").Value) AndAlso Rs6.Fields("PQRAT").Value <> 0 Then
                                   Text417.Text = Format(Rs6.Fields("PQRAT").Value, "#0.0000")
                              Else
                                   Text417.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("PFCTY").Value) Then
                                   Text418.Text = Rs6.Fields("PFCTY").Value
                              Else
                                   Text418.Text = ""
                              End If
                              If Not IsDBNull(Rs6.Fields("PCOST").Value) AndAlso Rs6.Fields("PCOST").Value <> 0 Then
                                   Text419.Text = Format(Rs6.Fields("PCOST").Value, "#####0.000")
                              Else
                                   Text419.Text = 0
                              End If
                              If Not IsDBNull(Rs6.Fields("PCDTE").Value) Then
                                   Text420.Text = Rs6.Fields("PCDTE").Value
                              Else
                                   Text420.Text = 0
                              End If

                              ' The seek on OURNBR moved the cursor onto the donor row, the one
                              ' that already carries the master company number. The cursor must go
                              ' back to the mismatched row before writing, or the donor row would
                              ' be overwritten with its own values and the mismatched row left as
                              ' it was. The mismatched row ends up as a copy of the donor row,
                              ' with OURNBR set to MON.
                              Rs6.Bookmark = CsItemRec
                              ' Setting OURNBR to MON first means that the rewritten row passes
                              ' the mismatch check the next time this product is opened.
                              Rs6.Fields("OURNBR").Value = ExpTableStru.MON
                              Rs6.Fields("HCRY").Value = Text40.Text
                              ' Values go back through the text on screen, so they keep only the
                              ' displayed precision: an HUP of 1.23456 is shown as 1.2346 and
                              ' stored as 1.2346. Format and CDbl both use the current culture, so
                              ' the decimal separator survives the round trip.
                              Rs6.Fields("HUP").Value = CDbl(Text41.Text)
                              ' Date boxes are written back as text with no conversion. The field
                              ' gets whatever the donor showed, or the 0 written above for a
                              ' DBNull date.
                              Rs6.Fields("HUDTE").Value = Text42.Text
                              Rs6.Fields("HQRAT").Value = CDbl(Text43.Text)
                              Rs6.Fields("HFCTY").Value = Text44.Text
                              Rs6.Fields("HCOST").Value = CDbl(Text45.Text)
                              Rs6.Fields("HCDTE").Value = Text46.Text
                              Rs6.Fields("LCRY").Value = Text47.Text

                              ' Each low-group box holds either a formatted number or 0 from the
                              ' branch above, so CDbl gets a parseable value: "12.5000" becomes
                              ' 12.5.
                              Rs6.Fields("LUP").Value = CDbl(Text48.Text)
                              Rs6.Fields("LUDTE").Value = Text49.Text
                              Rs6.Fields("LQRAT").Value = CDbl(Text410.Text)
                              Rs6.Fields("LFCTY").Value = Text411.Text
                              Rs6.Fields("LCOST").Value = CDbl(Text412.Text)
                              Rs6.Fields("LCDTE").Value = Text413.Text
                              Rs6.Fields("PCRY").Value = Text414.Text
                              Rs6.Fields("PUP").Value = CDbl(Text415.Text)
                              Rs6.Fields("PUDTE").Value = Text416.Text
                              Rs6.Fields("PQRAT").Value = CDbl(Text417.Text)
                              Rs6.Fields("PFCTY").Value = Text418.Text
                              Rs6.Fields("PCOST").Value = CDbl(Text419.Text)
                              Rs6.Fields("PCDTE").Value = Text420.Text

                              ' Update commits the rewrite immediately. This routine keeps no copy
                              ' of the old values.
                              Rs6.Update()
                         Else
                              ' No row carries the master company number, so the mismatched row is
                              ' reset. OURNBR takes MON, text fields become empty, number and date
                              ' fields become 0, and the on-screen block is cleared to match.
                              Rs6.Bookmark = CsItemRec
                              ' The failed OURNBR seek left Rs6 at EOF, where there is no current
                              ' row to write to. The bookmark puts the cursor back on the
                              ' mismatched row first.
                              Rs6.Fields("OURNBR").Value = ExpTableStru.MON
                              Rs6.Fields("HCRY").Value = ""
                              Rs6.Fields("HUP").Value = 0
                              Rs6.Fields("HUDTE").Value = 0
                              Rs6.Fields("HQRAT").Value = 0
                              Rs6.Fields("HFCTY").Value = ""
                              Rs6.Fields("HCOST").Value = 0
                              Rs6.Fields("HCDTE").Value = 0
                              Rs6.Fields("LCRY").Value = ""
                              Rs6.Fields("LUP").Value = 0
                              Rs6.Fields("LUDTE").Value = 0
                              Rs6.Fields("LQRAT").Value = 0
                              Rs6.Fields("LFCTY").Value = ""
                              Rs6.Fields("LCOST").Value = 0
                              Rs6.Fields("LCDTE").Value = 0
                              Rs6.Fields("PCRY").Value = ""
                              Rs6.Fields("PUP").Value = 0
                              Rs6.Fields("PUDTE").Value = 0
                              Rs6.Fields("PQRAT").Value = 0
                              Rs6.Fields("PFCTY").Value = ""
                              Rs6.Fields("PCOST").Value = 0
                              Rs6.Fields("PCDTE").Value = 0
                              ' The reset is saved at once. On the next call this row passes the
                              ' mismatch check, and its zero numbers show as blank boxes, while
                              ' its zero dates show as 0 because dates have only a DBNull guard.
                              Rs6.Update()
                              ' No donor row means there is no PINBR value to pass on, so the
                              ' country section will stop after its NBR and OURNBR keys.
                              ExpTableStru.PIN = ""
                              ' The box names are built by concatenation: I = 0 gives Text40, and
                              ' I = 12 gives "Text4" & 12, which is Text412. The range 0 to 20
                              ' therefore covers exactly Text40–Text420.
                              For I As Integer = 0 To 20
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                         End If
                    Else
                         ' Normal display path. Nothing is written back here, so empty or zero
                         ' values are shown blank instead of 0. PIN is taken from this row so that
                         ' the country section can fall back to PINBR.
                         ExpTableStru.PIN = Rs6.Fields("PINBR").Value
                         ' The cursor is on the matched row, restored by bookmark above, so every
                         ' field below comes from the row that passed the OURNBR check.
                         If Not IsDBNull(Rs6.Fields("HCRY").Value) Then
                              Text40.Text = Rs6.Fields("HCRY").Value
                         Else
                              Text40.Text = ""
                         End If
                         ' Zero and DBNull are both shown as blank, so on screen a stored 0 price
                         ' looks the same as no price.
                         If Not IsDBNull(Rs6.Fields("HUP").Value) AndAlso Rs6.Fields("HUP").Value <> 0 Then
                              ' "####0.0000" always shows four decimals and at least one integer
                              ' digit, with no upper limit on integer digits: 12.5 shows as
                              ' 12.5000 and 0.3 as 0.3000.
                              Text41.Text = Format(Rs6.Fields("HUP").Value, "####0.0000")
                         Else
                              ' A zero or DBNull price leaves the box empty. Unlike the repair
                              ' branch, this box is never read back through CDbl.
                              Text41.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("HUDTE").Value) Then
                              ' Dates appear exactly as stored. Only DBNull gives a blank, so a
                              ' stored 0 date shows as 0.
                              Text42.Text = Rs6.Fields("HUDTE").Value
                         Else
                              Text42.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("HQRAT").Value) AndAlso Rs6.Fields("HQRAT").Value <> 0 Then
                              ' Exchange rates get four decimals: 7.8 shows as 7.8000.
                              Text43.Text = Format(Rs6.Fields("HQRAT").Value, "#0.0000")
                         Else
                              Text43.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("HFCTY").Value) Then
                              Text44.Text = Rs6.Fields("HFCTY").Value
                         Else
                              Text44.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("HCOST").Value) AndAlso Rs6.Fields("HCOST").Value <> 0 Then
                              ' Costs get three decimals: 0.5 shows as 0.500.
                              Text45.Text = Format(Rs6.Fields("HCOST").Value, "#####0.000")
                         Else
                              Text45.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("HCDTE").Value) Then
                              Text46.Text = Rs6.Fields("HCDTE").Value
                         Else
                              Text46.Text = ""
                         End If
                         ' The low group fills Text47–Text413 with the same rules as the high
                         ' group above.
                         If Not IsDBNull(Rs6.Fields("LCRY").Value) Then
                              Text47.Text = Rs6.Fields("LCRY").Value
                         Else
                              Text47.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("LUP").Value) AndAlso Rs6.Fields("LUP").Value <> 0 Then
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
                              Text410.Text = Format(Rs6.Fields("LQRAT").Value, "#0.0000")
                         Else
                              Text410.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("LFCTY").Value) Then
                              Text411.Text = Rs6.Fields("LFCTY").Value
                         Else
                              Text411.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("LCOST").Value) AndAlso Rs6.Fields("LCOST").Value <> 0 Then
                              Text412.Text = Format(Rs6.Fields("LCOST").Value, "#####0.000")
                         Else
                              Text412.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("LCDTE").Value) Then
                              Text413.Text = Rs6.Fields("LCDTE").Value
                         Else
                              Text413.Text = ""
                         End If

                         ' The latest group fills Text414–Text420, the last seven customer boxes.
                         If Not IsDBNull(Rs6.Fields("PCRY").Value) Then
                              Text414.Text = Rs6.Fields("PCRY").Value
                         Else
                              Text414.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("PUP").Value) AndAlso Rs6.Fields("PUP").Value <> 0 Then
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
                              Text417.Text = Format(Rs6.Fields("PQRAT").Value, "#0.0000")
                         Else
                              Text417.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("PFCTY").Value) Then
                              Text418.Text = Rs6.Fields("PFCTY").Value
                         Else
                              Text418.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("PCOST").Value) AndAlso Rs6.Fields("PCOST").Value <> 0 Then
                              Text419.Text = Format(Rs6.Fields("PCOST").Value, "#####0.000")
                         Else
                              Text419.Text = ""
                         End If
                         If Not IsDBNull(Rs6.Fields("PCDTE").Value) Then
                              Text420.Text = Rs6.Fields("PCDTE").Value
                         Else
                              Text420.Text = ""
                         End If
                    End If

               Else
                    ' With no customer row, PIN stays empty, so the country lookup below will not
                    ' try PINBR.
                    ExpTableStru.PIN = ""
                    ' Same clearing range as in the repair branch: Text40–Text420.
                    For I As Integer = 0 To 20
                         Me.Controls("Text4" & I).Text = ""
                    Next
               End If

               ' Reached only when a customer code was present. Conn6 is closed only when GoVer is
               ' neither LOCAL nor AZURE, and in those two modes it stays open. RsOp6 is set to N
               ' to record that Rs6 is closed.
               Rs6.Close()
               If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
               RsOp6 = "N"

          Else

               ' No customer code: the customer boxes are cleared, and PIN stays empty for the
               ' country lookup.
               ExpTableStru.PIN = ""
               ' On this path Rs6 is not touched, so it is neither closed here nor marked N in
               ' RsOp6.
               For I As Integer = 0 To 20
                    Me.Controls("Text4" & I).Text = ""
               Next

          End If

          ' The country lookup mirrors the customer one, using Rs7, CnItemRec and CNDO, and fills
          ' Text421–Text441. It never changes PIN.
          If Trim(ExpTableStru.MCNTY) <> "" Then    '有國家代號

               ' CnItemRec and CNDO belong only to the country lookup, so the customer flag and
               ' bookmark keep the values set above.
               Rs7.Requery()
               Rs7.Index = "NBR"
               Call Rs7.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
               If Not Rs7.EOF Then
                    CnItemRec = Rs7.Bookmark
                    CNDO = "Y"
               Else

                    Rs7.Requery()
                    Rs7.Index = "OURNBR"
                    Call Rs7.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs7.EOF Then
                         CnItemRec = Rs7.Bookmark
                         CNDO = "Y"
                    Else
                         ' PIN is non-empty here only when the customer section loaded a row,
                         ' through the normal path or the donor path. With no customer code or no
                         ' customer row, this lookup stops after NBR and OURNBR.
                         If Trim(ExpTableStru.PIN) <> "" Then
                              Rs7.Requery()
                              Rs7.Index = "PINBR"
                              Call Rs7.Seek(ExpTableStru.PIN, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs7.EOF Then
                                   CnItemRec = Rs7.Bookmark
                                   CNDO = "Y"
                              Else
                                   ' CNDO gets a value on every path, as CSDO does in the customer
                                   ' search.
                                   CNDO = "N"
                              End If
                         Else
                              ' An empty PIN ends the country search after two keys.
                              CNDO = "N"
                         End If
                    End If
               End If

               ' A hit is shown or repaired. A miss clears Text421–Text441.
               If CNDO = "Y" Then        '找到資料了
                    ' The bookmark pins the cursor on the row that was found, whichever of the
                    ' three indexes found it, before OURNBR is read.
                    Rs7.Bookmark = CnItemRec

                    ' Both sides are trimmed, so "B7 " and "B7" count as equal. A row found
                    ' through the OURNBR seek always matches.
                    If Trim(Rs7.Fields("OURNBR").Value) <> Trim(ExpTableStru.MON) Then
                         ' Same rule as for the customer file: a country row whose OURNBR differs
                         ' from the master company number is overwritten from the row that carries
                         ' MON, or reset when no such row exists.
                         MsgBox("此國家檔所存的公司編號是 " & Rs7.Fields("OURNBR").Value & " 與總檔所存的公司編號 " & ExpTableStru.MON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                         ' From here until CnItemRec is restored, Rs7 sits on the donor row, or at
                         ' EOF when no row carries MON.
                         Rs7.Requery()
                         Rs7.Index = "OURNBR"
                         Call Rs7.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs7.EOF Then
                              ' The donor values go into Text421–Text441 in the customer block's
                              ' order and formats: currency, price, date, rate, factory, cost and
                              ' date for each of the high, low and latest groups.
                              If Not IsDBNull(Rs7.Fields("HCRY").Value) Then
                                   Text421.Text = Rs7.Fields("HCRY").Value
                              Else
                                   Text421.Text = ""
                              End If
                              If Not IsDBNull(Rs7.Fields("HUP").Value) AndAlso Rs7.Fields("HUP").Value <> 0 Then
                                   Text422.Text = Format(Rs7.Fields("HUP").Value, "####0.0000")
                              Else
                                   ' 0 instead of blank, so CDbl in the write-back below does not
                                   ' get an empty string.
                                   Text422.Text = 0
                              End If
                              ' A DBNull date becomes 0, and the write-back stores that 0 in the
                              ' repaired row.
                              If Not IsDBNull(Rs7.Fields("HUDTE").Value) Then
                                   Text423.Text = Rs7.Fields("HUDTE").Value
                              Else
                                   Text423.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("HQRAT").Value) AndAlso Rs7.Fields("HQRAT").Value <> 0 Then
                                   Text424.Text = Format(Rs7.Fields("HQRAT").Value, "#0.0000")
                              Else
                                   Text424.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("HFCTY").Value) Then
                                   Text425.Text = Rs7.Fields("HFCTY").Value
                              Else
                                   Text425.Text = ""
                              End If
                              If Not IsDBNull(Rs7.Fields("HCOST").Value) AndAlso Rs7.Fields("HCOST").Value <> 0 Then
                                   Text426.Text = Format(Rs7.Fields("HCOST").Value, "#####0.000")
                              Else
                                   Text426.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("HCDTE").Value) Then
                                   Text427.Text = Rs7.Fields("HCDTE").Value
                              Else
                                   Text427.Text = 0
                              End If
                              ' The low group goes to Text428–Text434.
                              If Not IsDBNull(Rs7.Fields("LCRY").Value) Then
                                   Text428.Text = Rs7.Fields("LCRY").Value
                              Else
                                   Text428.Text = ""
                              End If
                              If Not IsDBNull(Rs7.Fields("LUP").Value) AndAlso Rs7.Fields("LUP").Value <> 0 Then
                                   Text429.Text = Format(Rs7.Fields("LUP").Value, "####0.0000")
                              Else
                                   Text429.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("LUDTE").Value) Then
                                   Text430.Text = Rs7.Fields("LUDTE").Value
                              Else
                                   Text430.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("LQRAT").Value) AndAlso Rs7.Fields("LQRAT").Value <> 0 Then
                                   Text431.Text = Format(Rs7.Fields("LQRAT").Value, "#0.0000")
                              Else
                                   Text431.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("LFCTY").Value) Then
                                   Text432.Text = Rs7.Fields("LFCTY").Value
                              Else
                                   Text432.Text = ""
                              End If
                              If Not IsDBNull(Rs7.Fields("LCOST").Value) AndAlso Rs7.Fields("LCOST").Value <> 0 Then
                                   Text433.Text = Format(Rs7.Fields("LCOST").Value, "#####0.000")
                              Else
                                   Text433.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("LCDTE").Value) Then
                                   Text434.Text = Rs7.Fields("LCDTE").Value
                              Else
                                   Text434.Text = 0
                              End If
                              ' The latest group goes to Text435–Text441.
                              If Not IsDBNull(Rs7.Fields("PCRY").Value) Then
                                   Text435.Text = Rs7.Fields("PCRY").Value
                              Else
                                   Text435.Text = ""
                              End If
                              If Not IsDBNull(Rs7.Fields("PUP").Value) AndAlso Rs7.Fields("PUP").Value <> 0 Then
                                   Text436.Text = Format(Rs7.Fields("PUP").Value, "####0.0000")
                              Else
                                   Text436.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("PUDTE").Value) Then
                                   Text437.Text = Rs7.Fields("PUDTE").Value
                              Else
                                   Text437.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("PQRAT").Value) AndAlso Rs7.Fields("PQRAT").Value <> 0 Then
                                   Text438.Text = Format(Rs7.Fields("PQRAT").Value, "#0.0000")
                              Else
                                   Text438.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("PFCTY").Value) Then
                                   Text439.Text = Rs7.Fields("PFCTY").Value
                              Else
                                   Text439.Text = ""
                              End If
                              If Not IsDBNull(Rs7.Fields("PCOST").Value) AndAlso Rs7.Fields("PCOST").Value <> 0 Then
                                   Text440.Text = Format(Rs7.Fields("PCOST").Value, "#####0.000")
                              Else
                                   Text440.Text = 0
                              End If
                              If Not IsDBNull(Rs7.Fields("PCDTE").Value) Then
                                   Text441.Text = Rs7.Fields("PCDTE").Value
                              Else
                                   Text441.Text = 0
                              End If

                              ' Return to the mismatched row before writing, for the same reason
                              ' as in the customer section.
                              Rs7.Bookmark = CnItemRec
                              ' OURNBR takes MON before the other fields, so this row passes the
                              ' check on the next call.
                              Rs7.Fields("OURNBR").Value = ExpTableStru.MON
                              Rs7.Fields("HCRY").Value = Text421.Text
                              ' Prices come back from the screen text: an HUP of 3.14159 shows as
                              ' 3.1416 and is saved as 3.1416.
                              Rs7.Fields("HUP").Value = CDbl(Text422.Text)
                              Rs7.Fields("HUDTE").Value = Text423.Text
                              Rs7.Fields("HQRAT").Value = CDbl(Text424.Text)
                              Rs7.Fields("HFCTY").Value = Text425.Text
                              Rs7.Fields("HCOST").Value = CDbl(Text426.Text)
                              Rs7.Fields("HCDTE").Value = Text427.Text
                              Rs7.Fields("LCRY").Value = Text428.Text
                              Rs7.Fields("LUP").Value = CDbl(Text429.Text)
                              Rs7.Fields("LUDTE").Value = Text430.Text
                              Rs7.Fields("LQRAT").Value = CDbl(Text431.Text)
                              Rs7.Fields("LFCTY").Value = Text432.Text
                              Rs7.Fields("LCOST").Value = CDbl(Text433.Text)
                              Rs7.Fields("LCDTE").Value = Text434.Text
                              Rs7.Fields("PCRY").Value = Text435.Text
                              Rs7.Fields("PUP").Value = CDbl(Text436.Text)
                              Rs7.Fields("PUDTE").Value = Text437.Text
                              Rs7.Fields("PQRAT").Value = CDbl(Text438.Text)
                              Rs7.Fields("PFCTY").Value = Text439.Text
                              Rs7.Fields("PCOST").Value = CDbl(Text440.Text)
                              Rs7.Fields("PCDTE").Value = Text441.Text

                              ' After Update, the repaired country row and the screen both hold
                              ' the donor's values.
                              Rs7.Update()
                         Else
                              ' No country row carries MON, so the mismatched row is reset and
                              ' Text421–Text441 are cleared to match.
                              Rs7.Bookmark = CnItemRec
                              ' The failed donor seek left Rs7 at EOF, so the bookmark restores
                              ' the mismatched row before it is reset.
                              Rs7.Fields("OURNBR").Value = ExpTableStru.MON
                              Rs7.Fields("HCRY").Value = ""
                              Rs7.Fields("HUP").Value = 0
                              Rs7.Fields("HUDTE").Value = 0
                              Rs7.Fields("HQRAT").Value = 0
                              Rs7.Fields("HFCTY").Value = ""
                              Rs7.Fields("HCOST").Value = 0
                              Rs7.Fields("HCDTE").Value = 0
                              Rs7.Fields("LCRY").Value = ""
                              Rs7.Fields("LUP").Value = 0
                              Rs7.Fields("LUDTE").Value = 0
                              Rs7.Fields("LQRAT").Value = 0
                              Rs7.Fields("LFCTY").Value = ""
                              Rs7.Fields("LCOST").Value = 0
                              Rs7.Fields("LCDTE").Value = 0
                              Rs7.Fields("PCRY").Value = ""
                              Rs7.Fields("PUP").Value = 0
                              Rs7.Fields("PUDTE").Value = 0
                              Rs7.Fields("PQRAT").Value = 0
                              Rs7.Fields("PFCTY").Value = ""
                              Rs7.Fields("PCOST").Value = 0
                              Rs7.Fields("PCDTE").Value = 0
                              ' Saved at once. On the next call the row passes the OURNBR check,
                              ' with empty text fields and zero numbers and dates.
                              Rs7.Update()
                              ' Indexes 21 to 41 are the country boxes Text421–Text441.
                              For I As Integer = 21 To 41
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                         End If
                    Else

                         ' This is the normal display path. Nothing is written back, zero and
                         ' DBNull numbers show blank, and PIN is left unchanged.
                         If Not IsDBNull(Rs7.Fields("HCRY").Value) Then
                              Text421.Text = Rs7.Fields("HCRY").Value
                         Else
                              Text421.Text = ""
                         End If
                         ' "####0.0000" gives four decimals: 12.5 shows as 12.5000.
                         If Not IsDBNull(Rs7.Fields("HUP").Value) AndAlso Rs7.Fields("HUP").Value <> 0 Then
                              Text422.Text = Format(Rs7.Fields("HUP").Value, "####0.0000")
                         Else
                              Text422.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("HUDTE").Value) Then
                              Text423.Text = Rs7.Fields("HUDTE").Value
                         Else
                              Text423.Text = ""
                         End If
                         ' "#0.0000" for the rate: 7.8 shows as 7.8000.
                         If Not IsDBNull(Rs7.Fields("HQRAT").Value) AndAlso Rs7.Fields("HQRAT").Value <> 0 Then
                              Text424.Text = Format(Rs7.Fields("HQRAT").Value, "#0.0000")
                         Else
                              Text424.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("HFCTY").Value) Then
                              Text425.Text = Rs7.Fields("HFCTY").Value
                         Else
                              Text425.Text = ""
                         End If
                         ' "#####0.000" for the cost: 0.5 shows as 0.500.
                         If Not IsDBNull(Rs7.Fields("HCOST").Value) AndAlso Rs7.Fields("HCOST").Value <> 0 Then
                              Text426.Text = Format(Rs7.Fields("HCOST").Value, "#####0.000")
                         Else
                              Text426.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("HCDTE").Value) Then
                              Text427.Text = Rs7.Fields("HCDTE").Value
                         Else
                              Text427.Text = ""
                         End If
                         ' The low group fills Text428–Text434.
                         If Not IsDBNull(Rs7.Fields("LCRY").Value) Then
                              Text428.Text = Rs7.Fields("LCRY").Value
                         Else
                              Text428.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("LUP").Value) AndAlso Rs7.Fields("LUP").Value <> 0 Then
                              Text429.Text = Format(Rs7.Fields("LUP").Value, "####0.0000")
                         Else
                              Text429.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("LUDTE").Value) Then
                              Text430.Text = Rs7.Fields("LUDTE").Value
                         Else
                              Text430.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("LQRAT").Value) AndAlso Rs7.Fields("LQRAT").Value <> 0 Then
                              Text431.Text = Format(Rs7.Fields("LQRAT").Value, "#0.0000")
                         Else
                              Text431.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("LFCTY").Value) Then
                              Text432.Text = Rs7.Fields("LFCTY").Value
                         Else
                              Text432.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("LCOST").Value) AndAlso Rs7.Fields("LCOST").Value <> 0 Then
                              Text433.Text = Format(Rs7.Fields("LCOST").Value, "#####0.000")
                         Else
                              Text433.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("LCDTE").Value) Then
                              Text434.Text = Rs7.Fields("LCDTE").Value
                         Else
                              Text434.Text = ""
                         End If

                         ' The latest group fills Text435–Text441.
                         If Not IsDBNull(Rs7.Fields("PCRY").Value) Then
                              Text435.Text = Rs7.Fields("PCRY").Value
                         Else
                              Text435.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("PUP").Value) AndAlso Rs7.Fields("PUP").Value <> 0 Then
                              Text436.Text = Format(Rs7.Fields("PUP").Value, "####0.0000")
                         Else
                              Text436.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("PUDTE").Value) Then
                              Text437.Text = Rs7.Fields("PUDTE").Value
                         Else
                              Text437.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("PQRAT").Value) AndAlso Rs7.Fields("PQRAT").Value <> 0 Then
                              Text438.Text = Format(Rs7.Fields("PQRAT").Value, "#0.0000")
                         Else
                              Text438.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("PFCTY").Value) Then
                              Text439.Text = Rs7.Fields("PFCTY").Value
                         Else
                              Text439.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("PCOST").Value) AndAlso Rs7.Fields("PCOST").Value <> 0 Then
                              Text440.Text = Format(Rs7.Fields("PCOST").Value, "#####0.000")
                         Else
                              Text440.Text = ""
                         End If
                         If Not IsDBNull(Rs7.Fields("PCDTE").Value) Then
                              Text441.Text = Rs7.Fields("PCDTE").Value
                         Else
                              Text441.Text = ""
                         End If

                    End If
               Else
                    ' No country row for any key: the country boxes are cleared and the database
                    ' is left untouched.
                    For I As Integer = 21 To 41
                         Me.Controls("Text4" & I).Text = ""
                    Next

               End If

               ' Rs7 is closed only inside the country-code branch. With a blank MCNTY it is
               ' neither closed nor marked N here.
               Rs7.Close()

               ' Same closing rule as for Conn6: the connection is closed only when GoVer is
               ' neither LOCAL nor AZURE.
               If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn7.Close()
               ' RsOp7 = N records that Rs7 is closed, as RsOp6 does for Rs6.
               RsOp7 = "N"

          Else

               ' No country code: the country boxes are cleared, and Rs7 is not used.
               For I As Integer = 21 To 41
                    Me.Controls("Text4" & I).Text = ""
               Next

          End If

          ' The master product row is found again, by NBR with a fallback to OURNBR with MON.
          ' Unlike the customer and country lookups, there is no PINBR step. The bookmark is kept
          ' in AllItemRec so the cursor can return to this row after the factory lookups.
          RsAuto.Requery()
          RsAuto.Index = "NBR"
          Call RsAuto.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
          If Not RsAuto.EOF Then
               AllItemRec = RsAuto.Bookmark
               ALLDO = "Y"
          Else
               ' The OURNBR fallback uses MON. When the NBR seek at the top missed too, MON still
               ' holds its earlier value.
               RsAuto.Index = "OURNBR"
               Call RsAuto.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
               If Not RsAuto.EOF Then
                    AllItemRec = RsAuto.Bookmark
                    ALLDO = "Y"
               Else
                    ' ALLDO = N takes the final branch, which clears all five factory slots and
                    ' the descriptive fields.
                    ALLDO = "N"
               End If
          End If

          If ALLDO = "Y" Then       '有找到資料*******************************************

               ' The cursor returns to the master row found above before its descriptive and
               ' factory fields are read.
               RsAuto.Bookmark = AllItemRec
               ' The descriptive fields are read into MBND through MU. The not-found branch sets
               ' all of them to empty.
               MBND = RsAuto.Fields("BRAND").Value
               MDLA = RsAuto.Fields("MODELA").Value
               MDLB = RsAuto.Fields("MODELB").Value
               MYE = RsAuto.Fields("YEA").Value
               MDS1 = RsAuto.Fields("DES1").Value
               MDS2 = RsAuto.Fields("DES2").Value
               MU = RsAuto.Fields("UNIT").Value

               ' Factory slot 1 of 5. Each slot shows the factory code, the factory's short name
               ' from Rs5 through the CODE index, and the factory-file row for this product. That
               ' row is searched by NBR, then OURNBR, then FCTYNBR with FNBR. ExpTableStru.MFA
               ' holds the slot's code before ConnFctyTbl is called.
               If Not IsDBNull(RsAuto.Fields("FCTY1").Value) AndAlso Trim(RsAuto.Fields("FCTY1").Value) <> "" Then
                    ' The factory code is kept in MFA for both the Rs5 short-name seek and
                    ' ConnFctyTbl.
                    ExpTableStru.MFA = RsAuto.Fields("FCTY1").Value
                    Text442.Text = RsAuto.Fields("FCTY1").Value
                    Rs5.Requery()
                    ' Rs5 is searched on CODE with the factory code. A miss leaves only the
                    ' short-name box empty and does not stop the factory-row lookup.
                    Rs5.Index = "CODE"
                    Call Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs5.EOF Then
                         Text443.Text = Rs5.Fields("SNME").Value
                    Else
                         Text443.Text = ""
                    End If

                    ' Rs8 is requeried and searched right after this call, with MFA already
                    ' holding this slot's code. The call must therefore come after MFA is set and
                    ' before any use of Rs8.
                    Call ConnFctyTbl()

                    ' Three keys in order: NBR with MNBR, OURNBR with MON, then FCTYNBR with FNBR.
                    ' The first hit wins, and FADO records whether any key matched.
                    Rs8.Requery()
                    Rs8.Index = "NBR"
                    Call Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs8.EOF Then
                         ' Fa1Rec keeps the hit's bookmark, while the display below reads Rs8's
                         ' current row, which is still the hit.
                         Fa1Rec = Rs8.Bookmark
                         FADO = "Y"
                    Else
                         Rs8.Requery()
                         Rs8.Index = "OURNBR"
                         Call Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs8.EOF Then
                              Fa1Rec = Rs8.Bookmark
                              FADO = "Y"
                         Else
                              Rs8.Requery()
                              Rs8.Index = "FCTYNBR"
                              ' FNBR is not set anywhere in this routine, so this third key uses
                              ' whatever value ExpTableStru held when the routine was called.
                              Call Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs8.EOF Then
                                   Fa1Rec = Rs8.Bookmark
                                   FADO = "Y"
                              Else
                                   FADO = "N"
                              End If
                         End If
                    End If
                    ' On a hit, Text444–Text450 are filled from the current Rs8 row, and Text442
                    ' and Text443 keep the code and short name set above.
                    If FADO = "Y" Then
                         ' The factory's own product number goes into the third box of the slot,
                         ' the only 2000-wide column in the layout below.
                         If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                              Text444.Text = Rs8.Fields("FCTYNBR").Value
                         Else
                              Text444.Text = ""
                         End If

                         ' For case type HKS, the second and third boxes show packing and unit
                         ' instead of the high price and its date. Label150 and Label151 are
                         ' switched the same way further down, so the two must change together.
                         If CaseType = "HKS" Then
                              If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                   ' PACK with two decimals, a slash, then QNTY as a whole number:
                                   ' PACK 1.5 and QNTY 200 give "1.50/200". Both values must be
                                   ' non-zero, otherwise both boxes are blank.
                                   Text445.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                   Text446.Text = Rs8.Fields("UNIT").Value
                              Else
                                   Text445.Text = ""
                                   Text446.Text = ""
                              End If
                         Else
                              ' Without HKS, the second and third boxes show the high price and
                              ' its date. HIPRC 12.5 shows as 12.500.
                              If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
                                   Text445.Text = Format(Rs8.Fields("HIPRC").Value, "#####0.000")
                              Else
                                   Text445.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("HDTE").Value) Then
                                   Text446.Text = Rs8.Fields("HDTE").Value
                              Else
                                   Text446.Text = ""
                              End If
                         End If

                         ' BSTPRC with LDTE and NOWPRC with PDTE fill the last four boxes of the
                         ' slot. These four do not depend on CaseType.
                         If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                              Text447.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                         Else
                              Text447.Text = ""
                         End If
                         If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                              Text448.Text = Rs8.Fields("LDTE").Value
                         Else
                              Text448.Text = ""
                         End If
                         If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
                              Text449.Text = Format(Rs8.Fields("NOWPRC").Value, "#####0.000")
                         Else
                              Text449.Text = ""
                         End If
                         If Not IsDBNull(Rs8.Fields("PDTE").Value) Then
                              Text450.Text = Rs8.Fields("PDTE").Value
                         Else
                              Text450.Text = ""
                         End If
                    Else
                         ' The range 42 to 50 covers all nine boxes of slot 1, so the code and
                         ' short name written above are cleared as well. Only the not-found text
                         ' is left.
                         For I As Integer = 42 To 50
                              Me.Controls("Text4" & I).Text = ""
                         Next
                         ' Shown in the factory product-number box to say the factory file has no
                         ' such item.
                         Text444.Text = "工廠檔無此項"
                    End If

                    ' Rs8 is left open when FCTY2 equals FCTY1, because slot 2 then reuses the
                    ' open recordset and its current row instead of searching again. Closing it
                    ' unconditionally here would leave slot 2 reading a closed recordset.
                    If RsAuto.Fields("FCTY2").Value <> RsAuto.Fields("FCTY1").Value Then
                         Rs8.Close()
                         If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
                         RsOp8 = "N"
                    End If

               Else

                    ' A blank or DBNull FCTY1 clears slot 1 and puts the not-found text in its
                    ' product-number box. Rs8 is not used on this path.
                    For I As Integer = 42 To 50
                         Me.Controls("Text4" & I).Text = ""
                    Next
                    Text444.Text = "工廠檔無此項"

               End If

               ' Puts the master cursor back on the product row before FCTY2 to FCTY5 are read
               ' from it.
               RsAuto.Bookmark = AllItemRec

               ' Slot 2 runs only when FCTY2 is neither DBNull nor blank. The equal-code test
               ' below compares untrimmed values, so "A" and "A " count as different codes.
               If Not IsDBNull(RsAuto.Fields("FCTY2").Value) AndAlso Trim(RsAuto.Fields("FCTY2").Value) <> "" Then
                    ' A code that differs from the previous slot gets a fresh short-name lookup, a
                    ' ConnFctyTbl call and a new row search. An equal code reuses the previous
                    ' slot's name and Rs8 row.
                    If RsAuto.Fields("FCTY1").Value <> RsAuto.Fields("FCTY2").Value Then
                         ' A new code gets the same sequence as slot 1: set MFA, look up the short
                         ' name, call ConnFctyTbl and search Rs8 on three keys.
                         ExpTableStru.MFA = RsAuto.Fields("FCTY2").Value
                         Text451.Text = RsAuto.Fields("FCTY2").Value
                         Rs5.Requery()
                         Rs5.Index = "CODE"
                         Call Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs5.EOF Then
                              Text452.Text = Rs5.Fields("SNME").Value
                         Else
                              Text452.Text = ""
                         End If
                         ' As in slot 1, this call comes after MFA is set and before Rs8 is
                         ' requeried.
                         Call ConnFctyTbl()
                         Rs8.Requery()
                         Rs8.Index = "NBR"
                         Call Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs8.EOF Then
                              ' FADO is overwritten here, so slot 3 sees this slot's result if it
                              ' reuses the row.
                              Fa1Rec = Rs8.Bookmark
                              FADO = "Y"
                         Else

                              Rs8.Requery()
                              Rs8.Index = "OURNBR"
                              Call Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs8.EOF Then
                                   Fa1Rec = Rs8.Bookmark
                                   FADO = "Y"
                              Else
                                   Rs8.Requery()
                                   Rs8.Index = "FCTYNBR"
                                   Call Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                                   If Not Rs8.EOF Then
                                        Fa1Rec = Rs8.Bookmark
                                        FADO = "Y"
                                   Else
                                        FADO = "N"
                                   End If
                              End If
                         End If

                         ' On a hit, Text453–Text459 are filled from the current Rs8 row with the
                         ' same HKS rule as slot 1.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text453.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text453.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text455.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text454.Text = ""
                                        Text455.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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
                                   Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text456.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text457.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text457.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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
                              ' The range 51 to 59 covers Text451–Text459, so this slot's code and
                              ' short name are cleared along with its values.
                              For I As Integer = 51 To 59
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text453.Text = "工廠檔無此項"
                         End If

                    Else

                         ' This is the same factory as slot 1. The short name is copied from
                         ' Text443, and FADO and the Rs8 position are whatever slot 1 left, so no
                         ' search is done.
                         Text451.Text = RsAuto.Fields("FCTY2").Value
                         Text452.Text = Text443.Text

                         ' FADO here is slot 1's result. If slot 1 found no row, this slot shows
                         ' the not-found text too, without any search.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text453.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text453.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text454.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text455.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text454.Text = ""
                                        Text455.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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
                                   Text456.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text456.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text457.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text457.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              ' Same clearing as for a fresh miss: nine boxes, then the not-found
                              ' text in the product-number box.
                              For I As Integer = 51 To 59
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text453.Text = "工廠檔無此項"
                         End If

                    End If
                    ' Same closing rule as after slot 1: Rs8 stays open only when FCTY3 repeats
                    ' FCTY2. Only adjacent slots are compared, so a code that returns after a
                    ' different one, as in A, B, A, is looked up again.
                    If RsAuto.Fields("FCTY3").Value <> RsAuto.Fields("FCTY2").Value Then
                         Rs8.Close()
                         If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
                    End If
               Else

                    ' A blank or DBNull FCTY2 clears slot 2. FADO and the Rs8 position from slot 1
                    ' are left as they were.
                    For I As Integer = 51 To 59
                         Me.Controls("Text4" & I).Text = ""
                    Next
                    Text453.Text = "工廠檔無此項"

               End If

               ' Slot 3 repeats slot 2's logic one row down in Text460–Text468, comparing FCTY3
               ' with FCTY2.
               If Not IsDBNull(RsAuto.Fields("FCTY3").Value) AndAlso Trim(RsAuto.Fields("FCTY3").Value) <> "" Then
                    ' Only the immediately preceding code is compared, so a code that matches slot
                    ' 1 but not slot 2 is looked up again.
                    If RsAuto.Fields("FCTY2").Value <> RsAuto.Fields("FCTY3").Value Then
                         ExpTableStru.MFA = RsAuto.Fields("FCTY3").Value
                         Text460.Text = RsAuto.Fields("FCTY3").Value
                         Rs5.Requery()
                         Rs5.Index = "CODE"
                         Call Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs5.EOF Then
                              Text461.Text = Rs5.Fields("SNME").Value
                         Else
                              Text461.Text = ""
                         End If

                         ' ConnFctyTbl again prepares Rs8 for the factory in MFA before the
                         ' search.
                         Call ConnFctyTbl()

                         Rs8.Requery()
                         Rs8.Index = "NBR"
                         Call Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs8.EOF Then
                              Fa1Rec = Rs8.Bookmark
                              FADO = "Y"
                         Else

                              Rs8.Requery()
                              Rs8.Index = "OURNBR"
                              Call Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs8.EOF Then
                                   Fa1Rec = Rs8.Bookmark
                                   FADO = "Y"
                              Else
                                   Rs8.Requery()
                                   Rs8.Index = "FCTYNBR"
                                   Call Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                                   If Not Rs8.EOF Then
                                        Fa1Rec = Rs8.Bookmark
                                        FADO = "Y"
                                   Else
                                        FADO = "N"
                                   End If
                              End If
                         End If

                         ' On a hit, Text462–Text468 are filled from the current Rs8 row.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text462.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text462.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text464.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text463.Text = ""
                                        Text464.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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

                              If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                                   Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text465.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text466.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text466.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              ' The range 60 to 68 clears all nine boxes of slot 3.
                              For I As Integer = 60 To 68
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text462.Text = "工廠檔無此項"

                         End If

                    Else

                         ' Reuse branch: the code is shown again, but the short name and the row
                         ' come from slot 2.
                         Text460.Text = RsAuto.Fields("FCTY3").Value
                         ' Copied from slot 2's short name. When several adjacent slots share a
                         ' code, the reuse passes down the chain.
                         Text461.Text = Text452.Text

                         ' FADO and the Rs8 row carry over from slot 2, which may itself have
                         ' reused slot 1's.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text462.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text462.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text463.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text464.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text463.Text = ""
                                        Text464.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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

                              If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                                   Text465.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text465.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text466.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text466.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              For I As Integer = 60 To 68
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text462.Text = "工廠檔無此項"
                         End If

                    End If
                    ' Rs8 stays open only when FCTY4 repeats FCTY3, so that slot 4 can reuse the
                    ' current row.
                    If RsAuto.Fields("FCTY4").Value <> RsAuto.Fields("FCTY3").Value Then
                         Rs8.Close()
                         If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
                    End If
               Else

                    ' A blank or DBNull FCTY3 clears slot 3 and leaves FADO and Rs8 as slot 2 left
                    ' them.
                    For I As Integer = 60 To 68
                         Me.Controls("Text4" & I).Text = ""
                    Next
                    Text462.Text = "工廠檔無此項"

               End If

               ' Slot 4 fills Text469–Text477 and compares FCTY4 with FCTY3 to decide between a
               ' new search and reuse.
               If Not IsDBNull(RsAuto.Fields("FCTY4").Value) AndAlso Trim(RsAuto.Fields("FCTY4").Value) <> "" Then
                    If RsAuto.Fields("FCTY3").Value <> RsAuto.Fields("FCTY4").Value Then
                         ExpTableStru.MFA = RsAuto.Fields("FCTY4").Value
                         Text469.Text = RsAuto.Fields("FCTY4").Value
                         Rs5.Requery()
                         Rs5.Index = "CODE"
                         Call Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs5.EOF Then
                              Text470.Text = Rs5.Fields("SNME").Value
                         Else
                              Text470.Text = ""
                         End If

                         ' Same order as the earlier slots: MFA, then ConnFctyTbl, then the Rs8
                         ' search.
                         Call ConnFctyTbl()

                         Rs8.Requery()
                         Rs8.Index = "NBR"
                         Call Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs8.EOF Then
                              Fa1Rec = Rs8.Bookmark
                              FADO = "Y"
                         Else

                              Rs8.Requery()
                              Rs8.Index = "OURNBR"
                              Call Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs8.EOF Then
                                   Fa1Rec = Rs8.Bookmark
                                   FADO = "Y"
                              Else
                                   Rs8.Requery()
                                   Rs8.Index = "FCTYNBR"
                                   Call Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                                   If Not Rs8.EOF Then
                                        Fa1Rec = Rs8.Bookmark
                                        FADO = "Y"
                                   Else
                                        FADO = "N"
                                   End If
                              End If
                         End If

                         ' On a hit, Text471–Text477 are filled from the current Rs8 row.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text471.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text471.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text473.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text472.Text = ""
                                        Text473.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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

                              If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                                   Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text474.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text475.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text475.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              ' The range 69 to 77 clears all nine boxes of slot 4.
                              For I As Integer = 69 To 77
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text471.Text = "工廠檔無此項"

                         End If
                    Else
                         Text469.Text = RsAuto.Fields("FCTY4").Value
                         ' The short name is copied from slot 3's Text461.
                         Text470.Text = Text461.Text
                         ' FADO and the Rs8 row come from slot 3's search, or from further up when
                         ' slot 3 reused them too.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text471.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text471.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text472.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text473.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text472.Text = ""
                                        Text473.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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

                              If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                                   Text474.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text474.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text475.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text475.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              For I As Integer = 69 To 77
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text471.Text = "工廠檔無此項"
                         End If

                    End If

                    ' Rs8 stays open only when FCTY5 repeats FCTY4, so that slot 5 can reuse the
                    ' row.
                    If RsAuto.Fields("FCTY5").Value <> RsAuto.Fields("FCTY4").Value Then
                         Rs8.Close()
                         If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
                    End If

               Else

                    ' A blank or DBNull FCTY4 clears slot 4.
                    For I As Integer = 69 To 77
                         Me.Controls("Text4" & I).Text = ""
                    Next
                    Text471.Text = "工廠檔無此項"

               End If

               ' Slot 5 fills Text478–Text486, the last nine boxes, and compares FCTY5 with FCTY4.
               If Not IsDBNull(RsAuto.Fields("FCTY5").Value) AndAlso Trim(RsAuto.Fields("FCTY5").Value) <> "" Then
                    If RsAuto.Fields("FCTY4").Value <> RsAuto.Fields("FCTY5").Value Then
                         ExpTableStru.MFA = RsAuto.Fields("FCTY5").Value
                         Text478.Text = RsAuto.Fields("FCTY5").Value
                         Rs5.Requery()
                         Rs5.Index = "CODE"
                         Call Rs5.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs5.EOF Then
                              Text479.Text = Rs5.Fields("SNME").Value
                         Else
                              Text479.Text = ""
                         End If
                         ' Same order as before: MFA is set, then ConnFctyTbl runs, then Rs8 is
                         ' searched.
                         Call ConnFctyTbl()

                         Rs8.Requery()
                         Rs8.Index = "NBR"
                         Call Rs8.Seek(ExpTableStru.MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                         If Not Rs8.EOF Then
                              Fa1Rec = Rs8.Bookmark
                              FADO = "Y"
                         Else

                              Rs8.Requery()
                              Rs8.Index = "OURNBR"
                              Call Rs8.Seek(ExpTableStru.MON, ADODB.SeekEnum.adSeekFirstEQ)
                              If Not Rs8.EOF Then
                                   Fa1Rec = Rs8.Bookmark
                                   FADO = "Y"
                              Else
                                   Rs8.Requery()
                                   Rs8.Index = "FCTYNBR"
                                   Call Rs8.Seek(ExpTableStru.FNBR, ADODB.SeekEnum.adSeekFirstEQ)
                                   If Not Rs8.EOF Then
                                        Fa1Rec = Rs8.Bookmark
                                        FADO = "Y"
                                   Else
                                        FADO = "N"
                                   End If
                              End If
                         End If

                         ' On a hit, Text480–Text486 are filled from the current Rs8 row.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text480.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text480.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text482.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text481.Text = ""
                                        Text482.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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

                              If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                                   Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text483.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text484.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text484.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              ' The range 78 to 86 clears all nine boxes of slot 5.
                              For I As Integer = 78 To 86
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text480.Text = "工廠檔無此項"

                         End If

                    Else

                         Text478.Text = RsAuto.Fields("FCTY5").Value
                         ' The short name is copied from slot 4's Text470.
                         Text479.Text = Text470.Text

                         ' FADO and Rs8 come from the nearest earlier slot that searched.
                         If FADO = "Y" Then
                              If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                   Text480.Text = Rs8.Fields("FCTYNBR").Value
                              Else
                                   Text480.Text = ""
                              End If
                              If CaseType = "HKS" Then
                                   If Not IsDBNull(Rs8.Fields("PACK").Value) AndAlso Rs8.Fields("PACK").Value <> 0 AndAlso Not IsDBNull(Rs8.Fields("QNTY").Value) AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                        Text481.Text = Format(Rs8.Fields("PACK").Value, "#0.00") & "/" & Format(Rs8.Fields("QNTY").Value, "###0")
                                        Text482.Text = Rs8.Fields("UNIT").Value
                                   Else
                                        Text481.Text = ""
                                        Text482.Text = ""
                                   End If
                              Else
                                   If Not IsDBNull(Rs8.Fields("HIPRC").Value) AndAlso Rs8.Fields("HIPRC").Value <> 0 Then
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

                              If Not IsDBNull(Rs8.Fields("BSTPRC").Value) AndAlso Rs8.Fields("BSTPRC").Value <> 0 Then
                                   Text483.Text = Format(Rs8.Fields("BSTPRC").Value, "#####0.000")
                              Else
                                   Text483.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("LDTE").Value) Then
                                   Text484.Text = Rs8.Fields("LDTE").Value
                              Else
                                   Text484.Text = ""
                              End If
                              If Not IsDBNull(Rs8.Fields("NOWPRC").Value) AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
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

                              For I As Integer = 78 To 86
                                   Me.Controls("Text4" & I).Text = ""
                              Next
                              Text480.Text = "工廠檔無此項"

                         End If

                    End If
                    ' After the last slot, Rs8 is closed whenever slot 5 ran, whichever branch it
                    ' took.
                    Rs8.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
               Else

                    ' A blank or DBNull FCTY5 clears slot 5. Rs8 is not closed on this path.
                    For I As Integer = 78 To 86
                         Me.Controls("Text4" & I).Text = ""
                    Next
                    Text480.Text = "工廠檔無此項"

               End If

          Else     '找不到資料*******************************************************

               ' Product not found: all five factory slots, Text442–Text486, and the product
               ' description fields are cleared. The customer and country blocks above have
               ' already been filled or cleared by this point.
               For I As Integer = 42 To 86
                    Me.Controls("Text4" & I).Text = ""
               Next
               ' The descriptive fields are emptied, so no brand or model from a previous product
               ' remains.
               MBND = ""
               MDLA = ""
               MDLB = ""
               MYE = ""
               MDS1 = ""
               MDS2 = ""
               MU = ""

          End If

          ' The form is pinned to the top-left corner before it is sized.
          Me.Top = 0
          Me.Left = 0
          ' Every size and position is a base value scaled by ScrRate for vertical measures and by
          ' ScrRate2 for horizontal ones. With both at 1, the form is 7200 high and 9600 wide.
          Me.Height = ScrRate * 7200
          ' With ScrRate2 at 1.25, the width is 1.25 × 9600 = 12000. Height follows ScrRate the
          ' same way.
          Me.Width = ScrRate2 * 9600

          ' Sets the font on Label10–Label160 and Text40–Text4100, so every one of those names
          ' must exist directly on the form. Controls(name) searches only the form's own
          ' collection, so a name it cannot find returns Nothing and this line throws. FontRate
          ' scales the base size of 9.
          For I As Integer = 0 To 100
               If I <= 60 Then Me.Controls("Label1" & I).Font = New Font("細明體", FontRate * 9)
               Me.Controls("Text4" & I).Font = New Font("細明體", FontRate * 9)
          Next

          ' The block title is spelled one character per label so that it stacks vertically in
          ' Label10–Label14.
          Label10.Text = "客"
          Label11.Text = "戶"
          Label12.Text = "檔"
          Label13.Text = "資"
          Label14.Text = "訊"
          ' Label15–Label17 caption the customer block's three rows: highest, lowest and latest.
          Label15.Text = "最高:"
          Label16.Text = "最低:"
          Label17.Text = "最近:"
          ' Label18–Label114 head the seven columns in the same order as the data boxes: currency,
          ' quote, quote date, rate, factory, cost and date.
          Label18.Text = "幣  別"
          Label19.Text = "報  價"
          Label110.Text = "報價日"
          Label111.Text = "匯  率"
          Label112.Text = "工  廠"
          Label113.Text = "成  本"
          Label114.Text = "日  期"

          ' The country block repeats the customer captions: stacked title in Label120–Label124,
          ' row captions in Label125–Label127 and column headers in Label128–Label134.
          Label120.Text = "國"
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

          ' A seven-character stacked title for the factory block, in Label140–Label146.
          Label140.Text = "五"
          Label141.Text = "家"
          Label142.Text = "工"
          Label143.Text = "廠"
          Label144.Text = "檔"
          Label145.Text = "資"
          Label146.Text = "訊"
          ' Label147–Label149 head the code, short-name and product-number columns of the factory
          ' grid.
          Label147.Text = "代 碼"
          Label148.Text = "簡 名"
          Label149.Text = "產品編號"

          ' Must match the HKS choice made for the factory boxes above.
          If CaseType = "HKS" Then
               Label150.Text = "CFT/PCS"
               Label151.Text = "單位"
          Else
               Label150.Text = "最高價"
               Label151.Text = "報價日"
          End If
          ' Label152–Label155 head the last four factory columns, which are the same for every
          ' CaseType.
          Label152.Text = "最低價"
          Label153.Text = "報價日"
          Label154.Text = "最近價"
          Label155.Text = "報價日"

          For I As Integer = 0 To 8
               If I <= 6 Then
                    ' Label10–Label16 are made visible on passes 0 to 6.
                    Me.Controls("Label1" & I).Visible = True
                    ' Label17 falls outside Label10–Label16, the range covered by I, so it is made
                    ' visible by name. Label127 is handled the same way below.
                    Label17.Visible = True
                    If I <= 4 Then
                         ' The stacked title characters are 250 apart: Label10 at 530 and Label14
                         ' at 1530, all scaled by ScrRate.
                         Me.Controls("Label1" & I).Top = ScrRate * (530 + I * 250)
                         ' The title characters sit in a strip 275 wide, 35 from the left edge.
                         Me.Controls("Label1" & I).Left = ScrRate2 * 35
                         Me.Controls("Label1" & I).Width = ScrRate2 * 275
                         Me.Controls("Label1" & I).Height = ScrRate * 250
                    End If
                    ' Label18–Label114 sit at 530, one per column and 1300 apart from 930: column
                    ' 2 starts at 930 + 2600 = 3530.
                    Me.Controls("Label1" & (I + 8)).Visible = True
                    Me.Controls("Label1" & (I + 8)).Top = ScrRate * 530
                    Me.Controls("Label1" & (I + 8)).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Label1" & (I + 8)).Height = ScrRate * 275
                    ' Headers are 1200 wide against 1300-wide boxes, so each header is narrower
                    ' than the box below it.
                    Me.Controls("Label1" & (I + 8)).Width = ScrRate2 * 1200
                    ' Highest in Text40–Text46 at 830, lowest in Text47–Text413 at 1130, latest in
                    ' Text414–Text420 at 1430. The box index is the column plus 7 times the row.
                    Me.Controls("Text4" & I).Visible = True
                    Me.Controls("Text4" & I).Top = ScrRate * 830
                    ' Box left edges match the headers. With a width equal to the spacing,
                    ' adjacent boxes touch: column 6 starts at 930 + 7800 = 8730.
                    Me.Controls("Text4" & I).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Text4" & I).Height = ScrRate * 275
                    Me.Controls("Text4" & I).Width = ScrRate2 * 1300
                    ' Row captions Label15–Label17 get the same position on every pass, so only
                    ' the values matter, not the pass.
                    Label15.Top = ScrRate * 830
                    Label15.Width = ScrRate2 * 500
                    Label15.Left = ScrRate2 * 420
                    Label15.Height = ScrRate * 275
                    ' I + 7 gives Text47–Text413, the low row.
                    Me.Controls("Text4" & (I + 7)).Visible = True
                    Me.Controls("Text4" & (I + 7)).Top = ScrRate * 1130
                    Me.Controls("Text4" & (I + 7)).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Text4" & (I + 7)).Height = ScrRate * 275
                    Me.Controls("Text4" & (I + 7)).Width = ScrRate2 * 1300
                    Label16.Top = ScrRate * 1130
                    Label16.Width = ScrRate2 * 500
                    Label16.Left = ScrRate2 * 420
                    Label16.Height = ScrRate * 275
                    ' I + 14 gives Text414–Text420, the latest row.
                    Me.Controls("Text4" & (I + 14)).Visible = True
                    Me.Controls("Text4" & (I + 14)).Top = ScrRate * 1430
                    Me.Controls("Text4" & (I + 14)).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Text4" & (I + 14)).Height = ScrRate * 275
                    Me.Controls("Text4" & (I + 14)).Width = ScrRate2 * 1300
                    Label17.Top = ScrRate * 1430
                    Label17.Width = ScrRate2 * 500
                    Label17.Left = ScrRate2 * 420
                    Label17.Height = ScrRate * 275

                    ' The country block uses the same grid shifted down by 1550: headers at 2080
                    ' and rows at 2380, 2680 and 2980. Label125 and Label126 are within
                    ' Label120–Label126, made visible here, and are then placed as row captions.
                    Me.Controls("Label1" & (I + 20)).Visible = True
                    Label127.Visible = True
                    If I <= 4 Then
                         Me.Controls("Label1" & (I + 20)).Top = ScrRate * (2080 + I * 250)
                         Me.Controls("Label1" & (I + 20)).Left = ScrRate2 * 35
                         Me.Controls("Label1" & (I + 20)).Width = ScrRate2 * 275
                         Me.Controls("Label1" & (I + 20)).Height = ScrRate * 250
                    End If
                    ' I + 28 gives Label128–Label134, the country column headers at 2080.
                    Me.Controls("Label1" & (I + 28)).Visible = True
                    Me.Controls("Label1" & (I + 28)).Top = ScrRate * 2080
                    Me.Controls("Label1" & (I + 28)).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Label1" & (I + 28)).Height = ScrRate * 275
                    Me.Controls("Label1" & (I + 28)).Width = ScrRate2 * 1200
                    ' I + 21 gives Text421–Text427, the country high row at 2380.
                    Me.Controls("Text4" & (I + 21)).Visible = True
                    Me.Controls("Text4" & (I + 21)).Top = ScrRate * 2380
                    Me.Controls("Text4" & (I + 21)).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Text4" & (I + 21)).Height = ScrRate * 275
                    Me.Controls("Text4" & (I + 21)).Width = ScrRate2 * 1300
                    Label125.Top = ScrRate * 2380
                    Label125.Width = ScrRate2 * 500
                    Label125.Left = ScrRate2 * 420
                    Label125.Height = ScrRate * 275
                    Me.Controls("Text4" & (I + 28)).Visible = True
                    Me.Controls("Text4" & (I + 28)).Top = ScrRate * 2680
                    ' ScrRate2 × (930 + I × 1300) equals the form used in the other rows, with the
                    ' scale applied once.
                    Me.Controls("Text4" & (I + 28)).Left = ScrRate2 * (930 + I * 1300)
                    Me.Controls("Text4" & (I + 28)).Height = ScrRate * 275
                    Me.Controls("Text4" & (I + 28)).Width = ScrRate2 * 1300
                    Label126.Top = ScrRate * 2680
                    Label126.Width = ScrRate2 * 500
                    Label126.Left = ScrRate2 * 420
                    Label126.Height = ScrRate * 275
                    ' I + 35 gives Text435–Text441, the country latest row at 2980.
                    Me.Controls("Text4" & (I + 35)).Visible = True
                    Me.Controls("Text4" & (I + 35)).Top = ScrRate * 2980
                    Me.Controls("Text4" & (I + 35)).Left = ScrRate2 * 930 + ScrRate2 * I * 1300
                    Me.Controls("Text4" & (I + 35)).Height = ScrRate * 275
                    Me.Controls("Text4" & (I + 35)).Width = ScrRate2 * 1300
                    Label127.Top = ScrRate * 2980
                    Label127.Width = ScrRate2 * 500
                    Label127.Left = ScrRate2 * 420
                    Label127.Height = ScrRate * 275
               End If

               ' Seven stacked title characters, Label140–Label146, starting at 3620.
               If I <= 6 Then
                    Me.Controls("Label1" & (I + 40)).Visible = True
                    Me.Controls("Label1" & (I + 40)).Top = ScrRate * (3620 + I * 250)
                    Me.Controls("Label1" & (I + 40)).Left = ScrRate2 * 35
                    Me.Controls("Label1" & (I + 40)).Width = ScrRate2 * 275
                    Me.Controls("Label1" & (I + 40)).Height = ScrRate * 250
               End If
               ' The nine factory column headers, Label147–Label155, all sit at 3630.
               Me.Controls("Label1" & (I + 47)).Visible = True
               Me.Controls("Label1" & (I + 47)).Top = ScrRate * 3630
               ' Factory columns 0 to 2 are 900 apart from 430: 430, 1330 and 2230. Column 2 is
               ' 2000 wide, so column 3 starts at 430 + 1800 + 2000 = 4230.
               If I <= 2 Then
                    Me.Controls("Label1" & (I + 47)).Left = ScrRate2 * 430 + ScrRate2 * I * 900
                    Me.Controls("Label1" & (I + 47)).Width = ScrRate2 * 900
               End If
               If I = 3 Then
                    Me.Controls("Label1" & (I + 47)).Left = ScrRate2 * 430 + ScrRate2 * 2 * 900 + ScrRate2 * 2000
                    Me.Controls("Label1" & (I + 47)).Width = ScrRate2 * 900
               End If
               ' Columns 4 to 8 continue 900 apart after column 3. Column 4 is at 430 + 3600 +
               ' 2000 − 900 = 5130, and column 8 is at 8730.
               If I > 3 Then
                    Me.Controls("Label1" & (I + 47)).Left = ScrRate2 * 430 + ScrRate2 * I * 900 + ScrRate2 * 2000 - ScrRate2 * 900
                    Me.Controls("Label1" & (I + 47)).Width = ScrRate2 * 900
               End If
               ' Headers use the same column positions as the boxes below, so each header lines up
               ' with its column.
               Me.Controls("Label1" & (I + 47)).Height = ScrRate * 275
               ' Five factory rows of nine boxes, 300 apart from 3930 to 5130. Slot 1 uses
               ' Text442–Text450, slot 2 starts at Text451, slot 3 at Text460, slot 4 at Text469
               ' and slot 5 at Text478.
               Me.Controls("Text4" & (I + 42)).Visible = True
               ' Slot 1 row at 3930, directly under the headers at 3630.
               Me.Controls("Text4" & (I + 42)).Top = ScrRate * 3930
               If I <= 2 Then
                    Me.Controls("Text4" & (I + 42)).Left = ScrRate2 * 430 + ScrRate2 * I * 900
                    ' Columns 0 and 1, code and short name, are 900 wide.
                    If I < 2 Then Me.Controls("Text4" & (I + 42)).Width = ScrRate2 * 900
                    ' Only the product-number column, the third box of each slot, is 2000 wide.
                    If I = 2 Then Me.Controls("Text4" & (I + 42)).Width = ScrRate2 * 2000
               End If
               If I = 3 Then
                    Me.Controls("Text4" & (I + 42)).Left = ScrRate2 * 430 + ScrRate2 * 2 * 900 + ScrRate2 * 2000
                    Me.Controls("Text4" & (I + 42)).Width = ScrRate2 * 900
               End If
               If I > 3 Then
                    Me.Controls("Text4" & (I + 42)).Left = ScrRate2 * 430 + ScrRate2 * I * 900 + ScrRate2 * 2000 - ScrRate2 * 900
                    Me.Controls("Text4" & (I + 42)).Width = ScrRate2 * 900
               End If
               Me.Controls("Text4" & (I + 42)).Height = ScrRate * 275
               ' Slot 2, Text451–Text459, at 4230, with the same column plan.
               Me.Controls("Text4" & (I + 51)).Visible = True
               Me.Controls("Text4" & (I + 51)).Top = ScrRate * 4230
               If I <= 2 Then
                    Me.Controls("Text4" & (I + 51)).Left = ScrRate2 * 430 + ScrRate2 * I * 900
                    If I < 2 Then Me.Controls("Text4" & (I + 51)).Width = ScrRate2 * 900
                    If I = 2 Then Me.Controls("Text4" & (I + 51)).Width = ScrRate2 * 2000
               End If
               If I = 3 Then
                    Me.Controls("Text4" & (I + 51)).Left = ScrRate2 * 430 + ScrRate2 * 2 * 900 + ScrRate2 * 2000
                    Me.Controls("Text4" & (I + 51)).Width = ScrRate2 * 900
               End If
               If I > 3 Then
                    Me.Controls("Text4" & (I + 51)).Left = ScrRate2 * 430 + ScrRate2 * I * 900 + ScrRate2 * 2000 - ScrRate2 * 900
                    Me.Controls("Text4" & (I + 51)).Width = ScrRate2 * 900
               End If
               Me.Controls("Text4" & (I + 51)).Height = ScrRate * 275
               ' Slot 3, Text460–Text468, at 4530.
               Me.Controls("Text4" & (I + 60)).Visible = True
               Me.Controls("Text4" & (I + 60)).Top = ScrRate * 4530
               If I <= 2 Then
                    Me.Controls("Text4" & (I + 60)).Left = ScrRate2 * 430 + ScrRate2 * I * 900
                    If I < 2 Then Me.Controls("Text4" & (I + 60)).Width = ScrRate2 * 900
                    If I = 2 Then Me.Controls("Text4" & (I + 60)).Width = ScrRate2 * 2000
               End If
               If I = 3 Then
                    Me.Controls("Text4" & (I + 60)).Left = ScrRate2 * 430 + ScrRate2 * 2 * 900 + ScrRate2 * 2000
                    Me.Controls("Text4" & (I + 60)).Width = ScrRate2 * 900
               End If
               If I > 3 Then
                    ' Same value as the form in the rows above, with the arithmetic grouped inside
                    ' one factor.
                    Me.Controls("Text4" & (I + 60)).Left = ScrRate2 * ((430 + I * 900 + 2000) - 900)
                    Me.Controls("Text4" & (I + 60)).Width = ScrRate2 * 900
               End If
               Me.Controls("Text4" & (I + 60)).Height = ScrRate * 275

               ' Slot 4, Text469–Text477, at 4830.
               Me.Controls("Text4" & (I + 69)).Visible = True
               Me.Controls("Text4" & (I + 69)).Top = ScrRate * 4830
               If I <= 2 Then
                    Me.Controls("Text4" & (I + 69)).Left = ScrRate2 * (430 + I * 900)
                    If I < 2 Then Me.Controls("Text4" & (I + 69)).Width = ScrRate2 * 900
                    If I = 2 Then Me.Controls("Text4" & (I + 69)).Width = ScrRate2 * 2000
               End If
               If I = 3 Then
                    ' 4230 is the value the formula gives for column 3 in the rows above.
                    Me.Controls("Text4" & (I + 69)).Left = ScrRate2 * 4230
                    Me.Controls("Text4" & (I + 69)).Width = ScrRate2 * 900
               End If
               If I > 3 Then
                    Me.Controls("Text4" & (I + 69)).Left = ScrRate2 * (430 + I * 900 + 2000 - 900)
                    Me.Controls("Text4" & (I + 69)).Width = ScrRate2 * 900
               End If
               Me.Controls("Text4" & (I + 69)).Height = ScrRate * 275
               ' Slot 5, Text478–Text486, at 5130, the last row of the grid.
               Me.Controls("Text4" & (I + 78)).Visible = True
               Me.Controls("Text4" & (I + 78)).Top = ScrRate * 5130
               If I <= 2 Then
                    Me.Controls("Text4" & (I + 78)).Left = ScrRate2 * (430 + I * 900)
                    If I < 2 Then Me.Controls("Text4" & (I + 78)).Width = ScrRate2 * 900
                    If I = 2 Then Me.Controls("Text4" & (I + 78)).Width = ScrRate2 * 2000
               End If
               If I = 3 Then
                    Me.Controls("Text4" & (I + 78)).Left = ScrRate2 * 4230
                    Me.Controls("Text4" & (I + 78)).Width = ScrRate2 * 900
               End If
               If I > 3 Then
                    Me.Controls("Text4" & (I + 78)).Left = ScrRate2 * (430 + I * 900 + 2000 - 900)
                    Me.Controls("Text4" & (I + 78)).Width = ScrRate2 * 900
               End If
               Me.Controls("Text4" & (I + 78)).Height = ScrRate * 275
          Next


          ' Runs after every box has been filled and placed.
          Call DoShow10SameNbr()

          ' The master recordset is left on whichever index the lookups above used. It is reset to
          ' NBR when NowIndex is 原廠 and to OURNBR otherwise, and IndexField is kept in step.
          If NowIndex = "原廠" Then
               IndexField = "NBR"
               ' Requery comes before the index change, as with every other index switch in this
               ' routine.
               RsAuto.Requery()
               RsAuto.Index = "NBR"
          Else
               IndexField = "OURNBR"
               RsAuto.Requery()
               RsAuto.Index = "OURNBR"
          End If
          ' The return button spans the top strip, 450 high and 9588 wide against the 9600 form
          ' width. Left is 2 and is not scaled.
          CmdHiLowRtn.Visible = True
          ' The button sits at the very top, above the title labels that start at 530.
          CmdHiLowRtn.Top = ScrRate * 0
          CmdHiLowRtn.Left = 2
          CmdHiLowRtn.Height = ScrRate * 450
          CmdHiLowRtn.Width = ScrRate2 * 9588
          ' The caption asks the user to click the button once they have finished looking.
          CmdHiLowRtn.Text = "查好後請點此一下 !!!!!"

     End Sub

End Class
