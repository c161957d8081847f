' Takes the product number typed in TxtNbr0 and prepares the item and price fields of the
' quotation form from four recordsets, each searched the same way: Requery, set Index, Seek, then
' test EOF. Rs1 is only checked for an existing use of the number, RsAuto gives the master's
' company number, Rs3 gives the customer price history, and Rs8 gives factory packing data. When
' the customer row's OURNBR differs from the master's, that Rs3 row is rewritten, either with
' history copied from the row that already carries the master's number or with blank and zero
' history. The results are left in Text40 to Text420, Text10 to Text129, Text60 to Text63, Text111
' to Text114 and module variables such as MQUP, MPIC, MC, MMEA, OPFT and CHK, and LodQtTextAdd
' runs last to use them. Rs1, RsAuto and Rs3 must already be open with their NBR, OURNBR and PINBR
' indexes, because they are only requeried here.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the number in TxtNbr0 in Rs1, the master (RsAuto), the customer table (Rs3) and the
    ''' factory table (Rs8). If the customer row's company number (OURNBR) differs from the
    ''' master's, the master wins and the customer row is rewritten. Price, cost, packing and margin
    ''' values are left in form fields and module variables for LodQtTextAdd.
    ''' </summary>
    Public Sub GetPrcForLocal()

        ' ControlHide is the first step, so its effect on the form happens before any lookup and
        ' whatever the lookups find.
        ControlHide()
        ' Requery runs before each lookup so Seek sees rows written since the recordset was
        ' opened, including the Update calls further down.
        Rs1.Requery()
        ' Seek matches against the current Index, so Index is always set to the column being
        ' searched just before each Seek. A miss leaves EOF True.
        Rs1.Index = "NBR"
        ' Rs1 is searched with the untrimmed TxtNbr0 text, while the Rs3 lookup and the second
        ' RsAuto lookup trim it. A number typed with trailing spaces can therefore miss here and
        ' still match there.
        Rs1.Seek(TxtNbr0.Text)  '從Rs1依單號抓出所屬單頭
        '假如此筆有重複
        If Rs1.EOF = False Then
            ' A hit here only shows a warning; the lookup still goes on.
            MsgBox("此編號 " & TxtNbr0.Text & " 與 " & Rs1!ITMREC & " 筆編號相同 !! 請做記錄 ")
        End If

        ' The first master lookup only serves the company-number check. Its result is stored in
        ' MDBCHKON before Rs3 is searched, because the customer branches below compare against it
        ' and may write it into Rs3.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(TxtNbr0.Text)
        ' MDBCHKON keeps the master's company number and is the reference for the conflict check
        ' below. It stays empty when the master has no such NBR.
        If RsAuto.EOF = False Then
            ' Trimming makes the later test against Trim(Rs3!OURNBR) compare like with like. A
            ' master value "A01  " and a customer value "A01" count as equal, not as a conflict.
            MDBCHKON = Trim(RsAuto!OURNBR)
        Else
            MDBCHKON = ""
        End If

        Rs3.Requery()
        Rs3.Index = "NBR"
        ' Customer lookup order: NBR by TxtNbr0, then OURNBR by TxtNbr1, then PINBR by TxtNbr2.
        ' The first hit sets ChkNbr, CSTMON and CSDO = "Y".
        Rs3.Seek(Trim(TxtNbr0.Text))
        ' From here on, ChkNbr holds the customer row's NBR, CSTMON holds its company number, and
        ' CSDO records whether any of the three keys hit. ChkNbr is the key for every later
        ' re-seek of that row until the second master lookup replaces it.
        If Rs3.EOF = False Then
            ChkNbr = Trim(Rs3!NBR)
            CSTMON = Trim(Rs3!OURNBR)
            CSDO = "Y"
        Else
            ' Requery runs again before the index changes to OURNBR, so the second key is searched
            ' on fresh rows and from the new index, not from the position the failed NBR seek
            ' left.
            Rs3.Requery()
            Rs3.Index = "OURNBR"
            Rs3.Seek(Trim(TxtNbr1.Text))
            If Rs3.EOF = False Then
                ChkNbr = Trim(Rs3!NBR)
                CSTMON = Trim(Rs3!OURNBR)
                CSDO = "Y"
            Else
                ' A blank TxtNbr2 is never used as a key, so it cannot match rows whose PINBR is
                ' blank.
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.Index = "PINBR"
                    Rs3.Seek(Trim(TxtNbr2.Text))
                    If Rs3.EOF = False Then
                        ChkNbr = Trim(Rs3!NBR)
                        CSTMON = Trim(Rs3!OURNBR)
                        CSDO = "Y"
                    Else
                        ' Both miss cases set the same three values. CSDO "N" sends control to the
                        ' final clearing branch further down, which blanks Text40 to Text420 and
                        ' the customer-derived variables without writing to Rs3.
                        ChkNbr = ""
                        CSTMON = ""
                        CSDO = "N"
                    End If
                Else
                    ChkNbr = ""
                    CSTMON = ""
                    CSDO = "N"
                End If

            End If
        End If

        ' Seek the hit again by NBR, so every branch below starts from the NBR index and the same
        ' record, whichever key found it.
        If CSDO = "Y" Then
            Rs3.Requery()
            Rs3.Index = "NBR"
            Rs3.Seek(Trim(ChkNbr))
            ' EOF here means that the row just found by OURNBR or PINBR has no match under its own
            ' NBR value. That case falls to the clearing branch that does not write to Rs3.
            If Rs3.EOF = False Then
                ' The master's number wins. If the master had no row, MDBCHKON is empty, and any
                ' customer row with a non-blank OURNBR counts as a conflict.
                If Trim(Rs3!OURNBR) <> MDBCHKON Then
                    ' MsgBox is modal, so the rewrite below waits until the user closes this
                    ' message. The message shows CSTMON from the customer row and MDBCHKON from
                    ' the master.
                    MsgBox("此客戶檔所存的公司編號是 " & CSTMON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")

                    ' Take the history from the customer row that already carries the master's
                    ' company number, if one exists.
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    ' MDBCHKON is already trimmed, so it is used as the key unchanged. A hit means
                    ' another customer row already carries the master's company number, and its
                    ' history is copied into the form boxes for the write-back.
                    Rs3.Seek(MDBCHKON)
                    If Rs3.EOF = False Then
                        PIN = Rs3!PINBR
                        If IsDBNull(Rs3!HCRY) = False Then
                            ' Text40 to Text46 take the H fields, Text47 to Text413 the L fields,
                            ' and Text414 to Text420 the P fields, each group in the order CRY,
                            ' UP, UDTE, QRAT, FCTY, COST, CDTE. These are the 21 names the
                            ' clearing loops reach with i from 0 to 20.
                            Text40.Text = Rs3!HCRY
                        Else
                            Text40.Text = ""
                        End If
                        ' Missing or zero numbers and dates become 0, not "", in this branch. The
                        ' same boxes are written back with CDbl further down, and CDbl("") would
                        ' fail.
                        If IsDBNull(Rs3!HUP) = False AndAlso Rs3!HUP <> 0 Then
                            ' The write-back reads these formatted boxes, so stored prices and
                            ' rates keep 4 decimals and costs keep 3. For example, 1.23456 becomes
                            ' 1.2346.
                            Text41.Text = Format(Rs3!HUP, "####0.0000")
                        Else
                            ' Assigning the number 0 to Text stores the string "0", which CDbl
                            ' reads back as 0 when this box is written to HUP below.
                            Text41.Text = 0
                        End If
                        If IsDBNull(Rs3!HUDTE) = False Then
                            ' Dates are copied as they are, with no format, and the same text goes
                            ' back into HUDTE in the write-back. A missing date goes back as 0.
                            Text42.Text = Rs3!HUDTE
                        Else
                            Text42.Text = 0
                        End If
                        If IsDBNull(Rs3!HQRAT) = False AndAlso Rs3!HQRAT <> 0 Then
                            ' Rates keep exactly four decimals, so 31.5 shows as "31.5000" and is
                            ' stored back as 31.5.
                            Text43.Text = Format(Rs3!HQRAT, "#0.0000")
                        Else
                            Text43.Text = 0
                        End If
                        If IsDBNull(Rs3!HFCTY) = False Then
                            Text44.Text = Rs3!HFCTY
                        Else
                            Text44.Text = ""
                        End If
                        If IsDBNull(Rs3!HCOST) = False AndAlso Rs3!HCOST <> 0 Then
                            ' Costs are rounded to three decimals, so 12.3456 shows as "12.346",
                            ' and that rounded value is what the write-back stores in HCOST.
                            Text45.Text = Format(Rs3!HCOST, "#####0.000")
                        Else
                            Text45.Text = 0
                        End If
                        If IsDBNull(Rs3!HCDTE) = False Then
                            Text46.Text = Rs3!HCDTE
                        Else
                            Text46.Text = 0
                        End If
                        ' The L group follows the same rules as the H group. Currency and factory
                        ' fall back to "", price, rate and cost fall back to "0" when null or
                        ' zero, and dates fall back to "0" when null.
                        If IsDBNull(Rs3!LCRY) = False Then
                            Text47.Text = Rs3!LCRY
                        Else
                            Text47.Text = ""
                        End If
                        If IsDBNull(Rs3!LUP) = False AndAlso Rs3!LUP <> 0 Then
                            Text48.Text = Format(Rs3!LUP, "####0.0000")
                        Else
                            Text48.Text = 0
                        End If
                        If IsDBNull(Rs3!LUDTE) = False Then
                            Text49.Text = Rs3!LUDTE
                        Else
                            Text49.Text = 0
                        End If
                        If IsDBNull(Rs3!LQRAT) = False AndAlso Rs3!LQRAT <> 0 Then
                            Text410.Text = Format(Rs3!LQRAT, "#0.0000")
                        Else
                            Text410.Text = 0
                        End If
                        If IsDBNull(Rs3!LFCTY) = False Then
                            Text411.Text = Rs3!LFCTY
                        Else
                            Text411.Text = ""
                        End If
                        If IsDBNull(Rs3!LCOST) = False AndAlso Rs3!LCOST <> 0 Then
                            Text412.Text = Format(Rs3!LCOST, "#####0.000")
                        Else
                            Text412.Text = 0
                        End If
                        If IsDBNull(Rs3!LCDTE) = False Then
                            Text413.Text = Rs3!LCDTE
                        Else
                            Text413.Text = 0
                        End If
                        ' The P group repeats the same pattern. Its factory box Text418 also feeds
                        ' Text60 at the end of the method.
                        If IsDBNull(Rs3!PCRY) = False Then
                            Text414.Text = Rs3!PCRY
                        Else
                            Text414.Text = ""
                        End If
                        If IsDBNull(Rs3!PUP) = False AndAlso Rs3!PUP <> 0 Then
                            Text415.Text = Format(Rs3!PUP, "####0.0000")
                        Else
                            Text415.Text = 0
                        End If
                        If IsDBNull(Rs3!PUDTE) = False Then
                            Text416.Text = Rs3!PUDTE
                        Else
                            Text416.Text = 0
                        End If
                        If IsDBNull(Rs3!PQRAT) = False AndAlso Rs3!PQRAT <> 0 Then
                            Text417.Text = Format(Rs3!PQRAT, "#0.0000")
                        Else
                            Text417.Text = 0
                        End If
                        If IsDBNull(Rs3!PFCTY) = False Then
                            Text418.Text = Rs3!PFCTY
                        Else
                            Text418.Text = ""
                        End If
                        If IsDBNull(Rs3!PCOST) = False AndAlso Rs3!PCOST <> 0 Then
                            Text419.Text = Format(Rs3!PCOST, "#####0.000")
                        Else
                            Text419.Text = 0
                        End If
                        If IsDBNull(Rs3!PCDTE) = False Then
                            Text420.Text = Rs3!PCDTE
                        Else
                            Text420.Text = 0
                        End If
                        If IsDBNull(Rs3!SPMARKCSTM) = False Then
                            ' Text443 is filled for display only. SPMARKCSTM is not among the
                            ' fields written back below, so the rewritten row keeps its own mark.
                            Text443.Text = Rs3!SPMARKCSTM
                        Else
                            Text443.Text = ""
                        End If

                        ' MMOUP and LastOdrNo come from the row that carries the master's number,
                        ' not from the conflicting row. The clearing branches below reset them to
                        ' 0 and "", except the one taken when the re-seek by NBR fails.
                        MMOUP = Rs3!OUP
                        LastOdrNo = Rs3!ODRNBR

                        ' Barcode and NCM number are loaded only for case type RT. The clearing
                        ' code below also empties them only for RT.
                        If ProSinMdl01.CaseType = "RT" Then
                            If IsDBNull(Rs3!BARCODENBR) = True Then
                                Text141.Text = ""
                            Else
                                Text141.Text = Rs3!BARCODENBR
                            End If
                            If IsDBNull(Rs3!NCMNBR) = True Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3!NCMNBR
                            End If
                        End If
                        ' PIN is set again here from the same PINBR, this time trimmed. The
                        ' trimmed value is the one Text12 later shows for an existing item.
                        If IsDBNull(Rs3!PINBR) = False Then
                            PIN = Trim(Rs3!PINBR)
                        Else
                            PIN = ""
                        End If
                        ' MDP1 to MDP10 are only set and cleared in this method. No box in this
                        ' method is filled from them.
                        If IsDBNull(Rs3!DESP1) = False Then
                            MDP1 = Trim(Rs3!DESP1)
                        Else
                            MDP1 = ""
                        End If
                        If IsDBNull(Rs3!DESP2) = False Then
                            MDP2 = Trim(Rs3!DESP2)
                        Else
                            MDP2 = ""
                        End If
                        If IsDBNull(Rs3!DESP3) = False Then
                            MDP3 = Trim(Rs3!DESP3)
                        Else
                            MDP3 = ""
                        End If
                        If IsDBNull(Rs3!DESP4) = False Then
                            MDP4 = Trim(Rs3!DESP4)
                        Else
                            MDP4 = ""
                        End If
                        If IsDBNull(Rs3!DESP5) = False Then
                            MDP5 = Trim(Rs3!DESP5)
                        Else
                            MDP5 = ""
                        End If
                        If IsDBNull(Rs3!DESP6) = False Then
                            MDP6 = Trim(Rs3!DESP6)
                        Else
                            MDP6 = ""
                        End If
                        If IsDBNull(Rs3!DESP7) = False Then
                            MDP7 = Trim(Rs3!DESP7)
                        Else
                            MDP7 = ""
                        End If
                        If IsDBNull(Rs3!DESP8) = False Then
                            MDP8 = Trim(Rs3!DESP8)
                        Else
                            MDP8 = ""
                        End If
                        If IsDBNull(Rs3!DESP9) = False Then
                            MDP9 = Trim(Rs3!DESP9)
                        Else
                            MDP9 = ""
                        End If
                        If IsDBNull(Rs3!DESP10) = False Then
                            MDP10 = Trim(Rs3!DESP10)
                        Else
                            MDP10 = ""
                        End If
                        ' Customer-side descriptions (DES1-10) are read here for LAUREL and STB
                        ' only. The match branch below reads them for LAUREL only.
                        If ProSinMdl01.CaseType = "LAUREL" Or ProSinMdl01.CaseType = "STB" Then
                            ' For STB the MDS values are loaded here, but the description boxes
                            ' for an existing item take MDS only for LAUREL, so STB items still
                            ' show the master's DES1 to DES10.
                            If IsDBNull(Rs3!DES1) = False Then
                                MDS1 = Trim(Rs3!DES1)
                            Else
                                MDS1 = ""
                            End If
                            If IsDBNull(Rs3!DES2) = False Then
                                MDS2 = Trim(Rs3!DES2)
                            Else
                                MDS2 = ""
                            End If
                            If IsDBNull(Rs3!DES3) = False Then
                                MDS3 = Trim(Rs3!DES3)
                            Else
                                MDS3 = ""
                            End If
                            If IsDBNull(Rs3!DES4) = False Then
                                MDS4 = Trim(Rs3!DES4)
                            Else
                                MDS4 = ""
                            End If
                            If IsDBNull(Rs3!DES5) = False Then
                                MDS5 = Trim(Rs3!DES5)
                            Else
                                MDS5 = ""
                            End If
                            If IsDBNull(Rs3!DES6) = False Then
                                MDS6 = Trim(Rs3!DES6)
                            Else
                                MDS6 = ""
                            End If
                            If IsDBNull(Rs3!DES7) = False Then
                                MDS7 = Trim(Rs3!DES7)
                            Else
                                MDS7 = ""
                            End If
                            If IsDBNull(Rs3!DES8) = False Then
                                MDS8 = Trim(Rs3!DES8)
                            Else
                                MDS8 = ""
                            End If
                            If IsDBNull(Rs3!DES9) = False Then
                                MDS9 = Trim(Rs3!DES9)
                            Else
                                MDS9 = ""
                            End If
                            If IsDBNull(Rs3!DES10) = False Then
                                MDS10 = Trim(Rs3!DES10)
                            Else
                                MDS10 = ""
                            End If
                        End If
                        ' MQUP is the display text, with 1 to 4 decimals (12.5 shows "12.5"). OPUP
                        ' keeps the raw PUP value. Both are empty/0 when PUP is missing or zero.
                        If IsDBNull(Rs3!PUP) = False AndAlso Rs3!PUP <> 0 Then
                            ' The display pattern shows at least one and at most four decimals, so
                            ' 12 becomes "12.0" and 12.34567 becomes "12.3457". OPUP keeps the
                            ' unrounded number.
                            MQUP = Format(Rs3!PUP, "####0.0###")
                            OPUP = Rs3!PUP
                        Else
                            MQUP = ""
                            OPUP = 0
                        End If
                        If IsDBNull(Rs3!PCOST.Value) = False AndAlso Rs3!PCOST <> 0 Then
                            ' Cost uses one to three decimals, so 300 becomes "300.0" and 1.23456
                            ' becomes "1.235". The history box for the same column above uses a
                            ' fixed three decimals.
                            MPIC = Format(Rs3!PCOST, "#####0.0##")
                            OPIC = Rs3!PCOST
                        Else
                            MPIC = ""
                            OPIC = 0
                        End If

                        ' A blank PPINO is treated like a missing one.
                        If IsDBNull(Rs3!PPINO.Value) = False AndAlso Trim(Rs3!PPINO) <> "" Then
                            ' CSPI keeps PPINO untrimmed when it has text. It is "" when PPINO is
                            ' null or only spaces.
                            CSPI = Rs3!PPINO
                        Else
                            CSPI = ""
                        End If
                        ' Factory packing data and the margin are worked out only when the row
                        ' names a price factory. Otherwise the packing fields are cleared and OPFT
                        ' is 0.
                        If IsDBNull(Rs3!PFCTY) = False AndAlso Trim(Rs3!PFCTY) <> "" Then
                            ' MFA is overwritten from Text60 at the end of the method, so only
                            ' OMFA carries this trimmed factory code past this point.
                            MFA = Trim(Rs3!PFCTY)
                            OMFA = Trim(Rs3!PFCTY)
                            ' Rs8 is opened by ConnFctyTbl and closed right after it is read.
                            ' RsOp8 is set to "N" each time.
                            ConnFctyTbl()
                            ' Requery comes right after ConnFctyTbl, so the Seek reads rows as
                            ' they now stand in the factory table.
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            ' The factory row is found by the product number in TxtNbr0, not by
                            ' the factory code in PFCTY.
                            Rs8.Seek(Trim(TxtNbr0.Text))
                            ' When the product has no factory row, FNBR, MC, MMEA, MPQ, MCFT, MNW
                            ' and MGW are not assigned on this path and keep the values they held
                            ' before the call.
                            If Rs8.EOF = False Then
                                If IsDBNull(Rs8!FCTYNBR) = False Then
                                    FNBR = Rs8!FCTYNBR
                                Else
                                    FNBR = ""
                                End If
                                If IsDBNull(Rs8!NOWPRC) = False AndAlso Rs8!NOWPRC <> 0 Then
                                    ' NOWPRC is kept as text with one to three decimals, so 8
                                    ' becomes "8.0". It ends up in Text62 and MC at the end of the
                                    ' method.
                                    MC = Format(Rs8!NOWPRC, "#####0.0##")
                                Else
                                    MC = ""
                                End If
                                If IsDBNull(Rs8!MEA) = False AndAlso Rs8!MEA <> 0 Then
                                    ' FRTCAC "2" keeps up to 5 decimals of MEA, and the other
                                    ' setting keeps up to 4. For example, 0.012341 gives "0.01234"
                                    ' against "0.0123".
                                    If FRTCAC = "2" Then
                                        MMEA = Format(Rs8!MEA, "0.0####")
                                    Else
                                        MMEA = Format(Rs8!MEA, "#0.0###")
                                    End If
                                Else
                                    MMEA = ""
                                End If
                                If IsDBNull(Rs8!QNTY) = False AndAlso Rs8!QNTY <> 0 Then
                                    ' The quantity is shown as a whole number with no decimals.
                                    MPQ = Format(Rs8!QNTY, "#####")
                                Else
                                    MPQ = ""
                                End If
                                If IsDBNull(Rs8!PACK) = False AndAlso Rs8!PACK <> 0 Then
                                    ' PACK, NW and GW all use two fixed decimals, so 2.5 shows as
                                    ' "2.50". A null or zero gives "".
                                    MCFT = Format(Rs8!PACK, "##0.00")
                                Else
                                    MCFT = ""
                                End If
                                If IsDBNull(Rs8!NW) = False AndAlso Rs8!NW <> 0 Then
                                    MNW = Format(Rs8!NW, "##0.00")
                                Else
                                    MNW = ""
                                End If
                                If IsDBNull(Rs8!GW) = False AndAlso Rs8!GW <> 0 Then
                                    MGW = Format(Rs8!GW, "##0.00")
                                Else
                                    MGW = ""
                                End If
                            End If
                            Rs8.Close()
                            RsOp8 = "N"
                            ' Empty price, cost and measure strings are turned into 0 here, so the
                            ' CDbl calls below do not fail on "".
                            If Trim(MPIC) = "" Then
                                ' Once MPIC is 0, the margin test below fails, so OPFT stays 0
                                ' whatever the price is.
                                OPFT = 0
                                MPIC = 0
                            End If
                            If Trim(MQUP) = "" Then
                                ' An empty price becomes 0 so the CDbl(MQUP) test below reads a
                                ' number. With a price of 0 the margin is skipped and OPFT is 0.
                                MQUP = 0
                            End If
                            If Trim(MMEA) = "" Then
                                MMEA = 0
                            End If
                            ' The margin is worked out only when both cost and price are non-zero.
                            ' Cost divides modes 1-3 and price divides the last mode; otherwise
                            ' OPFT is 0.
                            If CDbl(MPIC) <> 0 And CDbl(MQUP) <> 0 Then
                                If Trim(MMEA) = "" Then
                                    MMEA = 0
                                End If
                                ' Mode 1 is markup over cost, with cost turned into the price
                                ' currency through MQRAT. Example: price 12, cost 300, rate 30
                                ' gives a cost of 10 and OPFT 20.
                                If MCAC = "1" Then
                                    OPFT = ((CDbl(MQUP) - (MPIC / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT)
                                Else
                                    If MCAC = "2" Then
                                        ' Mode 2 takes insurance out of the price (divide by 1 +
                                        ' MINS) and freight out of it (MFRT × MMEA), then takes
                                        ' the markup over cost. Example: price 12, cost 300, rate
                                        ' 30, MINS 0.02, MFRT 5, MMEA 0.1 gives 11.7647 − 0.5 − 10
                                        ' = 1.2647, so OPFT is about 12.65.
                                        OPFT = (((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT))
                                    Else
                                        If MCAC = "3" Then
                                            ' Mode 3 has the same numerator as mode 2 but divides
                                            ' by cost plus freight. The same figures give 1.2647 ×
                                            ' 100 / 10.5, which is about 12.04.
                                            OPFT = (((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA))))
                                        Else
                                            ' Any other mode is a margin on the selling price:
                                            ' price × (1 − MINS) minus cost and freight, over
                                            ' price. The same figures give (11.76 − 10.5) / 12 ×
                                            ' 100 = 10.5.
                                            OPFT = ((((CDbl(MQUP) * (1 - MINS)) - ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA)))) / CDbl(MQUP)) * 100)
                                        End If
                                    End If
                                End If
                            Else
                                OPFT = 0
                            End If
                        Else
                            OMFA = ""
                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0
                        End If

                        ' Seek the conflicting customer row again by the NBR kept in ChkNbr.
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        ' ChkNbr is already trimmed, so it is passed as the key unchanged.
                        Rs3.Seek(ChkNbr)
                        If Rs3.EOF = False Then
                            ' The master's company number and the history loaded above are written
                            ' into this row.
                            Rs3!OURNBR = MDBCHKON
                            ' Each numeric box holds a formatted number or "0" from the branch
                            ' above, so every CDbl here gets a number it can read. For example,
                            ' Text41 "1.2346" is stored as 1.2346 in HUP.
                            Rs3!HCRY = Text40.Text
                            Rs3!HUP = CDbl(Text41.Text)
                            Rs3!HUDTE = Text42.Text
                            Rs3!HQRAT = CDbl(Text43.Text)
                            Rs3!HFCTY = Text44.Text
                            Rs3!HCOST = CDbl(Text45.Text)
                            Rs3!HCDTE = Text46.Text
                            Rs3!LCRY = Text47.Text
                            Rs3!LUP = CDbl(Text48.Text)
                            Rs3!LUDTE = Text49.Text
                            Rs3!LQRAT = CDbl(Text410.Text)
                            Rs3!LFCTY = Text411.Text
                            Rs3!LCOST = CDbl(Text412.Text)
                            Rs3!LCDTE = Text413.Text
                            Rs3!PCRY = Text414.Text
                            Rs3!PUP = CDbl(Text415.Text)
                            Rs3!PUDTE = Text416.Text
                            Rs3!PQRAT = CDbl(Text417.Text)
                            Rs3!PFCTY = Text418.Text
                            Rs3!PCOST = CDbl(Text419.Text)
                            Rs3!PCDTE = Text420.Text
                            ' Update commits the rewrite, and the later Requery calls in this
                            ' method see the new OURNBR.
                            Rs3.Update()
                        End If

                    Else  '總檔看此筆必須清空
                        ' No customer row carries the master's number. The conflicting row gets
                        ' the master's OURNBR, and all its price and cost history is set to
                        ' blank/0.
                        Rs3.Requery()
                        ' No customer row carries MDBCHKON, so the row found by ChkNbr is the only
                        ' row this branch touches.
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr)
                        If Rs3.EOF = False Then
                            Rs3!OURNBR = MDBCHKON
                            Rs3!HCRY = ""
                            ' Price, rate, cost and date columns are written as 0, and currency
                            ' and factory columns as "".
                            Rs3!HUP = 0
                            Rs3!HUDTE = 0
                            Rs3!HQRAT = 0
                            Rs3!HFCTY = ""
                            Rs3!HCOST = 0
                            Rs3!HCDTE = 0
                            Rs3!LCRY = ""
                            Rs3!LUP = 0
                            Rs3!LUDTE = 0
                            Rs3!LQRAT = 0
                            Rs3!LFCTY = ""
                            Rs3!LCOST = 0
                            Rs3!LCDTE = 0
                            Rs3!PCRY = ""
                            Rs3!PUP = 0
                            Rs3!PUDTE = 0
                            Rs3!PQRAT = 0
                            Rs3!PFCTY = ""
                            Rs3!PCOST = 0
                            Rs3!PCDTE = 0
                            Rs3.Update()
                            ' i from 0 to 20 covers the names Text40 to Text420. Controls(name)
                            ' only finds direct children of Panel4, and a missing name returns
                            ' Nothing.
                            For i As Integer = 0 To 20
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                            If ProSinMdl01.CaseType = "RT" Then
                                Text141.Text = ""
                                Text225.Text = ""
                            End If
                            ' Text143 is not filled anywhere in this method, but every clearing
                            ' branch empties it.
                            Text143.Text = ""
                            ' The factory lookup does not run on this path, so OMFA, FNBR, the
                            ' packing values and OPFT are all reset here directly.
                            OMFA = ""
                            PIN = ""
                            MDP1 = ""
                            MDP2 = ""
                            MDP3 = ""
                            MDP4 = ""
                            MDP5 = ""
                            MDP6 = ""
                            MDP7 = ""
                            MDP8 = ""
                            MDP9 = ""
                            MDP10 = ""
                            MDS1 = ""
                            MDS2 = ""
                            MDS3 = ""
                            MDS4 = ""
                            MDS5 = ""
                            MDS6 = ""
                            MDS7 = ""
                            MDS8 = ""
                            MDS9 = ""
                            MDS10 = ""
                            MPIC = ""
                            MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            CSPI = ""
                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        Else
                            ' ChkNbr no longer matches a row under the NBR index, so nothing is
                            ' written to Rs3, and only the form and the variables are cleared.
                            For i As Integer = 0 To 20
                                Panel4.Controls("Text4" & i).Text = ""
                            Next i
                            If ProSinMdl01.CaseType = "RT" Then
                                Text141.Text = ""
                                Text225.Text = ""
                            End If
                            Text143.Text = ""
                            OMFA = ""
                            PIN = ""
                            MDP1 = ""
                            MDP2 = ""
                            MDP3 = ""
                            MDP4 = ""
                            MDP5 = ""
                            MDP6 = ""
                            MDP7 = ""
                            MDP8 = ""
                            MDP9 = ""
                            MDP10 = ""
                            MDS1 = ""
                            MDS2 = ""
                            MDS3 = ""
                            MDS4 = ""
                            MDS5 = ""
                            MDS6 = ""
                            MDS7 = ""
                            MDS8 = ""
                            MDS9 = ""
                            MDS10 = ""
                            MPIC = ""
                            MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            CSPI = ""
                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        End If
                    End If
                Else
                    ' No conflict: fill from the matched row. Missing values show as "", since
                    ' nothing here is written back.
                    If IsDBNull(Rs3!HCRY) = False Then
                        Text40.Text = Rs3!HCRY
                    Else
                        Text40.Text = ""
                    End If
                    If IsDBNull(Rs3!HUP) = False AndAlso Rs3!HUP <> 0 Then
                        Text41.Text = Format(Rs3!HUP, "####0.0000")
                    Else
                        Text41.Text = ""
                    End If
                    If IsDBNull(Rs3!HUDTE) = False Then
                        Text42.Text = Rs3!HUDTE
                    Else
                        Text42.Text = ""
                    End If
                    If IsDBNull(Rs3!HQRAT) = False AndAlso Rs3!HQRAT <> 0 Then
                        Text43.Text = Format(Rs3!HQRAT, "#0.0000")
                    Else
                        Text43.Text = ""
                    End If
                    If IsDBNull(Rs3!HFCTY) = False Then
                        Text44.Text = Rs3!HFCTY
                    Else
                        Text44.Text = ""
                    End If
                    If IsDBNull(Rs3!HCOST) = False AndAlso Rs3!HCOST <> 0 Then
                        Text45.Text = Format(Rs3!HCOST, "#####0.000")
                    Else
                        Text45.Text = ""
                    End If
                    If IsDBNull(Rs3!HCDTE) = False Then
                        Text46.Text = Rs3!HCDTE
                    Else
                        Text46.Text = ""
                    End If
                    If IsDBNull(Rs3!LCRY) = False Then
                        Text47.Text = Rs3!LCRY
                    Else
                        Text47.Text = ""
                    End If
                    If IsDBNull(Rs3!LUP) = False AndAlso Rs3!LUP <> 0 Then
                        Text48.Text = Format(Rs3!LUP, "####0.0000")
                    Else
                        Text48.Text = ""
                    End If
                    If IsDBNull(Rs3!LUDTE) = False Then
                        Text49.Text = Rs3!LUDTE
                    Else
                        Text49.Text = ""
                    End If
                    If IsDBNull(Rs3!LQRAT) = False AndAlso Rs3!LQRAT <> 0 Then
                        Text410.Text = Format(Rs3!LQRAT, "#0.0000")
                    Else
                        Text410.Text = ""
                    End If
                    If IsDBNull(Rs3!LFCTY) = False Then
                        Text411.Text = Rs3!LFCTY
                    Else
                        Text411.Text = ""
                    End If
                    If IsDBNull(Rs3!LCOST) = False AndAlso Rs3!LCOST <> 0 Then
                        Text412.Text = Format(Rs3!LCOST, "#####0.000")
                    Else
                        Text412.Text = ""
                    End If
                    If IsDBNull(Rs3!LCDTE) = False Then
                        Text413.Text = Rs3!LCDTE
                    Else
                        Text413.Text = ""
                    End If
                    If IsDBNull(Rs3!PCRY) = False Then
                        Text414.Text = Rs3!PCRY
                    Else
                        Text414.Text = ""
                    End If
                    ' Text415 and MQUP come from the same PUP column in different formats,
                    ' "####0.0000" in the box and "####0.0###" in MQUP, so 12.5 shows as "12.5000"
                    ' and "12.5".
                    If IsDBNull(Rs3!PUP) = False AndAlso Rs3!PUP <> 0 Then
                        Text415.Text = Format(Rs3!PUP, "####0.0000")
                    Else
                        Text415.Text = ""
                    End If
                    If IsDBNull(Rs3!PUDTE) = False Then
                        Text416.Text = Rs3!PUDTE
                    Else
                        Text416.Text = ""
                    End If
                    If IsDBNull(Rs3!PQRAT) = False AndAlso Rs3!PQRAT <> 0 Then
                        Text417.Text = Format(Rs3!PQRAT, "#0.0000")
                    Else
                        Text417.Text = ""
                    End If
                    If IsDBNull(Rs3!PFCTY) = False Then
                        Text418.Text = Rs3!PFCTY
                    Else
                        Text418.Text = ""
                    End If
                    ' Cost is also shown two ways: the box uses "#####0.000" and MPIC further down
                    ' uses "#####0.0##", so 300 appears as "300.000" and "300.0".
                    If IsDBNull(Rs3!PCOST) = False AndAlso Rs3!PCOST <> 0 Then
                        Text419.Text = Format(Rs3!PCOST, "#####0.000")
                    Else
                        Text419.Text = ""
                    End If
                    If IsDBNull(Rs3!PCDTE) = False Then
                        Text420.Text = Rs3!PCDTE
                    Else
                        Text420.Text = ""
                    End If
                    If IsDBNull(Rs3!SPMARKCSTM) = False Then
                        Text443.Text = Rs3!SPMARKCSTM
                    Else
                        Text443.Text = ""
                    End If
                    MMOUP = Rs3!OUP
                    LastOdrNo = Rs3!ODRNBR

                    ' Barcode and NCM boxes are loaded for RT only, as in the conflict branch.
                    If ProSinMdl01.CaseType = "RT" Then
                        If IsDBNull(Rs3!BARCODENBR) = True Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3!BARCODENBR
                        End If
                        If IsDBNull(Rs3!NCMNBR) = True Then
                            Text225.Text = ""
                        Else
                            Text225.Text = Rs3!NCMNBR
                        End If
                    End If

                    If IsDBNull(Rs3!PINBR) = False Then
                        PIN = Trim(Rs3!PINBR)
                    Else
                        PIN = ""
                    End If
                    If IsDBNull(Rs3!DESP1) = False Then
                        MDP1 = Trim(Rs3!DESP1)
                    Else
                        MDP1 = ""
                    End If
                    If IsDBNull(Rs3!DESP2) = False Then
                        MDP2 = Trim(Rs3!DESP2)
                    Else
                        MDP2 = ""
                    End If
                    If IsDBNull(Rs3!DESP3) = False Then
                        MDP3 = Trim(Rs3!DESP3)
                    Else
                        MDP3 = ""
                    End If
                    If IsDBNull(Rs3!DESP4) = False Then
                        MDP4 = Trim(Rs3!DESP4)
                    Else
                        MDP4 = ""
                    End If
                    If IsDBNull(Rs3!DESP5) = False Then
                        MDP5 = Trim(Rs3!DESP5)
                    Else
                        MDP5 = ""
                    End If
                    If IsDBNull(Rs3!DESP6) = False Then
                        MDP6 = Trim(Rs3!DESP6)
                    Else
                        MDP6 = ""
                    End If
                    If IsDBNull(Rs3!DESP7) = False Then
                        MDP7 = Trim(Rs3!DESP7)
                    Else
                        MDP7 = ""
                    End If
                    If IsDBNull(Rs3!DESP8) = False Then
                        MDP8 = Trim(Rs3!DESP8)
                    Else
                        MDP8 = ""
                    End If
                    If IsDBNull(Rs3!DESP9) = False Then
                        MDP9 = Trim(Rs3!DESP9)
                    Else
                        MDP9 = ""
                    End If
                    If IsDBNull(Rs3!DESP10) = False Then
                        MDP10 = Trim(Rs3!DESP10)
                    Else
                        MDP10 = ""
                    End If
                    ' Customer descriptions are loaded for LAUREL only in this branch.
                    If ProSinMdl01.CaseType = "LAUREL" Then
                        If IsDBNull(Rs3!DES1) = False Then
                            MDS1 = Trim(Rs3!DES1)
                        Else
                            MDS1 = ""
                        End If
                        If IsDBNull(Rs3!DES2) = False Then
                            MDS2 = Trim(Rs3!DES2)
                        Else
                            MDS2 = ""
                        End If
                        If IsDBNull(Rs3!DES3) = False Then
                            MDS3 = Trim(Rs3!DES3)
                        Else
                            MDS3 = ""
                        End If
                        If IsDBNull(Rs3!DES4) = False Then
                            MDS4 = Trim(Rs3!DES4)
                        Else
                            MDS4 = ""
                        End If
                        If IsDBNull(Rs3!DES5) = False Then
                            MDS5 = Trim(Rs3!DES5)
                        Else
                            MDS5 = ""
                        End If
                        If IsDBNull(Rs3!DES6) = False Then
                            MDS6 = Trim(Rs3!DES6)
                        Else
                            MDS6 = ""
                        End If
                        If IsDBNull(Rs3!DES7) = False Then
                            MDS7 = Trim(Rs3!DES7)
                        Else
                            MDS7 = ""
                        End If
                        If IsDBNull(Rs3!DES8) = False Then
                            MDS8 = Trim(Rs3!DES8)
                        Else
                            MDS8 = ""
                        End If
                        If IsDBNull(Rs3!DES9) = False Then
                            MDS9 = Trim(Rs3!DES9)
                        Else
                            MDS9 = ""
                        End If
                        If IsDBNull(Rs3!DES10) = False Then
                            MDS10 = Trim(Rs3!DES10)
                        Else
                            MDS10 = ""
                        End If
                    End If

                    ' The price and cost text built here is what passes through Text63 and Text61
                    ' at the end of the method.
                    If IsDBNull(Rs3!PUP) = False AndAlso Rs3!PUP <> 0 Then
                        MQUP = Format(Rs3!PUP, "####0.0###")
                        OPUP = Rs3!PUP
                    Else
                        MQUP = ""
                        OPUP = 0
                    End If
                    If IsDBNull(Rs3!PCOST) = False AndAlso Rs3!PCOST <> 0 Then
                        MPIC = Format(Rs3!PCOST, "#####0.0##")
                        OPIC = Rs3!PCOST
                    Else
                        MPIC = ""
                        OPIC = 0
                    End If
                    If IsDBNull(Rs3!PPINO) = False AndAlso Trim(Rs3!PPINO) <> "" Then
                        CSPI = Rs3!PPINO
                    Else
                        CSPI = ""
                    End If
                    If IsDBNull(Rs3!PFCTY) = False AndAlso Trim(Rs3!PFCTY) <> "" Then
                        ' MFA and OMFA take PFCTY untrimmed here, while the conflict branch trims
                        ' it, so OMFA keeps any trailing spaces of the column.
                        MFA = Rs3!PFCTY
                        OMFA = Rs3!PFCTY
                        ' The factory table is opened again for this path, and the key is again
                        ' the product number from TxtNbr0.
                        ConnFctyTbl()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(Trim(TxtNbr0.Text))
                        If Rs8.EOF = False Then
                            If IsDBNull(Rs8!FCTYNBR) = False Then
                                FNBR = Rs8!FCTYNBR
                            Else
                                FNBR = ""
                            End If
                            If IsDBNull(Rs8!NOWPRC) = False AndAlso Rs8!NOWPRC <> 0 Then
                                MC = Format(Rs8!NOWPRC, "#####0.0##")
                            Else
                                MC = ""
                            End If
                            If IsDBNull(Rs8!MEA) = False AndAlso Rs8!MEA <> 0 Then
                                ' The measure format follows FRTCAC as in the conflict branch: "2"
                                ' keeps up to five decimals, and any other value keeps up to four.
                                If FRTCAC = "2" Then
                                    MMEA = Format(Rs8!MEA, "0.0####")
                                Else
                                    MMEA = Format(Rs8!MEA, "#0.0###")
                                End If
                            Else
                                MMEA = ""
                            End If
                            If IsDBNull(Rs8!QNTY) = False AndAlso Rs8!QNTY <> 0 Then
                                MPQ = Format(Rs8!QNTY, "#####")
                            Else
                                MPQ = ""
                            End If
                            If IsDBNull(Rs8!PACK) = False AndAlso Rs8!PACK <> 0 Then
                                MCFT = Format(Rs8!PACK, "##0.00")
                            Else
                                MCFT = ""
                            End If
                            If IsDBNull(Rs8!NW) = False AndAlso Rs8!NW <> 0 Then
                                MNW = Format(Rs8!NW, "##0.00")
                            Else
                                MNW = ""
                            End If
                            If IsDBNull(Rs8!GW) = False AndAlso Rs8!GW <> 0 Then
                                MGW = Format(Rs8!GW, "##0.00")
                            Else
                                MGW = ""
                            End If
                        End If
                        ' Conn8 is closed as well only when GoVer is neither LOCAL nor AZURE. In
                        ' those two modes only the recordset is closed.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                        ' MMEA is not set to 0 here before the margin test. It becomes 0 only
                        ' inside the test, so an empty measure stays "" when the margin is
                        ' skipped.
                        If Trim(MPIC) = "" Then
                            OPFT = 0
                            MPIC = 0
                        End If
                        If Trim(MQUP) = "" Then
                            MQUP = 0
                        End If
                        If CDbl(MPIC) <> 0 And CDbl(MQUP) <> 0 Then
                            If Trim(MMEA) = "" Then
                                MMEA = 0
                            End If
                            ' The four margin formulas match the conflict branch, so the worked
                            ' figures given there hold here too. For example, price 12, cost 300
                            ' and rate 30 give OPFT 20 in mode 1.
                            If MCAC = "1" Then
                                OPFT = ((CDbl(MQUP) - (MPIC / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT)
                            Else
                                If MCAC = "2" Then
                                    OPFT = (((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT))
                                Else
                                    If MCAC = "3" Then
                                        OPFT = (((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA))))
                                    Else
                                        OPFT = ((((CDbl(MQUP) * (1 - MINS)) - ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA)))) / CDbl(MQUP)) * 100)
                                    End If
                                End If
                            End If
                        Else
                            OPFT = 0
                        End If
                    Else
                        ' With no price factory, the packing values are cleared and OPFT is 0, but
                        ' MPIC, MQUP, OPUP and OPIC keep what was read from the row.
                        OMFA = ""
                        FNBR = ""
                        MC = ""
                        MMEA = ""
                        MPQ = ""
                        MCFT = ""
                        MNW = ""
                        MGW = ""
                        OPFT = 0
                    End If
                End If
            Else
                ' The matched row could not be found again by NBR. Clear the history boxes and the
                ' customer-derived values.
                For i As Integer = 0 To 20
                    Panel4.Controls("Text4" & i).Text = ""
                Next i
                If ProSinMdl01.CaseType = "RT" Then
                    Text141.Text = ""
                    Text225.Text = ""
                End If
                Text143.Text = ""
                OMFA = ""
                PIN = ""
                MDP1 = ""
                MDP2 = ""
                MDP3 = ""
                MDP4 = ""
                MDP5 = ""
                MDP6 = ""
                MDP7 = ""
                MDP8 = ""
                MDP9 = ""
                MDP10 = ""
                MDS1 = ""
                MDS2 = ""
                MDS3 = ""
                MDS4 = ""
                MDS5 = ""
                MDS6 = ""
                MDS7 = ""
                MDS8 = ""
                MDS9 = ""
                MDS10 = ""
                MPIC = ""
                MQUP = ""
                OPUP = 0
                OPIC = 0
                CSPI = ""
                FNBR = ""
                MC = ""
                MMEA = ""
                MPQ = ""
                MCFT = ""
                MNW = ""
                ' This branch does not reset OPFT, MMOUP or LastOdrNo, so they keep the values
                ' they held before the call. The other clearing branches set them to 0, 0 and "".
                MGW = ""
            End If

        Else
            ' The customer table has no row for any of the three numbers. Clear the history boxes
            ' and all customer-derived values.
            For i As Integer = 0 To 20
                ' All three customer keys missed. The same clearing runs as when the master's
                ' number has no customer row, and no row is rewritten.
                Panel4.Controls("Text4" & i).Text = ""
            Next i
            If ProSinMdl01.CaseType = "RT" Then
                Text141.Text = ""
                Text225.Text = ""
            End If
            Text143.Text = ""
            OMFA = ""
            PIN = ""
            MDP1 = ""
            MDP2 = ""
            MDP3 = ""
            MDP4 = ""
            MDP5 = ""
            MDP6 = ""
            MDP7 = ""
            MDP8 = ""
            MDP9 = ""
            MDP10 = ""
            MDS1 = ""
            MDS2 = ""
            MDS3 = ""
            MDS4 = ""
            MDS5 = ""
            MDS6 = ""
            MDS7 = ""
            MDS8 = ""
            MDS9 = ""
            MDS10 = ""
            MPIC = ""
            MQUP = ""
            OPUP = 0
            OPIC = 0
            CSPI = ""
            FNBR = ""
            MC = ""
            MMEA = ""
            MPQ = ""
            MCFT = ""
            MNW = ""
            MGW = ""
            OPFT = 0
            MMOUP = 0
            LastOdrNo = ""
        End If

        ' Second master lookup, to decide between an existing item (OLDITEM) and a new one. NBR by
        ' TxtNbr0 comes first, then OURNBR by TxtNbr1.
        RsAuto.Requery()
        ' The master is searched again, now with trimmed keys. From here ChkNbr takes the master's
        ' OURNBR and no longer names the customer row.
        RsAuto.Index = "NBR"
        RsAuto.Seek(Trim(TxtNbr0.Text))  '產品檔對NBR
        If RsAuto.EOF = False Then
            ChkNbr = Trim(RsAuto!OURNBR)
            ALLDO = "Y"
        Else  '找不到對產品檔之NBR
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Trim(TxtNbr1.Text))  '產品檔對OURNBR
            If RsAuto.EOF = False Then
                ChkNbr = Trim(RsAuto!OURNBR)
                ALLDO = "Y"
            Else  '找不到對產品檔之OUR號(全找不到)
                ' Last try: treat the number typed in TxtNbr0 as a company number. On a hit, it is
                ' copied into TxtNbr1 so the item fields use it.
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text))  '產品檔對NBR
                If RsAuto.EOF = False Then
                    ChkNbr = Trim(RsAuto!OURNBR)
                    ' For example, a TxtNbr0 of "A01" that matches a master OURNBR "A01" copies
                    ' "A01" into TxtNbr1, and ALLDO "Y" then sends the item down the existing-item
                    ' path.
                    TxtNbr1.Text = Trim(TxtNbr0.Text)
                    ALLDO = "Y"
                Else
                    ChkNbr = ""
                    ' ALLDO "N" leads straight to the new-item setup, with ChkNbr emptied.
                    ALLDO = "N"
                End If
            End If
        End If

        ' ChkNbr holds the master's OURNBR, and the item is reloaded through the OURNBR index.
        If ALLDO = "Y" Then  '舊單號產品檔  有 此資料
            ' CHK is set before the re-seek and changes to "NEWITEM" only if that re-seek misses.
            CHK = "OLDITEM"
            '接著把前一筆資料抓入以作修改
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(ChkNbr)
            ' The re-seek uses the OURNBR index with the master's company number, so a product
            ' found by NBR is reloaded through its company number. If several master rows share
            ' that number, Seek's default option stops on the first matching entry in index order.
            If RsAuto.EOF = False Then
                ' Text10 takes the number as typed, while MNBR and MON hold the trimmed box
                ' values, so spaces shown on screen never reach these two variables.
                Text10.Text = TxtNbr0.Text
                Text11.Text = RsAuto!OURNBR
                MNBR = Trim(Text10.Text)
                MON = Trim(Text11.Text)
                ' PIN and FNBR come from the customer and factory lookups above. They are empty
                ' when those lookups found nothing.
                Text12.Text = PIN
                Text13.Text = FNBR
                ' Each master field is trimmed, and a null gives "", so the boxes never receive
                ' DBNull.
                If IsDBNull(RsAuto!BRAND) = False Then
                    Text14.Text = Trim(RsAuto!BRAND)
                Else
                    Text14.Text = ""
                End If
                If IsDBNull(RsAuto!MODELA) = False Then
                    Text15.Text = Trim(RsAuto!MODELA)
                Else
                    Text15.Text = ""
                End If
                If IsDBNull(RsAuto!MODELB) = False Then
                    Text16.Text = Trim(RsAuto!MODELB)
                Else
                    Text16.Text = ""
                End If
                If IsDBNull(RsAuto!YEA) = False Then
                    Text17.Text = Trim(RsAuto!YEA)
                Else
                    Text17.Text = ""
                End If
                If IsDBNull(RsAuto!UNIT) = False Then
                    Text19.Text = Trim(RsAuto!UNIT)
                Else
                    Text19.Text = ""
                End If
                If IsDBNull(RsAuto!SPMARK.Value) = False Then
                    Text142.Text = Trim(RsAuto!SPMARK)
                Else
                    Text142.Text = ""
                End If
                ' Descriptions come from the customer row only for LAUREL with a customer hit.
                ' Otherwise they come from the master row.
                If CSDO = "Y" And ProSinMdl01.CaseType = "LAUREL" Then
                    ' CSDO "Y" means this call either loaded the MDS values or cleared them, so
                    ' the boxes show MDS only after this call has set them.
                    Text120.Text = MDS1
                    Text121.Text = MDS2
                    Text122.Text = MDS3
                    Text123.Text = MDS4
                    Text124.Text = MDS5
                    Text125.Text = MDS6
                    Text126.Text = MDS7
                    Text127.Text = MDS8
                    Text128.Text = MDS9
                    Text129.Text = MDS10
                Else
                    If IsDBNull(RsAuto!DES1) = False Then
                        Text120.Text = Trim(RsAuto!DES1)
                    Else
                        Text120.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES2) = False Then
                        Text121.Text = Trim(RsAuto!DES2)
                    Else
                        Text121.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES3) = False Then
                        Text122.Text = Trim(RsAuto!DES3)
                    Else
                        Text122.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES4) = False Then
                        Text123.Text = Trim(RsAuto!DES4)
                    Else
                        Text123.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES5) = False Then
                        Text124.Text = Trim(RsAuto!DES5)
                    Else
                        Text124.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES6) = False Then
                        Text125.Text = Trim(RsAuto!DES6)
                    Else
                        Text125.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES7) = False Then
                        Text126.Text = Trim(RsAuto!DES7)
                    Else
                        Text126.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES8) = False Then
                        Text127.Text = Trim(RsAuto!DES8)
                    Else
                        Text127.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES9) = False Then
                        Text128.Text = Trim(RsAuto!DES9)
                    Else
                        Text128.Text = ""
                    End If
                    If IsDBNull(RsAuto!DES10) = False Then
                        Text129.Text = Trim(RsAuto!DES10)
                    Else
                        Text129.Text = ""
                    End If
                End If
            Else
                ' No master row carries ChkNbr as OURNBR, so this is handled as a new item.
                CHK = "NEWITEM"
                ' j from 42 to 86 clears Text442 to Text486, which includes Text443, the customer
                ' mark filled above.
                For j As Integer = 42 To 86
                    Panel4.Controls("Text4" & j).Text = ""
                Next j
                ' The new-item path keeps the typed numbers as the item's identity. Text10 always
                ' takes TxtNbr0, and Text11 and Text12 fall back to it.
                Text10.Text = TxtNbr0.Text
                ' Blank company or PI numbers default to the product number.
                If Trim(TxtNbr1.Text) = "" Then
                    ' For example, TxtNbr0 "P100", TxtNbr1 "" and TxtNbr2 "C9" give Text11 "P100"
                    ' and Text12 "C9".
                    Text11.Text = TxtNbr0.Text
                Else
                    Text11.Text = TxtNbr1.Text
                End If
                If Trim(TxtNbr2.Text) = "" Then
                    Text12.Text = TxtNbr0.Text
                Else
                    Text12.Text = TxtNbr2.Text
                End If
                ' Me.Controls(name) only finds controls placed directly on the form. Text13 to
                ' Text19 and Text120 to Text129 must sit there, or the lookup returns Nothing.
                For j As Integer = 3 To 9
                    ' j from 3 to 9 blanks Text13 to Text19, which includes the boxes the
                    ' existing-item path fills with the factory number, brand, model parts, year
                    ' and unit.
                    Me.Controls("Text1" & j).Text = ""
                Next j
                ' A new item starts with the margin value held in MPFT.
                Text110.Text = MPFT
                ' j from 20 to 29 blanks Text120 to Text129, the boxes that hold DES1 to DES10 for
                ' an existing item.
                For j As Integer = 20 To 29
                    Me.Controls("Text1" & j).Text = ""
                Next j
                MNBR = Trim(Text10.Text)
                MON = Trim(Text11.Text)
            End If
        Else
            ' ALLDO "N" runs the same new-item setup as the failed re-seek above, so a change to
            ' one copy has to be made in the other too.
            CHK = "NEWITEM"
            For j As Integer = 42 To 86
                Panel4.Controls("Text4" & j).Text = ""
            Next j
            Text10.Text = TxtNbr0.Text
            If Trim(TxtNbr1.Text) = "" Then
                Text11.Text = TxtNbr0.Text
            Else
                Text11.Text = TxtNbr1.Text
            End If
            If Trim(TxtNbr2.Text) = "" Then
                Text12.Text = TxtNbr0.Text
            Else
                Text12.Text = TxtNbr2.Text
            End If
            For j As Integer = 3 To 9
                Me.Controls("Text1" & j).Text = ""
            Next j
            Text110.Text = MPFT
            For j As Integer = 20 To 29
                Me.Controls("Text1" & j).Text = ""
            Next j
            MNBR = Trim(Text10.Text)
            MON = Trim(Text11.Text)
        End If

        ' Text418 holds the customer row's price factory, or "" after a clear. The variables are
        ' then read back from the boxes, so they carry the same text shown on screen.
        Text60.Text = Text418.Text  'Rs3!PFCTY
        ' MPIC reaches this point as "", as a formatted cost such as "300.0", or as 0 after the
        ' empty-to-zero step, so Text61 shows "", "300.0" or "0".
        Text61.Text = MPIC
        Text62.Text = MC
        Text63.Text = MQUP
        ' Reading the boxes back turns MPIC and MQUP into the exact text on screen, so a numeric 0
        ' set earlier comes back as "0".
        MFA = Text60.Text
        MPIC = Text61.Text
        MC = Text62.Text
        MQUP = Text63.Text
        ' Text111 to Text114 repeat the price, factory, cost and factory price in trimmed form.
        ' Trimming leaves the formatted numbers as they are but strips spaces from an untrimmed
        ' PFCTY.
        Text111.Text = Trim(Text63.Text)
        Text112.Text = Trim(Text60.Text)
        Text113.Text = Trim(Text61.Text)
        Text114.Text = Trim(Text62.Text)

        ' Runs last, after every item field above is set.
        Call LodQtTextAdd()
    End Sub
End Class
