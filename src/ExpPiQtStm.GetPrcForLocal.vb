' Looks up one item for the quote form and fills its boxes. It reads the customer table first,
' then the factory table, then the master table, and works out a margin percentage in OPFT.
' Nothing is returned. Results stay in form boxes, in ExpTableStru fields, in ExpOdrToHistory.CSPI
' and in form-level variables such as OPUP, OPIC, OMFA, MMOUP, LastOdrNo, CSDO, ALLDO, CHK and
' ChkNbr, which earlier stages write and later stages read. The customer stage either copies
' another row's price history onto this row, wipes this row, loads this row as it is, or clears
' everything. The master stage then sets CHK to an existing or a new item, and LodQtTextAdd is
' called once every box is set.
Imports ADODB
Imports System.Data.SqlClient
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form for the item number in TxtNbr0 from three sources in a fixed order: the
    ''' customer table (Rs3), the factory table (Rs8), then the master table (RsAuto). The master
    ''' stage reads PIN and FNBR left by the earlier stages, so the order matters. When the customer
    ''' row's company number disagrees with the master, the master wins and the customer row is
    ''' rewritten.
    ''' </summary>
    Public Sub GetPrcForLocal()

        ' ControlHide runs before any table is read, so whatever it changes on the form is already
        ' in place when the lookups below start filling boxes.
        ControlHide()
        ' Each lookup requeries first so it sees rows saved since the last call. It then sets
        ' Index, because an ADO Seek searches on the current Index. With duplicate keys,
        ' adSeekFirstEQ always lands on the first match.
        Rs1.Requery()
        ' Rs1 is consulted only for this duplicate check and is not read again in this method. Its
        ' key is passed as typed, without Trim, unlike the customer seeks and the second master
        ' search.
        Rs1.Index = "NBR"
        Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        ' A duplicate in Rs1 only raises a warning. Processing continues either way.
        If Not Rs1.EOF Then
            ' The message names the typed item number and the ITMREC field of the first matching
            ' Rs1 row. MsgBox is modal, so the lookups below wait until the user closes it.
            MsgBox("此編號 " & TxtNbr0.Text & " 與 " & Rs1!ITMREC & " 筆編號相同 !! 請做記錄 ")
        End If
        ' This first master lookup exists only to capture MDBCHKON for the company-number check on
        ' the customer row. The master is searched again, with fallbacks, after the customer and
        ' factory stages have run.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
        ' MDBCHKON is the master's company number for this item, or empty when the master has no
        ' row. An empty value makes any non-blank customer company number count as a mismatch
        ' below.
        If Not RsAuto.EOF Then
            ' The value is trimmed, and the customer side is trimmed too before the comparison.
            ' "C200  " in the master and "C200" in the customer row therefore count as equal and
            ' take the plain-load branch.
            MDBCHKON = Trim(RsAuto!OURNBR)
        Else
            ' When MDBCHKON is left empty, the customer row is still loaded if its own OURNBR
            ' trims to empty.
            MDBCHKON = ""
        End If
        Rs3.Requery()
        Rs3.Index = "NBR"
        ' The customer row is searched by item number first, then by company number (TxtNbr1),
        ' then by PI number (TxtNbr2). The PI search is skipped when TxtNbr2 is blank. CSDO is "Y"
        ' only when one of them hit.
        Rs3.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
        ' Each successful customer search records the same two things: ChkNbr, the matched row's
        ' own NBR, which every later Rs3 seek uses, and CSTMON, its company number, which appears
        ' only in the mismatch message.
        If Not Rs3.EOF Then
            ' ChkNbr is reused later for the master's company number, so its customer meaning
            ' lasts only until the master stage begins.
            ChkNbr = Trim(Rs3!NBR)
            CSTMON = Trim(Rs3!OURNBR)
            CSDO = "Y"
        Else
            ' The Requery comes before the Index change, so the company-number search sees fresh
            ' rows. A company-number hit can land on a row whose NBR differs from the typed item
            ' number. For example, TxtNbr0 "A1" has no row, but TxtNbr1 "X9" matches a row with
            ' NBR "B2". ChkNbr then becomes "B2", and every later customer step, including any
            ' write-back, acts on row "B2".
            Rs3.Requery()
            Rs3.Index = "OURNBR"
            Rs3.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
            If Not Rs3.EOF Then
                ChkNbr = Trim(Rs3!NBR)
                CSTMON = Trim(Rs3!OURNBR)
                CSDO = "Y"
            Else
                ' When TxtNbr2 is blank, no seek is attempted on an empty PI key, and the lookup
                ' ends as a miss.
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.Index = "PINBR"
                    Rs3.Seek(Trim(TxtNbr2.Text), SeekEnum.adSeekFirstEQ)
                    If Not Rs3.EOF Then
                        ChkNbr = Trim(Rs3!NBR)
                        CSTMON = Trim(Rs3!OURNBR)
                        CSDO = "Y"
                    Else
                        ' CSDO "N" sends control to the final Else of the customer stage, which
                        ' empties the history boxes and the derived fields. ChkNbr and CSTMON are
                        ' emptied here so no value from a previous call survives.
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
        ' Whichever index matched, the row is fetched again by its own NBR (ChkNbr), so the steps
        ' below always act on that row.
        If CSDO = "Y" Then
            ' The row is fetched again here, so Rs3 is positioned on the row named by ChkNbr no
            ' matter which of the three indexes produced the hit.
            Rs3.Requery()
            Rs3.Index = "NBR"
            Rs3.Seek(Trim(ChkNbr), SeekEnum.adSeekFirstEQ)
            If Not Rs3.EOF Then
                ' This branch runs when the customer row's company number differs from the
                ' master's. It looks for another customer row that already holds the master's
                ' company number. If one exists, its price history is copied onto this item's row;
                ' if not, this item's row is wiped.
                If Trim(Rs3!OURNBR) <> MDBCHKON Then
                    ' CSTMON was captured at the first seek. This comparison reads the same row
                    ' again, found by its NBR, so the message and the test refer to one row. For
                    ' example, customer "C100" against master "C200" shows both numbers and then
                    ' goes on to the copy-or-wipe logic.
                    MsgBox("此客戶檔所存的公司編號是 " & CSTMON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    ' After this seek the cursor leaves this item's own row. The code goes back to
                    ' it by ChkNbr before anything is written.
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    ' Seeking on OURNBR finds the first customer row that already carries the
                    ' master's company number. Its history becomes the source for the write-back
                    ' further down.
                    Rs3.Seek(MDBCHKON, SeekEnum.adSeekFirstEQ)
                    ' The row found here can belong to a different item, because only its company
                    ' number has to equal MDBCHKON. For example, item "A1" with company "C100" can
                    ' take its history from item "A7" that already carries "C200".
                    If Not Rs3.EOF Then

                        ' This first assignment is replaced by the PINBR check further down, which
                        ' trims the value and maps null to empty. The later value is the one the
                        ' master stage puts into Text12.
                        ExpTableStru.PIN = Rs3!PINBR
                        ' The twenty-one history boxes form three groups of seven, with field
                        ' prefixes H, L and P. Each group has CRY, UP, UDTE, QRAT, FCTY, COST and
                        ' CDTE, shown in Text40 to Text46, Text47 to Text413 and Text414 to
                        ' Text420 in that order.
                        If Not IsDBNull(Rs3!HCRY) Then
                            Text40.Text = Rs3!HCRY
                        Else
                            Text40.Text = ""
                        End If
                        ' Null or zero values become "0", not "", in this branch. Every numeric
                        ' box here is later read back with CDbl, and CDbl("") raises an error. For
                        ' example, HUP 12.5 shows as "12.5000", and a null HUP shows as "0".
                        If Not IsDBNull(Rs3!HUP) AndAlso Rs3!HUP <> 0 Then
                            ' "####0.0000" always gives four decimals and at least one integer
                            ' digit, so 0.5 shows as "0.5000".
                            Text41.Text = Format(Rs3!HUP, "####0.0000")
                        Else
                            Text41.Text = 0
                        End If
                        If Not IsDBNull(Rs3!HUDTE) Then
                            Text42.Text = Rs3!HUDTE
                        Else
                            ' Date boxes also default to 0 here, and that 0 is written back to the
                            ' date fields unchanged.
                            Text42.Text = 0
                        End If
                        ' The rate boxes also keep four decimals, so a rate of 30 shows as
                        ' "30.0000" and 7.85 as "7.8500".
                        If Not IsDBNull(Rs3!HQRAT) AndAlso Rs3!HQRAT <> 0 Then
                            Text43.Text = Format(Rs3!HQRAT, "#0.0000")
                        Else
                            Text43.Text = 0
                        End If
                        If Not IsDBNull(Rs3!HFCTY) Then
                            Text44.Text = Rs3!HFCTY
                        Else
                            Text44.Text = ""
                        End If
                        ' Cost boxes keep three decimals, so 7.25 shows as "7.250" and 120 as
                        ' "120.000".
                        If Not IsDBNull(Rs3!HCOST) AndAlso Rs3!HCOST <> 0 Then
                            Text45.Text = Format(Rs3!HCOST, "#####0.000")
                        Else
                            Text45.Text = 0
                        End If
                        If Not IsDBNull(Rs3!HCDTE) Then
                            Text46.Text = Rs3!HCDTE
                        Else
                            Text46.Text = 0
                        End If
                        If Not IsDBNull(Rs3!LCRY) Then
                            Text47.Text = Rs3!LCRY
                        Else
                            Text47.Text = ""
                        End If
                        If Not IsDBNull(Rs3!LUP) AndAlso Rs3!LUP <> 0 Then
                            Text48.Text = Format(Rs3!LUP, "####0.0000")
                        Else
                            Text48.Text = 0
                        End If
                        If Not IsDBNull(Rs3!LUDTE) Then
                            Text49.Text = Rs3!LUDTE
                        Else
                            Text49.Text = 0
                        End If
                        If Not IsDBNull(Rs3!LQRAT) AndAlso Rs3!LQRAT <> 0 Then
                            Text410.Text = Format(Rs3!LQRAT, "#0.0000")
                        Else
                            Text410.Text = 0
                        End If
                        If Not IsDBNull(Rs3!LFCTY) Then
                            Text411.Text = Rs3!LFCTY
                        Else
                            Text411.Text = ""
                        End If
                        If Not IsDBNull(Rs3!LCOST) AndAlso Rs3!LCOST <> 0 Then
                            Text412.Text = Format(Rs3!LCOST, "#####0.000")
                        Else
                            Text412.Text = 0
                        End If
                        If Not IsDBNull(Rs3!LCDTE) Then
                            Text413.Text = Rs3!LCDTE
                        Else
                            Text413.Text = 0
                        End If
                        If Not IsDBNull(Rs3!PCRY) Then
                            Text414.Text = Rs3!PCRY
                        Else
                            Text414.Text = ""
                        End If
                        If Not IsDBNull(Rs3!PUP) AndAlso Rs3!PUP <> 0 Then
                            Text415.Text = Format(Rs3!PUP, "####0.0000")
                        Else
                            Text415.Text = 0
                        End If
                        If Not IsDBNull(Rs3!PUDTE) Then
                            Text416.Text = Rs3!PUDTE
                        Else
                            Text416.Text = 0
                        End If
                        If Not IsDBNull(Rs3!PQRAT) AndAlso Rs3!PQRAT <> 0 Then
                            Text417.Text = Format(Rs3!PQRAT, "#0.0000")
                        Else
                            Text417.Text = 0
                        End If
                        If Not IsDBNull(Rs3!PFCTY) Then
                            Text418.Text = Rs3!PFCTY
                        Else
                            Text418.Text = ""
                        End If
                        If Not IsDBNull(Rs3!PCOST) AndAlso Rs3!PCOST <> 0 Then
                            Text419.Text = Format(Rs3!PCOST, "#####0.000")
                        Else
                            Text419.Text = 0
                        End If
                        If Not IsDBNull(Rs3!PCDTE) Then
                            Text420.Text = Rs3!PCDTE
                        Else
                            Text420.Text = 0
                        End If
                        ' SPMARKCSTM is copied from the source row into Text443, but the Update
                        ' below does not write it. The item's own row keeps its own SPMARKCSTM in
                        ' the table while the form shows the source row's value.
                        If Not IsDBNull(Rs3!SPMARKCSTM) Then
                            Text443.Text = Rs3!SPMARKCSTM
                        Else
                            Text443.Text = ""
                        End If
                        ' OUP and ODRNBR are assigned without a null check and come from the
                        ' source row. Like SPMARKCSTM, they are shown or kept for this item but
                        ' are not written back to its row.
                        MMOUP = Rs3!OUP
                        LastOdrNo = Rs3!ODRNBR
                        ' For RT and VELNETRO this writes the barcode into Text142. Whenever the
                        ' master row is found at the later seek on ChkNbr, Text142 is overwritten
                        ' with SPMARK.
                        If ProSinMdl01.CaseType = "RT" Then
                            ' In this copy branch, RT and VELNETRO put the barcode into Text142
                            ' and NCMNBR into Text225. The plain-load branch handles RT only and
                            ' uses Text141 for the barcode.
                            If IsDBNull(Rs3!BARCODENBR.Value) Then
                                Text142.Text = ""
                            Else
                                Text142.Text = Rs3!BARCODENBR
                            End If
                            If IsDBNull(Rs3!NCMNBR.Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3!NCMNBR
                            End If
                        End If

                        ' This block repeats the RT block exactly, so an RT change that must also
                        ' apply to VELNETRO has to be made in both places.
                        If ProSinMdl01.CaseType = "VELNETRO" Then
                            If IsDBNull(Rs3!BARCODENBR.Value) Then
                                Text142.Text = ""
                            Else
                                Text142.Text = Rs3!BARCODENBR
                            End If
                            If IsDBNull(Rs3!NCMNBR.Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3!NCMNBR
                            End If
                        End If

                        ' Here PIN is trimmed and a null becomes empty. Text12 receives this value
                        ' in the master stage.
                        If Not IsDBNull(Rs3!PINBR) Then
                            ExpTableStru.PIN = Trim(Rs3!PINBR)
                        Else
                            ExpTableStru.PIN = ""
                        End If
                        ' DESP1 to DESP10 go to MDP1 to MDP10. This method never puts them on the
                        ' form; they stay in ExpTableStru after it returns.
                        If Not IsDBNull(Rs3!DESP1) Then
                            ExpTableStru.MDP1 = Trim(Rs3!DESP1)
                        Else
                            ExpTableStru.MDP1 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP2) Then
                            ExpTableStru.MDP2 = Trim(Rs3!DESP2)
                        Else
                            ExpTableStru.MDP2 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP3) Then
                            ExpTableStru.MDP3 = Trim(Rs3!DESP3)
                        Else
                            ExpTableStru.MDP3 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP4) Then
                            ExpTableStru.MDP4 = Trim(Rs3!DESP4)
                        Else
                            ExpTableStru.MDP4 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP5) Then
                            ExpTableStru.MDP5 = Trim(Rs3!DESP5)
                        Else
                            ExpTableStru.MDP5 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP6) Then
                            ExpTableStru.MDP6 = Trim(Rs3!DESP6)
                        Else
                            ExpTableStru.MDP6 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP7) Then
                            ExpTableStru.MDP7 = Trim(Rs3!DESP7)
                        Else
                            ExpTableStru.MDP7 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP8) Then
                            ExpTableStru.MDP8 = Trim(Rs3!DESP8)
                        Else
                            ExpTableStru.MDP8 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP9) Then
                            ExpTableStru.MDP9 = Trim(Rs3!DESP9)
                        Else
                            ExpTableStru.MDP9 = ""
                        End If
                        If Not IsDBNull(Rs3!DESP10) Then
                            ExpTableStru.MDP10 = Trim(Rs3!DESP10)
                        Else
                            ExpTableStru.MDP10 = ""
                        End If
                        ' In this branch the DES descriptions are loaded for both LAUREL and STB.
                        ' The plain-load branch loads them only for LAUREL, and only LAUREL shows
                        ' them later.
                        If ProSinMdl01.CaseType = "LAUREL" Or ProSinMdl01.CaseType = "STB" Then
                            If Not IsDBNull(Rs3!DES1) Then
                                ExpTableStru.MDS1 = Trim(Rs3!DES1)
                            Else
                                ExpTableStru.MDS1 = ""
                            End If
                            If Not IsDBNull(Rs3!DES2) Then
                                ExpTableStru.MDS2 = Trim(Rs3!DES2)
                            Else
                                ExpTableStru.MDS2 = ""
                            End If
                            If Not IsDBNull(Rs3!DES3) Then
                                ExpTableStru.MDS3 = Trim(Rs3!DES3)
                            Else
                                ExpTableStru.MDS3 = ""
                            End If
                            If Not IsDBNull(Rs3!DES4) Then
                                ExpTableStru.MDS4 = Trim(Rs3!DES4)
                            Else
                                ExpTableStru.MDS4 = ""
                            End If
                            If Not IsDBNull(Rs3!DES5) Then
                                ExpTableStru.MDS5 = Trim(Rs3!DES5)
                            Else
                                ExpTableStru.MDS5 = ""
                            End If
                            If Not IsDBNull(Rs3!DES6) Then
                                ExpTableStru.MDS6 = Trim(Rs3!DES6)
                            Else
                                ExpTableStru.MDS6 = ""
                            End If
                            If Not IsDBNull(Rs3!DES7) Then
                                ExpTableStru.MDS7 = Trim(Rs3!DES7)
                            Else
                                ExpTableStru.MDS7 = ""
                            End If
                            If Not IsDBNull(Rs3!DES8) Then
                                ExpTableStru.MDS8 = Trim(Rs3!DES8)
                            Else
                                ExpTableStru.MDS8 = ""
                            End If
                            If Not IsDBNull(Rs3!DES9) Then
                                ExpTableStru.MDS9 = Trim(Rs3!DES9)
                            Else
                                ExpTableStru.MDS9 = ""
                            End If
                            If Not IsDBNull(Rs3!DES10) Then
                                ExpTableStru.MDS10 = Trim(Rs3!DES10)
                            Else
                                ExpTableStru.MDS10 = ""
                            End If
                        End If
                        ' MQUP and MPIC hold display strings with trailing zeros trimmed, while
                        ' OPUP and OPIC keep the raw numbers. For example, PUP 3 becomes "3.0" and
                        ' 12.5 becomes "12.5".
                        If Not IsDBNull(Rs3!PUP) AndAlso Rs3!PUP <> 0 Then
                            ExpTableStru.MQUP = Format(Rs3!PUP, "####0.0###")
                            OPUP = Rs3!PUP
                        Else
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                        End If
                        If Not IsDBNull(Rs3!PCOST.Value) AndAlso Rs3!PCOST <> 0 Then
                            ExpTableStru.MPIC = Format(Rs3!PCOST, "#####0.0##")
                            OPIC = Rs3!PCOST
                        Else
                            ExpTableStru.MPIC = ""
                            OPIC = 0
                        End If

                        ' A PPINO that is blank after trimming is treated like a null, so CSPI is
                        ' empty in both cases.
                        If Not IsDBNull(Rs3!PPINO.Value) AndAlso Trim(Rs3!PPINO.Value) <> "" Then
                            ExpOdrToHistory.CSPI = Rs3!PPINO
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If

                        ' Factory data is read only when the customer row names a factory in
                        ' PFCTY. Rs8 is searched by the item number, not by the factory code.
                        If Not IsDBNull(Rs3!PFCTY) AndAlso Trim(Rs3!PFCTY.Value) <> "" Then
                            ' MFA is set to the trimmed factory code here but is replaced at the
                            ' end of the method from Text60. OMFA keeps this trimmed code and is
                            ' not touched again after this point.
                            ExpTableStru.MFA = Trim(Rs3!PFCTY.Value)
                            OMFA = Trim(Rs3!PFCTY.Value)
                            'Connection
                            ConnFctyTbl()
                            ' Rs8 is used only between the ConnFctyTbl call above and the Close
                            ' below. The Requery makes the seek see factory rows saved since the
                            ' recordset was last read.
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            Rs8.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs8.EOF Then
                                If Not IsDBNull(Rs8!FCTYNBR) Then
                                    ExpTableStru.FNBR = Rs8!FCTYNBR
                                Else
                                    ExpTableStru.FNBR = ""
                                End If
                                ' NOWPRC is shown with one to three decimals, so 5 becomes "5.0"
                                ' and 5.125 becomes "5.125". A null or zero leaves MC empty.
                                If Not IsDBNull(Rs8!NOWPRC) And Rs8!NOWPRC <> 0 Then
                                    ExpTableStru.MC = ((Format(Rs8!NOWPRC, "#####0.0##")))
                                Else
                                    ExpTableStru.MC = ""
                                End If
                                If Not IsDBNull(Rs8!MEA) And Rs8!MEA <> 0 Then
                                    ' When FRTCAC is "2" the measurement keeps five decimals,
                                    ' otherwise four. For example, 0.123456 shows as "0.12346" or
                                    ' "0.1235".
                                    If ExpTableStru.FRTCAC = "2" Then
                                        ExpTableStru.MMEA = Format(Rs8!MEA, "0.0####")
                                    Else
                                        ExpTableStru.MMEA = Format(Rs8!MEA, "#0.0###")
                                    End If
                                Else
                                    ExpTableStru.MMEA = ""
                                End If
                                If Not IsDBNull(Rs8!QNTY) And Rs8!QNTY.Value <> 0 Then
                                    ' The quantity is shown as a whole number, so 12.6 shows as
                                    ' "13".
                                    ExpTableStru.MPQ = Format(Rs8!QNTY.Value, "#####")
                                Else
                                    ExpTableStru.MPQ = ""
                                End If
                                If Not IsDBNull(Rs8!PACK) And Rs8!PACK <> 0 Then
                                    ' PACK, NW and GW each keep exactly two decimals, so 1.5
                                    ' becomes "1.50". A null or zero leaves the matching field
                                    ' empty.
                                    ExpTableStru.MCFT = Format(Rs8!PACK, "##0.00")
                                Else
                                    ExpTableStru.MCFT = ""
                                End If
                                If Not IsDBNull(Rs8!NW) And Rs8!NW <> 0 Then
                                    ExpTableStru.MNW = Format(Rs8!NW, "##0.00")
                                Else
                                    ExpTableStru.MNW = ""
                                End If
                                If Not IsDBNull(Rs8!GW) And Rs8!GW <> 0 Then
                                    ExpTableStru.MGW = Format(Rs8!GW, "##0.00")
                                Else
                                    ExpTableStru.MGW = ""
                                End If
                            End If
                            ' RsOp8 is set to "N" each time Rs8 is closed here. This branch never
                            ' closes Conn8.
                            Rs8.Close()
                            RsOp8 = "N"

                            ' Blank cost, price and measurement become 0, so the CDbl calls in the
                            ' margin formulas do not fail on an empty string.
                            If Trim(ExpTableStru.MPIC) = "" Then
                                ExpTableStru.OPFT = 0
                                ExpTableStru.MPIC = 0
                            End If
                            If Trim(ExpTableStru.MQUP) = "" Then
                                ExpTableStru.MQUP = 0
                            End If
                            If Trim(ExpTableStru.MMEA) = "" Then
                                ExpTableStru.MMEA = 0
                            End If
                            ' The margin is computed only when both cost and quoted price are
                            ' non-zero, which keeps the MPIC and MQUP divisors away from zero.
                            ' MQRAT is also a divisor in every formula and must be non-zero. MINS
                            ' is used as a fraction, so 0.01 means 1%.
                            If CDbl(ExpTableStru.MPIC) <> 0 And CDbl(ExpTableStru.MQUP) <> 0 Then
                                If Trim(ExpTableStru.MMEA) = "" Then
                                    ExpTableStru.MMEA = 0
                                End If
                                ' MCAC "1" is the markup over cost converted at MQRAT. For
                                ' example, with MPIC 30, MQRAT 30 and MQUP 1.2, the cost is 1 and
                                ' OPFT is 20.
                                If ExpTableStru.MCAC = "1" Then
                                    ' Formula "1" uses only MQUP, MPIC and MQRAT. Changes to MINS,
                                    ' MFRT or MMEA leave its OPFT unchanged.
                                    ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                Else
                                    ' MCAC "2" strips insurance from the price by dividing by
                                    ' 1+MINS, subtracts freight (MFRT × MMEA) and cost, then
                                    ' divides by cost alone. With MQUP 1.2, MINS 0, freight 0.1
                                    ' and cost 1, OPFT is 10.
                                    If ExpTableStru.MCAC = "2" Then
                                        ExpTableStru.OPFT = (((CDbl(ExpTableStru.MQUP) / (1 + (ExpTableStru.MINS))) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT))) * 100 / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                    Else
                                        ' MCAC "3" uses the same numerator but divides by cost
                                        ' plus freight. With the same numbers, OPFT is 0.1 × 100 /
                                        ' 1.1, about 9.09.
                                        If ExpTableStru.MCAC = "3" Then
                                            ExpTableStru.OPFT = (((CDbl(ExpTableStru.MQUP) / (1 + (ExpTableStru.MINS))) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT))) * 100 / ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))

                                        Else
                                            ' Any other MCAC gives a margin on the selling price:
                                            ' insurance is taken off by multiplying by 1−MINS, and
                                            ' the result is divided by MQUP. With the same
                                            ' numbers, OPFT is (1.2 − 1.1) / 1.2 × 100, about
                                            ' 8.33.
                                            ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) * (1 - ExpTableStru.MINS)) - (((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA))))) / CDbl(ExpTableStru.MQUP) * 100
                                        End If
                                    End If
                                End If
                            Else
                                ' This is reached when either cost or quoted price is zero. For
                                ' example, a null PCOST gives an MPIC of "", which is turned into
                                ' 0 above, so OPFT is 0 and no division happens.
                                ExpTableStru.OPFT = 0
                            End If
                        Else
                            ' With no factory on record, the factory and packing fields are
                            ' cleared and the margin is set to 0.
                            OMFA = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                        End If

                        ' This seek finds this item's own customer row again by its NBR
                        ' (ChkNbr), so the write-back lands on that row.
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
                        ' If this item's own row can no longer be found by ChkNbr, nothing is
                        ' written. The form and ExpTableStru still hold the copied values.
                        If Not Rs3.EOF Then
                            ' The copied history and the master's company number are saved
                            ' together in one Update. CDbl works here only because this branch
                            ' wrote "0" into every empty numeric box.
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            ' The fields are written in the same order the boxes were filled,
                            ' Text40 to Text420, so each box goes back to the field it came from.
                            ' The text fields take the box strings as they are.
                            Rs3.Fields("HCRY").Value = Text40.Text
                            Rs3.Fields("HUP").Value = CDbl(Text41.Text)
                            Rs3.Fields("HUDTE").Value = Text42.Text
                            Rs3.Fields("HQRAT").Value = CDbl(Text43.Text)
                            Rs3.Fields("HFCTY").Value = Text44.Text
                            Rs3.Fields("HCOST").Value = CDbl(Text45.Text)
                            Rs3.Fields("HCDTE").Value = Text46.Text
                            Rs3.Fields("LCRY").Value = Text47.Text
                            Rs3.Fields("LUP").Value = CDbl(Text48.Text)
                            Rs3.Fields("LUDTE").Value = Text49.Text
                            Rs3.Fields("LQRAT").Value = CDbl(Text410.Text)
                            Rs3.Fields("LFCTY").Value = Text411.Text
                            Rs3.Fields("LCOST").Value = CDbl(Text412.Text)
                            Rs3.Fields("LCDTE").Value = Text413.Text
                            Rs3.Fields("PCRY").Value = Text414.Text
                            Rs3.Fields("PUP").Value = CDbl(Text415.Text)
                            Rs3.Fields("PUDTE").Value = Text416.Text
                            Rs3.Fields("PQRAT").Value = CDbl(Text417.Text)
                            Rs3.Fields("PFCTY").Value = Text418.Text
                            Rs3.Fields("PCOST").Value = CDbl(Text419.Text)
                            Rs3.Fields("PCDTE").Value = Text420.Text
                            ' A single Update saves the new company number and the copied history.
                            ' On the next call for this item, the company number equals MDBCHKON
                            ' if the master is unchanged, so the plain-load branch runs and
                            ' nothing is rewritten.
                            Rs3.Update()
                        End If
                    Else
                        ' No other customer row has the master's company number. This item's row
                        ' gets the master number and all of its price history is zeroed, then the
                        ' form and every derived field are cleared.
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
                            ' For example, master "C200", customer row "A1" holding "C100", and no
                            ' row with "C200": "A1" gets "C200" and zeroed or empty history. On
                            ' the next call, its zero prices and costs load as empty boxes in the
                            ' plain-load branch.
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            Rs3.Fields("HCRY").Value = ""
                            Rs3.Fields("HUP").Value = 0
                            Rs3.Fields("HUDTE").Value = 0
                            Rs3.Fields("HQRAT").Value = 0
                            Rs3.Fields("HFCTY").Value = ""
                            Rs3.Fields("HCOST").Value = 0
                            Rs3.Fields("HCDTE").Value = 0
                            Rs3.Fields("LCRY").Value = ""
                            Rs3.Fields("LUP").Value = 0
                            Rs3.Fields("LUDTE").Value = 0
                            Rs3.Fields("LQRAT").Value = 0
                            Rs3.Fields("LFCTY").Value = ""
                            Rs3.Fields("LCOST").Value = 0
                            Rs3.Fields("LCDTE").Value = 0
                            Rs3.Fields("PCRY").Value = ""
                            Rs3.Fields("PUP").Value = 0
                            Rs3.Fields("PUDTE").Value = 0
                            Rs3.Fields("PQRAT").Value = 0
                            Rs3.Fields("PFCTY").Value = ""
                            Rs3.Fields("PCOST").Value = 0
                            Rs3.Fields("PCDTE").Value = 0
                            Rs3.Update()
                            ' "Text4" & fz names Text40 to Text49 and Text410 to Text420, the 21
                            ' history boxes. Text443 falls outside this range and is not cleared.
                            ' Each of these names must exist directly in Panel4, or the lookup
                            ' returns Nothing.
                            For fz As Integer = 0 To 20
                                Me.Panel4.Controls("Text4" & fz).Text = ""
                            Next fz
                            ' For RT, Text141 and Text225 are cleared; Text142 is left alone.
                            If ProSinMdl01.CaseType = "RT" Then
                                Text141.Text = ""
                                Text225.Text = ""
                            End If
                            ' Text143 is emptied on every clearing path in this method but is
                            ' never filled here.
                            Text143.Text = ""
                            OMFA = ""
                            ' Resetting PIN, the cost and price strings and the factory fields
                            ' makes the master stage and the final copy into Text60 to Text63 show
                            ' blanks for this item rather than values from a previous call.
                            ExpTableStru.PIN = ""
                            ExpTableStru.MDP1 = ""
                            ExpTableStru.MDP2 = ""
                            ExpTableStru.MDP3 = ""
                            ExpTableStru.MDP4 = ""
                            ExpTableStru.MDP5 = ""
                            ExpTableStru.MDP6 = ""
                            ExpTableStru.MDP7 = ""
                            ExpTableStru.MDP8 = ""
                            ExpTableStru.MDP9 = ""
                            ExpTableStru.MDP10 = ""
                            ExpTableStru.MDS1 = ""
                            ExpTableStru.MDS2 = ""
                            ExpTableStru.MDS3 = ""
                            ExpTableStru.MDS4 = ""
                            ExpTableStru.MDS5 = ""
                            ExpTableStru.MDS6 = ""
                            ExpTableStru.MDS7 = ""
                            ExpTableStru.MDS8 = ""
                            ExpTableStru.MDS9 = ""
                            ExpTableStru.MDS10 = ""
                            ExpTableStru.MPIC = ""
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            ExpOdrToHistory.CSPI = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        Else
                            ' The wipe could not find this item's own row again, so nothing is
                            ' written and the form and derived fields are cleared, exactly as in
                            ' the branch above.
                            For fz As Integer = 0 To 20
                                Me.Panel4.Controls("Text4" & fz).Text = ""
                            Next fz
                            If ProSinMdl01.CaseType = "RT" Then
                                Text141.Text = ""
                                Text225.Text = ""
                            End If
                            Text143.Text = ""
                            OMFA = ""
                            ExpTableStru.PIN = ""
                            ExpTableStru.MDP1 = ""
                            ExpTableStru.MDP2 = ""
                            ExpTableStru.MDP3 = ""
                            ExpTableStru.MDP4 = ""
                            ExpTableStru.MDP5 = ""
                            ExpTableStru.MDP6 = ""
                            ExpTableStru.MDP7 = ""
                            ExpTableStru.MDP8 = ""
                            ExpTableStru.MDP9 = ""
                            ExpTableStru.MDP10 = ""
                            ExpTableStru.MDS1 = ""
                            ExpTableStru.MDS2 = ""
                            ExpTableStru.MDS3 = ""
                            ExpTableStru.MDS4 = ""
                            ExpTableStru.MDS5 = ""
                            ExpTableStru.MDS6 = ""
                            ExpTableStru.MDS7 = ""
                            ExpTableStru.MDS8 = ""
                            ExpTableStru.MDS9 = ""
                            ExpTableStru.MDS10 = ""
                            ExpTableStru.MPIC = ""
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                            OPIC = 0
                            ExpOdrToHistory.CSPI = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        End If
                    End If
                Else
                    ' This branch loads this item's own row as it is and writes nothing back. A
                    ' null or zero price, rate or cost therefore shows as an empty box instead of
                    ' "0".
                    If Not IsDBNull(Rs3!HCRY) Then
                        Text40.Text = Rs3!HCRY
                    Else
                        Text40.Text = ""
                    End If
                    If Not IsDBNull(Rs3!HUP) And Rs3!HUP <> 0 Then
                        Text41.Text = Format(Rs3!HUP, "####0.0000")
                    Else
                        Text41.Text = ""
                    End If
                    If Not IsDBNull(Rs3!HUDTE) Then
                        Text42.Text = Rs3!HUDTE
                    Else
                        Text42.Text = ""
                    End If
                    If Not IsDBNull(Rs3!HQRAT) And Rs3!HQRAT <> 0 Then
                        Text43.Text = Format(Rs3!HQRAT, "#0.0000")
                    Else
                        Text43.Text = ""
                    End If
                    If Not IsDBNull(Rs3!HFCTY) Then
                        Text44.Text = Rs3!HFCTY
                    Else
                        Text44.Text = ""
                    End If
                    If Not IsDBNull(Rs3!HCOST) And Rs3!HCOST <> 0 Then
                        Text45.Text = Format(Rs3!HCOST, "#####0.000")
                    Else
                        Text45.Text = ""
                    End If
                    If Not IsDBNull(Rs3!HCDTE) Then
                        Text46.Text = Rs3!HCDTE
                    Else
                        Text46.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LCRY) Then
                        Text47.Text = Rs3!LCRY
                    Else
                        Text47.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LUP) And Rs3!LUP <> 0 Then
                        Text48.Text = Format(Rs3!LUP, "####0.0000")
                    Else
                        Text48.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LUDTE) Then
                        Text49.Text = Rs3!LUDTE
                    Else
                        Text49.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LQRAT) And Rs3!LQRAT <> 0 Then
                        Text410.Text = Format(Rs3!LQRAT, "#0.0000")
                    Else
                        Text410.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LFCTY) Then
                        Text411.Text = Rs3!LFCTY
                    Else
                        Text411.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LCOST) And Rs3!LCOST <> 0 Then
                        Text412.Text = Format(Rs3!LCOST, "#####0.000")
                    Else
                        Text412.Text = ""
                    End If
                    If Not IsDBNull(Rs3!LCDTE) Then
                        Text413.Text = Rs3!LCDTE
                    Else
                        Text413.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PCRY) Then
                        Text414.Text = Rs3!PCRY
                    Else
                        Text414.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PUP) And Rs3!PUP <> 0 Then
                        Text415.Text = Format(Rs3!PUP, "####0.0000")
                    Else
                        Text415.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PUDTE) Then
                        Text416.Text = Rs3!PUDTE
                    Else
                        Text416.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PQRAT) And Rs3!PQRAT <> 0 Then
                        Text417.Text = Format(Rs3!PQRAT, "#0.0000")
                    Else
                        Text417.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PFCTY) Then
                        Text418.Text = Rs3!PFCTY
                    Else
                        Text418.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PCOST) And Rs3!PCOST <> 0 Then
                        Text419.Text = Format(Rs3!PCOST, "#####0.000")
                    Else
                        Text419.Text = ""
                    End If
                    If Not IsDBNull(Rs3!PCDTE) Then
                        Text420.Text = Rs3!PCDTE
                    Else
                        Text420.Text = ""
                    End If
                    If Not IsDBNull(Rs3!SPMARKCSTM) Then
                        Text443.Text = Rs3!SPMARKCSTM
                    Else
                        Text443.Text = ""
                    End If
                    ' Here MMOUP and LastOdrNo come from this item's own row, not from another
                    ' item's row as in the copy branch.
                    MMOUP = Rs3!OUP
                    LastOdrNo = Rs3!ODRNBR

                    ' In this branch RT puts the barcode in Text141, not Text142.
                    If ProSinMdl01.CaseType = "RT" Then
                        If IsDBNull(Rs3!BARCODENBR) Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3!BARCODENBR
                        End If
                        If IsDBNull(Rs3!NCMNBR) Then
                            Text225.Text = ""
                        Else
                            Text225.Text = Rs3!NCMNBR
                        End If
                    End If

                    ' PIN is trimmed and mapped from null to empty, as in the copy branch, and
                    ' later appears in Text12.
                    If Not IsDBNull(Rs3!PINBR) Then
                        ExpTableStru.PIN = Trim(Rs3!PINBR)
                    Else
                        ExpTableStru.PIN = ""
                    End If
                    If Not IsDBNull(Rs3!DESP1) Then
                        ExpTableStru.MDP1 = Trim(Rs3!DESP1)
                    Else
                        ExpTableStru.MDP1 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP2) Then
                        ExpTableStru.MDP2 = Trim(Rs3!DESP2)
                    Else
                        ExpTableStru.MDP2 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP3) Then
                        ExpTableStru.MDP3 = Trim(Rs3!DESP3)
                    Else
                        ExpTableStru.MDP3 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP4) Then
                        ExpTableStru.MDP4 = Trim(Rs3!DESP4)
                    Else
                        ExpTableStru.MDP4 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP5) Then
                        ExpTableStru.MDP5 = Trim(Rs3!DESP5)
                    Else
                        ExpTableStru.MDP5 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP6) Then
                        ExpTableStru.MDP6 = Trim(Rs3!DESP6)
                    Else
                        ExpTableStru.MDP6 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP7) Then
                        ExpTableStru.MDP7 = Trim(Rs3!DESP7)
                    Else
                        ExpTableStru.MDP7 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP8) Then
                        ExpTableStru.MDP8 = Trim(Rs3!DESP8)
                    Else
                        ExpTableStru.MDP8 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP9) Then
                        ExpTableStru.MDP9 = Trim(Rs3!DESP9)
                    Else
                        ExpTableStru.MDP9 = ""
                    End If
                    If Not IsDBNull(Rs3!DESP10) Then
                        ExpTableStru.MDP10 = Trim(Rs3!DESP10)
                    Else
                        ExpTableStru.MDP10 = ""
                    End If
                    If ProSinMdl01.CaseType = "LAUREL" Then
                        If Not IsDBNull(Rs3!DES1) Then
                            ExpTableStru.MDS1 = Trim(Rs3!DES1)
                        Else
                            ExpTableStru.MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3!DES2) Then
                            ExpTableStru.MDS2 = Trim(Rs3!DES2)
                        Else
                            ExpTableStru.MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3!DES3) Then
                            ExpTableStru.MDS3 = Trim(Rs3!DES3)
                        Else
                            ExpTableStru.MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3!DES4) Then
                            ExpTableStru.MDS4 = Trim(Rs3!DES4)
                        Else
                            ExpTableStru.MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3!DES5) Then
                            ExpTableStru.MDS5 = Trim(Rs3!DES5)
                        Else
                            ExpTableStru.MDS5 = ""
                        End If
                        If Not IsDBNull(Rs3!DES6) Then
                            ExpTableStru.MDS6 = Trim(Rs3!DES6)
                        Else
                            ExpTableStru.MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3!DES7) Then
                            ExpTableStru.MDS7 = Trim(Rs3!DES7)
                        Else
                            ExpTableStru.MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3!DES8) Then
                            ExpTableStru.MDS8 = Trim(Rs3!DES8)
                        Else
                            ExpTableStru.MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3!DES9) Then
                            ExpTableStru.MDS9 = Trim(Rs3!DES9)
                        Else
                            ExpTableStru.MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3!DES10) Then
                            ExpTableStru.MDS10 = Trim(Rs3!DES10)
                        Else
                            ExpTableStru.MDS10 = ""
                        End If
                    End If
                    If Not IsDBNull(Rs3!PUP) And Rs3!PUP <> 0 Then
                        ExpTableStru.MQUP = Format(Rs3!PUP, "####0.0###")
                        OPUP = Rs3!PUP
                    Else
                        ExpTableStru.MQUP = ""
                        OPUP = 0
                    End If
                    If Not IsDBNull(Rs3!PCOST) And Rs3!PCOST <> 0 Then
                        ExpTableStru.MPIC = Format(Rs3!PCOST, "#####0.0##")
                        OPIC = Rs3!PCOST
                    Else
                        ExpTableStru.MPIC = ""
                        OPIC = 0
                    End If
                    ' As above, a PPINO that is blank after trimming gives an empty CSPI.
                    If Not IsDBNull(Rs3!PPINO) And Trim(Rs3!PPINO.Value) <> "" Then
                        ExpOdrToHistory.CSPI = Rs3!PPINO
                    Else
                        ExpOdrToHistory.CSPI = ""
                    End If

                    ' In this branch MFA and OMFA receive PFCTY untrimmed, while the copy branch
                    ' trims it. A code stored with trailing spaces keeps them in OMFA here.
                    If Not IsDBNull(Rs3!PFCTY) And Trim(Rs3!PFCTY.Value) <> "" Then
                        ExpTableStru.MFA = Rs3!PFCTY
                        OMFA = Rs3!PFCTY
                        'Connection
                        ConnFctyTbl()
                        ' The factory row is again looked up by the typed item number, not by the
                        ' PFCTY code just read.
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            If Not IsDBNull(Rs8!FCTYNBR) Then
                                ExpTableStru.FNBR = Rs8!FCTYNBR.Value
                            Else
                                ExpTableStru.FNBR = ""
                            End If
                            If Not IsDBNull(Rs8!NOWPRC) And Rs8!NOWPRC <> 0 Then
                                ExpTableStru.MC = ((Format(Rs8!NOWPRC, "#####0.0##")))
                            Else
                                ExpTableStru.MC = ""
                            End If
                            If Not IsDBNull(Rs8!MEA) And Rs8!MEA <> 0 Then
                                If ExpTableStru.FRTCAC = "2" Then
                                    ExpTableStru.MMEA = Format(Rs8!MEA, "0.0####")
                                Else
                                    ExpTableStru.MMEA = Format(Rs8!MEA, "#0.0###")
                                End If
                            Else
                                ExpTableStru.MMEA = ""
                            End If
                            If Not IsDBNull(Rs8!QNTY) And Rs8!QNTY.Value <> 0 Then
                                ExpTableStru.MPQ = Format(Rs8!QNTY.Value, "#####")
                            Else
                                ExpTableStru.MPQ = ""
                            End If
                            If Not IsDBNull(Rs8!PACK) And Rs8!PACK <> 0 Then
                                ExpTableStru.MCFT = Format(Rs8!PACK, "##0.00")
                            Else
                                ExpTableStru.MCFT = ""
                            End If
                            If Not IsDBNull(Rs8!NW) And Rs8!NW <> 0 Then
                                ExpTableStru.MNW = Format(Rs8!NW, "##0.00")
                            Else
                                ExpTableStru.MNW = ""
                            End If
                            If Not IsDBNull(Rs8!GW) And Rs8!GW <> 0 Then
                                ExpTableStru.MGW = Format(Rs8!GW, "##0.00")
                            Else
                                ExpTableStru.MGW = ""
                            End If
                        End If
                        ' Conn8 is also closed unless GoVer is LOCAL or AZURE. In those two modes
                        ' only Rs8 is closed.
                        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                        ' Cost and price blanks are zeroed here, but MMEA is zeroed only inside
                        ' the guarded block below.
                        If Trim(ExpTableStru.MPIC) = "" Then
                            ExpTableStru.OPFT = 0
                            ExpTableStru.MPIC = 0
                        End If
                        If Trim(ExpTableStru.MQUP) = "" Then
                            ExpTableStru.MQUP = 0
                        End If
                        If CDbl(ExpTableStru.MPIC) <> 0 And CDbl(ExpTableStru.MQUP) <> 0 Then
                            If Trim(ExpTableStru.MMEA) = "" Then
                                ExpTableStru.MMEA = 0
                            End If
                            ' These four formulas are identical to those in the copy branch. A
                            ' change to one set must be repeated in the other, or the same numbers
                            ' will give different margins depending on which branch ran.
                            If ExpTableStru.MCAC = "1" Then
                                ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                            Else
                                If ExpTableStru.MCAC = "2" Then
                                    ExpTableStru.OPFT = (((CDbl(ExpTableStru.MQUP) / (1 + (ExpTableStru.MINS))) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT))) * 100 / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                Else
                                    If ExpTableStru.MCAC = "3" Then
                                        ExpTableStru.OPFT = (((CDbl(ExpTableStru.MQUP) / (1 + (ExpTableStru.MINS))) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT))) * 100 / ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))
                                    Else
                                        ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) * (1 - ExpTableStru.MINS)) - (((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA))))) / CDbl(ExpTableStru.MQUP) * 100
                                    End If
                                End If
                            End If
                        Else
                            ' OPFT is 0 whenever cost or quoted price is zero, as in the copy
                            ' branch.
                            ExpTableStru.OPFT = 0
                        End If
                    Else
                        ' With no factory code, the factory fields and OPFT are cleared. MPIC and
                        ' MQUP stay as loaded, so they can still be empty strings at the end of
                        ' the method.
                        OMFA = ""
                        ExpTableStru.FNBR = ""
                        ExpTableStru.MC = ""
                        ExpTableStru.MMEA = ""
                        ExpTableStru.MPQ = ""
                        ExpTableStru.MCFT = ""
                        ExpTableStru.MNW = ""
                        ExpTableStru.MGW = ""
                        ExpTableStru.OPFT = 0
                    End If
                End If
            Else
                ' The customer row could not be fetched again by its NBR, so the history boxes and
                ' derived fields are cleared.
                For fz As Integer = 0 To 20
                    ' This path runs when a customer hit could not be found again by its NBR. It
                    ' clears the same boxes and derived fields as the no-match path below.
                    Me.Panel4.Controls("Text4" & fz).Text = ""
                Next fz
                If ProSinMdl01.CaseType = "RT" Then
                    Text141.Text = ""
                    Text225.Text = ""
                End If
                Text143.Text = ""
                OMFA = ""
                ExpTableStru.PIN = ""
                ExpTableStru.MDP1 = ""
                ExpTableStru.MDP2 = ""
                ExpTableStru.MDP3 = ""
                ExpTableStru.MDP4 = ""
                ExpTableStru.MDP5 = ""
                ExpTableStru.MDP6 = ""
                ExpTableStru.MDP7 = ""
                ExpTableStru.MDP8 = ""
                ExpTableStru.MDP9 = ""
                ExpTableStru.MDP10 = ""
                ExpTableStru.MDS1 = ""
                ExpTableStru.MDS2 = ""
                ExpTableStru.MDS3 = ""
                ExpTableStru.MDS4 = ""
                ExpTableStru.MDS5 = ""
                ExpTableStru.MDS6 = ""
                ExpTableStru.MDS7 = ""
                ExpTableStru.MDS8 = ""
                ExpTableStru.MDS9 = ""
                ExpTableStru.MDS10 = ""
                ExpTableStru.MPIC = ""
                ExpTableStru.MQUP = ""
                OPUP = 0
                OPIC = 0
                ExpOdrToHistory.CSPI = ""
                ExpTableStru.FNBR = ""
                ExpTableStru.MC = ""
                ExpTableStru.MMEA = ""
                ExpTableStru.MPQ = ""
                ExpTableStru.MCFT = ""
                ExpTableStru.MNW = ""
                ExpTableStru.MGW = ""
            End If
        Else
            ' No customer row matched by item, company or PI number, so the form and all derived
            ' fields start empty.
            For fz As Integer = 0 To 20
                ' With no customer row, every history box and derived field starts empty, so the
                ' master stage fills Text12 and Text13 with empty PIN and FNBR.
                Me.Panel4.Controls("Text4" & fz).Text = ""
            Next fz
            If ProSinMdl01.CaseType = "RT" Then
                Text141.Text = ""
                Text225.Text = ""
            End If
            Text143.Text = ""
            OMFA = ""
            ExpTableStru.PIN = ""
            ExpTableStru.MDP1 = ""
            ExpTableStru.MDP2 = ""
            ExpTableStru.MDP3 = ""
            ExpTableStru.MDP4 = ""
            ExpTableStru.MDP5 = ""
            ExpTableStru.MDP6 = ""
            ExpTableStru.MDP7 = ""
            ExpTableStru.MDP8 = ""
            ExpTableStru.MDP9 = ""
            ExpTableStru.MDP10 = ""
            ExpTableStru.MDS1 = ""
            ExpTableStru.MDS2 = ""
            ExpTableStru.MDS3 = ""
            ExpTableStru.MDS4 = ""
            ExpTableStru.MDS5 = ""
            ExpTableStru.MDS6 = ""
            ExpTableStru.MDS7 = ""
            ExpTableStru.MDS8 = ""
            ExpTableStru.MDS9 = ""
            ExpTableStru.MDS10 = ""
            ExpTableStru.MPIC = ""
            ExpTableStru.MQUP = ""
            OPUP = 0
            OPIC = 0
            ExpOdrToHistory.CSPI = ""
            ExpTableStru.FNBR = ""
            ExpTableStru.MC = ""
            ExpTableStru.MMEA = ""
            ExpTableStru.MPQ = ""
            ExpTableStru.MCFT = ""
            ExpTableStru.MNW = ""
            ExpTableStru.MGW = ""
            MMOUP = 0
            LastOdrNo = ""
        End If

        ' The master is searched by item number, then by company number from TxtNbr1. If both
        ' miss, the typed item number is tried as a company number; when that hits, it is copied
        ' into TxtNbr1.
        RsAuto.Requery()
        ' The master is searched again with Trim applied to the item number. ChkNbr switches from
        ' the customer row's NBR to the master's company number, because the customer stage is
        ' finished.
        RsAuto.Index = "NBR"
        RsAuto.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
        If Not RsAuto.EOF Then
            ' On an NBR hit, ChkNbr takes the row's OURNBR, so the confirming seek below runs on
            ' the company-number index.
            ChkNbr = Trim(RsAuto!OURNBR)
            ALLDO = "Y"
        Else
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            ' The company number typed in TxtNbr1 is the second chance, used when no master row
            ' has the typed item number as its NBR.
            RsAuto.Seek(Trim(TxtNbr1.Text), SeekEnum.adSeekFirstEQ)
            If Not RsAuto.EOF Then
                ChkNbr = Trim(RsAuto!OURNBR)
                ALLDO = "Y"
            Else
                ' This third attempt changes Index without a Requery first, unlike the other
                ' lookups.
                RsAuto.Index = "OURNBR"
                ' For example, TxtNbr0 "C200" with no master NBR "C200" but a master row whose
                ' OURNBR is "C200" is a hit here. TxtNbr1 then shows "C200" as well.
                RsAuto.Seek(Trim(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
                If Not RsAuto.EOF Then
                    ChkNbr = Trim(RsAuto!OURNBR)
                    TxtNbr1.Text = Trim(TxtNbr0.Text)
                    ALLDO = "Y"
                Else
                    ' ALLDO "N" sends control to the outer Else, which treats the item as new.
                    ChkNbr = ""
                    ALLDO = "N"
                End If
            End If
        End If
        ' CHK is "OLDITEM" only when the master row is found again by its company number.
        ' Otherwise it is "NEWITEM".
        If ALLDO = "Y" Then
            ' CHK is set before the confirming seek. It is replaced with "NEWITEM" if that seek
            ' misses.
            CHK = "OLDITEM"
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            ' With duplicate company numbers, this seek lands on the first master row carrying
            ' ChkNbr, which need not be the row matched by NBR. For example, rows "A1" and "A2"
            ' both hold "C200". Typing "A2" gives ChkNbr "C200", and the brand and description
            ' fields may then come from "A1".
            RsAuto.Seek(ChkNbr, SeekEnum.adSeekFirstEQ)
            If Not RsAuto.EOF Then
                ' Text10 keeps the item number as typed, while MNBR is trimmed. " A1 " shows as "
                ' A1 " but is stored as "A1".
                Text10.Text = TxtNbr0.Text
                Text11.Text = RsAuto!OURNBR
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = Trim(Text11.Text)
                ' PIN and FNBR come from the customer and factory stages above. They are empty
                ' when those stages found nothing.
                Text12.Text = ExpTableStru.PIN
                Text13.Text = ExpTableStru.FNBR
                ' BRAND, MODELA, MODELB, YEA and UNIT go to Text14 to Text17 and Text19. Text18 is
                ' not assigned for an existing item, and the new-item loop clears it.
                If Not IsDBNull(RsAuto!BRAND) Then
                    Text14.Text = Trim(RsAuto!BRAND)
                Else
                    Text14.Text = ""
                End If
                If Not IsDBNull(RsAuto!MODELA) Then
                    Text15.Text = Trim(RsAuto!MODELA)
                Else
                    Text15.Text = ""
                End If
                If Not IsDBNull(RsAuto!MODELB) Then
                    Text16.Text = Trim(RsAuto!MODELB)
                Else
                    Text16.Text = ""
                End If
                If Not IsDBNull(RsAuto!YEA) Then
                    Text17.Text = Trim(RsAuto!YEA)
                Else
                    Text17.Text = ""
                End If
                If Not IsDBNull(RsAuto!UNIT) Then
                    Text19.Text = Trim(RsAuto!UNIT)
                Else
                    Text19.Text = ""
                End If
                If Not IsDBNull(RsAuto!SPMARK.Value) Then
                    Text142.Text = Trim(RsAuto!SPMARK.Value)
                Else
                    Text142.Text = ""
                End If
                ' LAUREL items found in the customer table show the customer's descriptions. Every
                ' other case shows the master's DES1 to DES10.
                If CSDO = "Y" And ProSinMdl01.CaseType = "LAUREL" Then
                    Text120.Text = ExpTableStru.MDS1
                    Text121.Text = ExpTableStru.MDS2
                    Text122.Text = ExpTableStru.MDS3
                    Text123.Text = ExpTableStru.MDS4
                    Text124.Text = ExpTableStru.MDS5
                    Text125.Text = ExpTableStru.MDS6
                    Text126.Text = ExpTableStru.MDS7
                    Text127.Text = ExpTableStru.MDS8
                    Text128.Text = ExpTableStru.MDS9
                    Text129.Text = ExpTableStru.MDS10
                Else
                    ' The master's descriptions are used for every case type except LAUREL with a
                    ' customer hit. Non-LAUREL types, including STB, show these even when MDS1 to
                    ' MDS10 were loaded.
                    If Not IsDBNull(RsAuto!DES1) Then
                        Text120.Text = Trim(RsAuto!DES1)
                    Else
                        Text120.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES2) Then
                        Text121.Text = Trim(RsAuto!DES2)
                    Else
                        Text121.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES3) Then
                        Text122.Text = Trim(RsAuto!DES3)
                    Else
                        Text122.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES4) Then
                        Text123.Text = Trim(RsAuto!DES4)
                    Else
                        Text123.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES5) Then
                        Text124.Text = Trim(RsAuto!DES5)
                    Else
                        Text124.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES6) Then
                        Text125.Text = Trim(RsAuto!DES6)
                    Else
                        Text125.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES7) Then
                        Text126.Text = Trim(RsAuto!DES7)
                    Else
                        Text126.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES8) Then
                        Text127.Text = Trim(RsAuto!DES8)
                    Else
                        Text127.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES9) Then
                        Text128.Text = Trim(RsAuto!DES9)
                    Else
                        Text128.Text = ""
                    End If
                    If Not IsDBNull(RsAuto!DES10) Then
                        Text129.Text = Trim(RsAuto!DES10)
                    Else
                        Text129.Text = ""
                    End If
                End If
            Else
                ' For a new item, Text442 to Text486 are cleared. The company and PI number boxes
                ' default to the item number when left blank.
                CHK = "NEWITEM"
                ' The range covers Text442 to Text486, so Text443, filled from SPMARKCSTM in the
                ' customer stage, is emptied again for a new item.
                For fz As Integer = 42 To 86
                    Me.Panel4.Controls("Text4" & fz).Text = ""
                Next fz
                Text10.Text = TxtNbr0.Text
                If Trim(TxtNbr1.Text) = "" Then
                    ' For example, TxtNbr0 "A1" with TxtNbr1 blank gives Text11 "A1". With TxtNbr1
                    ' "C200", Text11 is "C200".
                    Text11.Text = TxtNbr0.Text
                Else
                    Text11.Text = TxtNbr1.Text
                End If

                ' For a new item, Text12 takes TxtNbr2 or the item number, not ExpTableStru.PIN,
                ' even when the customer stage found a PI number.
                If Trim(TxtNbr2.Text) = "" Then
                    Text12.Text = TxtNbr0.Text
                Else
                    Text12.Text = TxtNbr2.Text
                End If
                ' Text13 to Text19 and Text120 to Text129 are looked up in the form's own
                ' Controls. They must be direct children of the form, or the lookup returns
                ' Nothing.
                For fx As Integer = 3 To 9
                    ' Text13 is in this range, so a factory number found in the factory stage is
                    ' not shown for a new item, although FNBR still holds it.
                    Me.Controls("Text1" & fx).Text = ""
                Next fx
                ' The default profit MPFT is placed into Text110 between the two clearing loops,
                ' so neither loop erases it.
                Text110.Text = ExpTableStru.MPFT
                For fx As Integer = 20 To 29
                    Me.Controls("Text1" & fx).Text = ""
                Next fx
                ' MNBR and MON are taken from the boxes just filled and trimmed, matching the
                ' existing-item path.
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = Trim(Text11.Text)
            End If
        Else
            ' This block repeats the new-item block above line for line. The two must be kept in
            ' step, because which one runs depends only on whether the first or the confirming
            ' master seek missed.
            CHK = "NEWITEM"
            For fz As Integer = 42 To 86
                Me.Panel4.Controls("Text4" & fz).Text = ""
            Next fz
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
            For fx As Integer = 3 To 9
                Me.Controls("Text1" & fx).Text = ""
            Next fx
            Text110.Text = ExpTableStru.MPFT
            For fx As Integer = 20 To 29
                Me.Controls("Text1" & fx).Text = ""
            Next fx
            ExpTableStru.MNBR = Trim(Text10.Text)
            ExpTableStru.MON = Trim(Text11.Text)
        End If
        ' Factory, cost, factory price and quoted price pass through Text60 to Text63 and back
        ' into ExpTableStru. MFA always ends up equal to the PFCTY box, whichever branch ran.
        Text60.Text = Text418.Text
        ' MPIC may be a formatted number, "0" or empty. With a factory code, a blank cost was
        ' turned into 0 and shows as "0"; with no factory code it stays empty. MQUP behaves the
        ' same way in Text63.
        Text61.Text = ExpTableStru.MPIC
        Text62.Text = ExpTableStru.MC
        Text63.Text = ExpTableStru.MQUP
        ' Reading the boxes back leaves ExpTableStru holding the same strings the form shows for
        ' factory, cost, factory price and quoted price.
        ExpTableStru.MFA = Text60.Text
        ExpTableStru.MPIC = Text61.Text
        ExpTableStru.MC = Text62.Text
        ExpTableStru.MQUP = Text63.Text
        ' Text111 to Text114 receive trimmed copies of quoted price, factory, cost and factory
        ' price, in that order. They are set before LodQtTextAdd is called.
        Text111.Text = Trim(Text63.Text)
        Text112.Text = Trim(Text60.Text)
        Text113.Text = Trim(Text61.Text)
        Text114.Text = Trim(Text62.Text)
        ' LodQtTextAdd runs last, after every box and ExpTableStru field above has been set.
        LodQtTextAdd()


    End Sub


End Class
