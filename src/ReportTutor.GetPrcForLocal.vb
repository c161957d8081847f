' Loads pricing, description and supplier data for the item number typed in TxtNbr0. It puts that
' data into the form's text boxes and into the ExpTableStru fields, and checks a per-customer
' record set against a master record set as it goes. GetPrcForLocal first warns about a duplicate
' in Rs1, reads the master company number from RsAuto, and finds the customer row in Rs3 by item,
' company or PINBR number. If the customer row's company number differs from the master one,
' prices are taken from the Rs3 row that carries the master number and written back onto the
' customer row; otherwise the customer row is simply loaded. Supplier figures come from Rs8, and a
' profit percentage OPFT is worked out from price, cost, rate, insurance and freight. A second
' RsAuto lookup then fills the header boxes, sets CHK to OLDITEM or NEWITEM, and the summary boxes
' are set before LodQtTextAdd is called.
Imports System.Convert
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads TxtNbr0, TxtNbr1 and TxtNbr2 and writes to many form boxes, ExpTableStru,
    ''' ExpOdrToHistory.CSPI and the fields OPUP, OPIC, OMFA, MMOUP, LastOdrNo, CHK, CSDO, ALLDO,
    ''' ChkNbr and MDBCHKON. The customer pass must run before the second RsAuto lookup, because
    ''' Text12 and Text13 are filled there from ExpTableStru.PIN and FNBR, which only the customer
    ''' pass sets.
    ''' </summary>
    Sub GetPrcForLocal()
        Call ControlHide()
        ' Requery re-runs the record set's query, so the Seek below works on current rows and not
        ' on a stale snapshot. The same Requery, Index, Seek order is used before every lookup in
        ' this method.
        Rs1.Requery()

        Rs1.Index = "NBR"
        ' Seek looks for an exact key on the NBR index using the raw text of TxtNbr0, and EOF
        ' tells whether a row was found.
        Rs1.Seek(TxtNbr0.Text)
        If Rs1.EOF = False Then
            ' When the item number already exists in Rs1, the user only gets a message showing
            ' that row's ITMREC value and asking them to make a note. Processing goes on either
            ' way.
            MsgBox("此編號 " + TxtNbr0.Text + " 與 " & Rs1.Fields("ITMREC").Value & " 筆編號相同 !! 請做記錄 ")
        End If
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(TxtNbr0.Text)
        ' MDBCHKON holds the company number from the master set for this item. The mismatch check
        ' further down treats it as the reference value.
        If RsAuto.EOF = False Then
            MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
        Else
            ' With no master row, MDBCHKON is empty. Any customer row whose OURNBR is not blank
            ' will then count as a mismatch at the comparison below.
            MDBCHKON = ""
        End If
        ' The customer row is found in up to three steps: by NBR with TxtNbr0, then by OURNBR with
        ' TxtNbr1, then by PINBR with TxtNbr2. The first hit sets ChkNbr to that row's NBR, CSTMON
        ' to its OURNBR, and CSDO to "Y".
        Rs3.Requery()
        Rs3.Index = "NBR"
        Rs3.Seek(Trim(TxtNbr0.Text))
        If Rs3.EOF = False Then
            ChkNbr = Trim(Rs3.Fields("NBR").Value)
            CSTMON = Trim(Rs3.Fields("OURNBR").Value)
            CSDO = "Y"
        Else
            ' The index is changed to OURNBR, so this second attempt matches the company number in
            ' TxtNbr1 rather than the item number.
            Rs3.Requery()
            Rs3.Index = "OURNBR"
            Rs3.Seek(Trim(TxtNbr1.Text))
            If Rs3.EOF = False Then
                ChkNbr = Trim(Rs3.Fields("NBR").Value)
                CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                CSDO = "Y"
            Else

                ' The third attempt runs only when TxtNbr2 is not blank. A blank TxtNbr2 goes
                ' straight to the not-found values, with CSDO set to "N".
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.Index = "PINBR"
                    Rs3.Seek(Trim(TxtNbr2.Text))
                    If Rs3.EOF = False Then
                        ChkNbr = Trim(Rs3.Fields("NBR").Value)
                        CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                        CSDO = "Y"
                    Else
                        ' Nothing matched on any of the three keys. ChkNbr and CSTMON are emptied
                        ' and CSDO becomes "N", which sends control to the clearing branch near
                        ' the end of the customer pass.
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

        ' The row is looked up again by NBR using ChkNbr. Whichever index found it, the current
        ' row is now the customer row itself, and later write-backs also locate it by ChkNbr.
        If CSDO = "Y" Then
            Rs3.Requery()
            Rs3.Index = "NBR"
            Rs3.Seek(Trim(ChkNbr))
            If Rs3.EOF = False Then
                ' The customer row's trimmed OURNBR is compared with the master number. For
                ' example, customer OURNBR "A100" and MDBCHKON "A100" take the plain load branch
                ' further down, while "A100" against "B200" or against an empty MDBCHKON takes
                ' this mismatch branch.
                If Trim(Rs3.Fields("OURNBR").Value) <> MDBCHKON Then
                    ' The message says the company number in the customer file differs from the
                    ' one in the master file, that the master file governs, and that the record
                    ' must be cleared and merged again. It is shown before the values are
                    ' corrected.
                    MsgBox("此客戶檔所存的公司編號是 " + CSTMON + " 與總檔所存的公司編號 " + MDBCHKON + " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    ' This seeks the row whose OURNBR equals the master number. It may not be the
                    ' customer row found earlier, and its price history is what gets copied onto
                    ' the customer row.
                    Rs3.Seek(MDBCHKON)
                    If Rs3.EOF = False Then
                        ExpTableStru.PIN = Rs3.Fields("PINBR").Value
                        ' The H, L and P groups each hold a currency, unit price, price date,
                        ' rate, factory, cost and cost date, and are shown in Text40 through
                        ' Text420. In this branch a null or zero number becomes 0 rather than
                        ' empty text, so the CDbl calls in the write-back below always get a
                        ' numeric string.
                        If IsDBNull(Rs3.Fields("HCRY").Value) = False Then
                            Text40.Text = Rs3.Fields("HCRY").Value
                        Else
                            Text40.Text = ""
                        End If
                        If IsDBNull(Rs3.Fields("HUP").Value) = False AndAlso Rs3.Fields("HUP").Value <> 0 Then
                            ' A unit price such as 12.5 is shown as "12.5000", because the pattern
                            ' always keeps four decimals. Rate fields use "#0.0000" and cost
                            ' fields use "#####0.000".
                            Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                        Else
                            Text41.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("HUDTE").Value) = False Then
                            Text42.Text = Rs3.Fields("HUDTE").Value
                        Else
                            ' A missing price date is stored as 0 in the text box. The same 0 is
                            ' then written back into the date column of the customer row.
                            Text42.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("HQRAT").Value) = False AndAlso Rs3.Fields("HQRAT").Value <> 0 Then
                            Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text43.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("HFCTY").Value) = False Then
                            Text44.Text = Rs3.Fields("HFCTY").Value
                        Else
                            Text44.Text = ""
                        End If
                        If IsDBNull(Rs3.Fields("HCOST").Value) = False AndAlso Rs3.Fields("HCOST").Value <> 0 Then
                            Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000")
                        Else
                            Text45.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("HCDTE").Value) = False Then
                            Text46.Text = Rs3.Fields("HCDTE").Value
                        Else
                            Text46.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("LCRY").Value) = False Then
                            Text47.Text = Rs3.Fields("LCRY").Value
                        Else
                            Text47.Text = ""
                        End If
                        If IsDBNull(Rs3.Fields("LUP").Value) = False AndAlso Rs3.Fields("LUP").Value <> 0 Then
                            Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                        Else
                            Text48.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("LUDTE").Value) = False Then
                            Text49.Text = Rs3.Fields("LUDTE").Value
                        Else
                            Text49.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("LQRAT").Value) = False AndAlso Rs3.Fields("LQRAT").Value <> 0 Then
                            Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                        Else
                            Text410.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("LFCTY").Value) = False Then
                            Text411.Text = Rs3.Fields("LFCTY").Value
                        Else
                            Text411.Text = ""
                        End If
                        If IsDBNull(Rs3.Fields("LCOST").Value) = False AndAlso Rs3.Fields("LCOST").Value <> 0 Then
                            Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000")
                        Else
                            Text412.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("LCDTE").Value) = False Then
                            Text413.Text = Rs3.Fields("LCDTE").Value
                        Else
                            Text413.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("PCRY").Value) = False Then
                            Text414.Text = Rs3.Fields("PCRY").Value
                        Else
                            Text414.Text = ""
                        End If
                        If IsDBNull(Rs3.Fields("PUP").Value) = False AndAlso Rs3.Fields("PUP").Value <> 0 Then
                            Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                        Else
                            Text415.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("PUDTE").Value) = False Then
                            Text416.Text = Rs3.Fields("PUDTE").Value
                        Else
                            Text416.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("PQRAT").Value) = False AndAlso Rs3.Fields("PQRAT").Value <> 0 Then
                            Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text417.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("PFCTY").Value) = False Then
                            Text418.Text = Rs3.Fields("PFCTY").Value
                        Else
                            Text418.Text = ""
                        End If
                        If IsDBNull(Rs3.Fields("PCOST").Value) = False AndAlso Rs3.Fields("PCOST").Value <> 0 Then
                            Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000")
                        Else
                            Text419.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("PCDTE").Value) = False Then
                            Text420.Text = Rs3.Fields("PCDTE").Value
                        Else
                            Text420.Text = 0
                        End If
                        If IsDBNull(Rs3.Fields("SPMARKCSTM").Value) = False Then
                            ' SPMARKCSTM goes into Text443, which lies outside the Text40 to
                            ' Text420 block cleared by the 0 to 20 loops. It is cleared only by
                            ' the 42 to 86 loop in the new-item path.
                            Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            Text443.Text = ""
                        End If

                        ' MMOUP and LastOdrNo are taken straight from the OUP and ODRNBR columns
                        ' of this row. Every clearing branch resets them to 0 and to empty text.
                        MMOUP = Rs3.Fields("OUP").Value
                        LastOdrNo = Rs3.Fields("ODRNBR").Value
                        ' The bar-code and NCMNBR boxes are filled only for case type "RT". For
                        ' other case types Text141 and Text225 are left unchanged.
                        If ProSinMdl01.CaseType = "RT" Then
                            If IsDBNull(Rs3.Fields("BARCODENBR").Value) Then
                                Text141.Text = ""
                            Else
                                Text141.Text = Rs3.Fields("BARCODENBR").Value
                            End If
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3.Fields("NCMNBR").Value
                            End If
                        End If

                        ' PIN and the ten Chinese description fields MDP1 to MDP10 are always
                        ' refreshed from this row, trimmed, with null becoming empty text.
                        If IsDBNull(Rs3.Fields("PINBR").Value) = False Then
                            ExpTableStru.PIN = Trim(Rs3.Fields("PINBR").Value)
                        Else
                            ExpTableStru.PIN = ""
                        End If
                        '中文品名一
                        If IsDBNull(Rs3.Fields("DESP1").Value) = False Then
                            ExpTableStru.MDP1 = Trim(Rs3.Fields("DESP1").Value)
                        Else
                            ExpTableStru.MDP1 = ""
                        End If
                        '中文品名二
                        If IsDBNull(Rs3.Fields("DESP2").Value) = False Then
                            ExpTableStru.MDP2 = Trim(Rs3.Fields("DESP2").Value)
                        Else
                            ExpTableStru.MDP2 = ""
                        End If
                        '中文品名三
                        If IsDBNull(Rs3.Fields("DESP3").Value) = False Then
                            ExpTableStru.MDP3 = Trim(Rs3.Fields("DESP3").Value)
                        Else
                            ExpTableStru.MDP3 = ""
                        End If
                        '中文品名四
                        If IsDBNull(Rs3.Fields("DESP4").Value) = False Then
                            ExpTableStru.MDP4 = Trim(Rs3.Fields("DESP4").Value)
                        Else
                            ExpTableStru.MDP4 = ""
                        End If
                        '中文品名五
                        If IsDBNull(Rs3.Fields("DESP5").Value) = False Then
                            ExpTableStru.MDP5 = Trim(Rs3.Fields("DESP5").Value)
                        Else
                            ExpTableStru.MDP5 = ""
                        End If
                        '中文品名六
                        If IsDBNull(Rs3.Fields("DESP6").Value) = False Then
                            ExpTableStru.MDP6 = Trim(Rs3.Fields("DESP6").Value)
                        Else
                            ExpTableStru.MDP6 = ""
                        End If
                        '中文品名七
                        If IsDBNull(Rs3.Fields("DESP7").Value) = False Then
                            ExpTableStru.MDP7 = Trim(Rs3.Fields("DESP7").Value)
                        Else
                            ExpTableStru.MDP7 = ""
                        End If
                        '中文品名八
                        If IsDBNull(Rs3.Fields("DESP8").Value) = False Then
                            ExpTableStru.MDP8 = Trim(Rs3.Fields("DESP8").Value)
                        Else
                            ExpTableStru.MDP8 = ""
                        End If
                        '中文品名九
                        If IsDBNull(Rs3.Fields("DESP9").Value) = False Then
                            ExpTableStru.MDP9 = Trim(Rs3.Fields("DESP9").Value)
                        Else
                            ExpTableStru.MDP9 = ""
                        End If
                        '中文品名十
                        If IsDBNull(Rs3.Fields("DESP10").Value) = False Then
                            ExpTableStru.MDP10 = Trim(Rs3.Fields("DESP10").Value)
                        Else
                            ExpTableStru.MDP10 = ""
                        End If

                        '英文品名一
                        If ProSinMdl01.CaseType = "LAUREL" Or ProSinMdl01.CaseType = "STB" Then
                            ' English descriptions MDS1 to MDS10 are read from this row only for
                            ' case types LAUREL and STB. For any other case type the MDS fields
                            ' keep whatever values ExpTableStru already held.
                            If IsDBNull(Rs3.Fields("DES1").Value) = False Then
                                ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                            Else
                                ExpTableStru.MDS1 = ""
                            End If
                            '英文品名二
                            If IsDBNull(Rs3.Fields("DES2").Value) = False Then
                                ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                            Else
                                ExpTableStru.MDS2 = ""
                            End If
                            '英文品名三
                            If IsDBNull(Rs3.Fields("DES3").Value) = False Then
                                ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                            Else
                                ExpTableStru.MDS3 = ""
                            End If
                            '英文品名四
                            If IsDBNull(Rs3.Fields("DES4").Value) = False Then
                                ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                            Else
                                ExpTableStru.MDS4 = ""
                            End If
                            '英文品名五
                            If IsDBNull(Rs3.Fields("DES5").Value) = False Then
                                ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                            Else
                                ExpTableStru.MDS5 = ""
                            End If
                            '英文品名六
                            If IsDBNull(Rs3.Fields("DES6").Value) = False Then
                                ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                            Else
                                ExpTableStru.MDS6 = ""
                            End If
                            '英文品名七
                            If IsDBNull(Rs3.Fields("DES7").Value) = False Then
                                ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                            Else
                                ExpTableStru.MDS7 = ""
                            End If
                            '英文品名八
                            If IsDBNull(Rs3.Fields("DES8").Value) = False Then
                                ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                            Else
                                ExpTableStru.MDS8 = ""
                            End If
                            '英文品名九
                            If IsDBNull(Rs3.Fields("DES9").Value) = False Then
                                ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                            Else
                                ExpTableStru.MDS9 = ""
                            End If
                            '英文品名十
                            If IsDBNull(Rs3.Fields("DES10").Value) = False Then
                                ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                            Else
                                ExpTableStru.MDS10 = ""
                            End If
                        End If
                        ' MQUP is the formatted P unit price, and OPUP keeps the raw number. With
                        ' the pattern "####0.0###", 3 becomes "3.0" and 12.34567 becomes
                        ' "12.3457". A null or zero price leaves MQUP empty and OPUP at 0.
                        If IsDBNull(Rs3.Fields("PUP").Value) = False AndAlso Rs3.Fields("PUP").Value <> 0 Then
                            ExpTableStru.MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                            OPUP = Rs3.Fields("PUP").Value
                        Else
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                        End If
                        If IsDBNull(Rs3.Fields("PCOST").Value) = False AndAlso Rs3.Fields("PCOST").Value <> 0 Then
                            ' MPIC is the formatted P cost, and OPIC keeps the raw value. The
                            ' pattern "#####0.0##" turns 7 into "7.0" and 12.3456 into "12.346".
                            ExpTableStru.MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                            OPIC = Rs3.Fields("PCOST").Value
                        Else
                            ExpTableStru.MPIC = ""
                            OPIC = 0
                        End If
                        ' CSPI is copied only when PPINO is not null and not blank. Otherwise it
                        ' is emptied so that no value from a previous item is carried over.
                        If IsDBNull(Rs3.Fields("PPINO").Value) = False AndAlso Trim(Rs3.Fields("PPINO").Value) <> "" Then
                            ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If
                        ' A non-blank P factory means supplier data is loaded and a profit figure
                        ' is computed. A blank one goes to the else branch, which empties the
                        ' supplier fields and sets OPFT to 0.
                        If IsDBNull(Rs3.Fields("PFCTY").Value) = False AndAlso Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                            ExpTableStru.MFA = Trim(Rs3.Fields("PFCTY").Value)
                            OMFA = Trim(Rs3.Fields("PFCTY").Value)
                            '原廠商 Supplier
                            Call ConnFctyTbl()
                            ' After ConnFctyTbl, Rs8 is searched on its NBR index with the item
                            ' number from TxtNbr0, not with the factory code. If no row matches,
                            ' FNBR, MC, MMEA, MPQ, MCFT, MNW and MGW are not touched in this
                            ' branch.
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            Rs8.Seek(Trim(TxtNbr0.Text))
                            If Rs8.EOF = False Then
                                If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                    ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                                Else
                                    ExpTableStru.FNBR = ""
                                End If
                                '單價 Price per unit
                                If IsDBNull(Rs8.Fields("NOWPRC").Value) = False AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
                                    ' NOWPRC is the supplier unit price held in MC. A zero or null
                                    ' price gives empty text, in the same way as the other Rs8
                                    ' fields.
                                    ExpTableStru.MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                                Else
                                    ExpTableStru.MC = ""
                                End If
                                '尺寸
                                If IsDBNull(Rs8.Fields("MEA").Value) = False AndAlso Rs8.Fields("MEA").Value <> 0 Then
                                    ' The number of decimals for MEA depends on FRTCAC. With
                                    ' FRTCAC "2", 0.123456 is shown as "0.12346"; with any other
                                    ' value it is shown as "0.1235".
                                    If ExpTableStru.FRTCAC = "2" Then
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                    Else
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                    End If
                                Else
                                    ExpTableStru.MMEA = ""
                                End If
                                '數量
                                If IsDBNull(Rs8.Fields("QNTY").Value) = False AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                    ' The pattern "#####" shows QNTY as a whole number, so 1200
                                    ' becomes "1200" and 12.6 becomes "13". Zero is excluded
                                    ' before formatting.
                                    ExpTableStru.MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                                Else
                                    ExpTableStru.MPQ = ""
                                End If
                                '容量
                                If IsDBNull(Rs8.Fields("PACK").Value) = False AndAlso Rs8.Fields("PACK").Value <> 0 Then
                                    ' PACK, NW and GW are all shown with two decimals, so 3.456
                                    ' becomes "3.46". A null or zero value gives empty text.
                                    ExpTableStru.MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                                Else
                                    ExpTableStru.MCFT = ""
                                End If
                                '淨重
                                If IsDBNull(Rs8.Fields("NW").Value) = False AndAlso Rs8.Fields("NW").Value <> 0 Then
                                    ExpTableStru.MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                                Else
                                    ExpTableStru.MNW = ""
                                End If
                                '毛重
                                If IsDBNull(Rs8.Fields("GW").Value) = False AndAlso Rs8.Fields("GW").Value <> 0 Then
                                    ExpTableStru.MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                                Else
                                    ExpTableStru.MGW = ""
                                End If
                            End If
                            ' Rs8 is closed and RsOp8 is set to "N" after each supplier lookup, so
                            ' that the next ConnFctyTbl call starts from a closed set.
                            Rs8.Close()
                            RsOp8 = "N"
                            ' Empty cost, price and measure fields are turned into 0 before CDbl
                            ' is applied. CDbl fails on empty text, and OPFT is also reset to 0 at
                            ' this point.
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
                            ' A profit figure is computed only when both the cost and the selling
                            ' price are non-zero. The formulas divide by the cost or by the price,
                            ' so a zero would make the division meaningless.
                            If CDbl(ExpTableStru.MPIC) <> 0 And CDbl(ExpTableStru.MQUP) <> 0 Then
                                If Trim(ExpTableStru.MMEA) = "" Then
                                    ExpTableStru.MMEA = 0
                                End If
                                ' For MCAC "1", the cost is converted with MQRAT and OPFT is the
                                ' markup on that converted cost. Example: MPIC 30 and MQRAT 30
                                ' give a converted cost of 1.0; an MQUP of 1.2 then gives (1.2 −
                                ' 1.0) × 100 / 1.0 = 20.
                                If ExpTableStru.MCAC = "1" Then
                                    ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                Else
                                    If ExpTableStru.MCAC = "2" Then
                                        ' For MCAC "2", insurance is first taken out of the price
                                        ' with MINS, and freight (MFRT × MMEA) is subtracted
                                        ' before dividing by the converted cost. Example: MQUP
                                        ' 1.1, MINS 0.1, MFRT 0.5, MMEA 0.2, MPIC 24, MQRAT 30
                                        ' give (1.0 − 0.1 − 0.8) × 100 / 0.8 = 12.5.
                                        ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS) - (ExpTableStru.MFRT * ExpTableStru.MMEA) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                    Else
                                        If ExpTableStru.MCAC = "3" Then
                                            ' MCAC "3" uses the same numerator as "2" but divides
                                            ' by the converted cost plus freight. The MCAC "2"
                                            ' example therefore gives 10 / (0.8 + 0.1) ≈ 11.11.
                                            ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS) - (ExpTableStru.MFRT * ExpTableStru.MMEA) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100) / ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))
                                        Else
                                            ' Any other MCAC value gives a margin on the selling
                                            ' price: the price minus insurance, less cost and
                                            ' freight, divided by the price. Example: MQUP 1.2,
                                            ' MINS 0.05, cost 0.8 and freight 0.1 give (1.14 −
                                            ' 0.9) / 1.2 × 100 = 20.
                                            ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) * (1 - ExpTableStru.MINS) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))) / CDbl(ExpTableStru.MQUP)) * 100
                                        End If
                                    End If
                                End If
                            Else
                                ExpTableStru.OPFT = 0
                            End If
                        Else
                            ' With no P factory there is no supplier lookup, so every
                            ' supplier-derived field is emptied. MPIC and MQUP keep the values
                            ' just set from PCOST and PUP.
                            OMFA = ""
                            ExpTableStru.FNBR = ""
                            '單價 Price per unit
                            ExpTableStru.MC = ""
                            '尺寸
                            ExpTableStru.MMEA = ""
                            '數量
                            ExpTableStru.MPQ = ""
                            '容量
                            ExpTableStru.MCFT = ""
                            '淨重
                            ExpTableStru.MNW = ""
                            '毛重
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                        End If


                        '===========================01/3/93=========================================
                        Rs3.Requery()
                        ' The matched row is found again by its customer item number in ChkNbr.
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr)
                        If Rs3.EOF = False Then
                            ' The customer row receives the master company number and every H, L
                            ' and P value loaded above. Numeric columns go through CDbl, which
                            ' works here because every numeric box in this branch holds either a
                            ' formatted number or "0".
                            Rs3.Fields("OURNBR").Value = MDBCHKON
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
                            ' Update saves the corrected customer row. From now on, the comparison
                            ' at the top of this branch finds the two numbers equal for this item.
                            Rs3.Update()

                        End If
                    Else
                        ' No row carries the master number, so there are no prices to copy. The
                        ' customer row still gets the master OURNBR, and all its H, L and P
                        ' columns are reset to empty text or 0.
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr)
                        If Rs3.EOF = False Then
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
                            ' "Text4" joined with 0 to 20 gives the names Text40 to Text49 and
                            ' Text410 to Text420, which are exactly the boxes holding the H, L and
                            ' P values. They are reached through Panel4's control collection by
                            ' name.
                            For iw% = 0 To 20
                                Panel4.Controls("Text4" + CStr(iw%)).Text = ""
                            Next iw%
                            If ProSinMdl01.CaseType = "RT" Then
                                Text141.Text = ""
                                Text225.Text = ""
                            End If
                            ' From here on, every customer-derived value is cleared: descriptions,
                            ' prices, CSPI, supplier fields, OPFT, MMOUP and LastOdrNo. The next
                            ' steps therefore treat the item as having no customer history.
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
                            '單價 Price per unit
                            ExpTableStru.MC = ""
                            '尺寸
                            ExpTableStru.MMEA = ""
                            '數量
                            ExpTableStru.MPQ = ""
                            '容量
                            ExpTableStru.MCFT = ""
                            '淨重
                            ExpTableStru.MNW = ""
                            '毛重
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        Else
                            ' The customer row can no longer be found by ChkNbr, so nothing is
                            ' written back. Only the form and the shared fields are cleared, in
                            ' the same way as the branch above.
                            For iw% = 0 To 20
                                Panel4.Controls("Text4" + CStr(iw%)).Text = ""
                            Next iw%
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
                            '單價 Price per unit
                            ExpTableStru.MC = ""
                            '尺寸
                            ExpTableStru.MMEA = ""
                            '數量
                            ExpTableStru.MPQ = ""
                            '容量
                            ExpTableStru.MCFT = ""
                            '淨重
                            ExpTableStru.MNW = ""
                            '毛重
                            ExpTableStru.MGW = ""
                            ExpTableStru.OPFT = 0
                            MMOUP = 0
                            LastOdrNo = ""
                        End If
                    End If

                Else
                    ' The company numbers agree, so the customer row is loaded as it is and
                    ' nothing is written back. Unlike the mismatch branch, a null or zero value
                    ' leaves its box empty instead of showing 0.
                    If IsDBNull(Rs3.Fields("HCRY").Value) = False Then
                        Text40.Text = Rs3.Fields("HCRY").Value
                    Else
                        Text40.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("HUP").Value) = False AndAlso Rs3.Fields("HUP").Value <> 0 Then
                        Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                    Else
                        Text41.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("HUDTE").Value) = False Then
                        Text42.Text = Rs3.Fields("HUDTE").Value
                    Else
                        Text42.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("HQRAT").Value) = False AndAlso Rs3.Fields("HQRAT").Value <> 0 Then
                        Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                    Else
                        Text43.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("HFCTY").Value) = False Then
                        Text44.Text = Rs3.Fields("HFCTY").Value
                    Else
                        Text44.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("HCOST").Value) = False AndAlso Rs3.Fields("HCOST").Value <> 0 Then
                        Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000")
                    Else
                        Text45.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("HCDTE").Value) = False Then
                        Text46.Text = Rs3.Fields("HCDTE").Value
                    Else
                        Text46.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LCRY").Value) = False Then
                        Text47.Text = Rs3.Fields("LCRY").Value
                    Else
                        Text47.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LUP").Value) = False AndAlso Rs3.Fields("LUP").Value <> 0 Then
                        Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                    Else
                        Text48.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LUDTE").Value) = False Then
                        Text49.Text = Rs3.Fields("LUDTE").Value
                    Else
                        Text49.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LQRAT").Value) = False AndAlso Rs3.Fields("LQRAT").Value <> 0 Then
                        Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                    Else
                        Text410.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LFCTY").Value) = False Then
                        Text411.Text = Rs3.Fields("LFCTY").Value
                    Else
                        Text411.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LCOST").Value) = False AndAlso Rs3.Fields("LCOST").Value <> 0 Then
                        Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000")
                    Else
                        Text412.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("LCDTE").Value) = False Then
                        Text413.Text = Rs3.Fields("LCDTE").Value
                    Else
                        Text413.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PCRY").Value) = False Then
                        Text414.Text = Rs3.Fields("PCRY").Value
                    Else
                        Text414.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PUP").Value) = False AndAlso Rs3.Fields("PUP").Value <> 0 Then
                        Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                    Else
                        Text415.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PUDTE").Value) = False Then
                        Text416.Text = Rs3.Fields("PUDTE").Value
                    Else
                        Text416.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PQRAT").Value) = False AndAlso Rs3.Fields("PQRAT").Value <> 0 Then
                        Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                    Else
                        Text417.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PFCTY").Value) = False Then
                        Text418.Text = Rs3.Fields("PFCTY").Value
                    Else
                        Text418.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PCOST").Value) = False AndAlso Rs3.Fields("PCOST").Value <> 0 Then
                        Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000")
                    Else
                        Text419.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("PCDTE").Value) = False Then
                        Text420.Text = Rs3.Fields("PCDTE").Value
                    Else
                        Text420.Text = ""
                    End If
                    If IsDBNull(Rs3.Fields("SPMARKCSTM").Value) = False Then
                        Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                    Else
                        Text443.Text = ""
                    End If

                    ' These copy the same values as the mismatch branch, but from the customer row
                    ' found by ChkNbr rather than from the row found by the master number.
                    MMOUP = Rs3.Fields("OUP").Value
                    LastOdrNo = Rs3.Fields("ODRNBR").Value
                    If ProSinMdl01.CaseType = "RT" Then
                        If IsDBNull(Rs3.Fields("BARCODENBR").Value) Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3.Fields("BARCODENBR").Value
                        End If
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text225.Text = ""
                        Else
                            Text225.Text = Rs3.Fields("NCMNBR").Value
                        End If
                    End If

                    If IsDBNull(Rs3.Fields("PINBR").Value) = False Then
                        ExpTableStru.PIN = Trim(Rs3.Fields("PINBR").Value)
                    Else
                        ExpTableStru.PIN = ""
                    End If
                    '中文品名一
                    If IsDBNull(Rs3.Fields("DESP1").Value) = False Then
                        ExpTableStru.MDP1 = Trim(Rs3.Fields("DESP1").Value)
                    Else
                        ExpTableStru.MDP1 = ""
                    End If
                    '中文品名二
                    If IsDBNull(Rs3.Fields("DESP2").Value) = False Then
                        ExpTableStru.MDP2 = Trim(Rs3.Fields("DESP2").Value)
                    Else
                        ExpTableStru.MDP2 = ""
                    End If
                    '中文品名三
                    If IsDBNull(Rs3.Fields("DESP3").Value) = False Then
                        ExpTableStru.MDP3 = Trim(Rs3.Fields("DESP3").Value)
                    Else
                        ExpTableStru.MDP3 = ""
                    End If
                    '中文品名四
                    If IsDBNull(Rs3.Fields("DESP4").Value) = False Then
                        ExpTableStru.MDP4 = Trim(Rs3.Fields("DESP4").Value)
                    Else
                        ExpTableStru.MDP4 = ""
                    End If
                    '中文品名五
                    If IsDBNull(Rs3.Fields("DESP5").Value) = False Then
                        ExpTableStru.MDP5 = Trim(Rs3.Fields("DESP5").Value)
                    Else
                        ExpTableStru.MDP5 = ""
                    End If
                    '中文品名六
                    If IsDBNull(Rs3.Fields("DESP6").Value) = False Then
                        ExpTableStru.MDP6 = Trim(Rs3.Fields("DESP6").Value)
                    Else
                        ExpTableStru.MDP6 = ""
                    End If
                    '中文品名七
                    If IsDBNull(Rs3.Fields("DESP7").Value) = False Then
                        ExpTableStru.MDP7 = Trim(Rs3.Fields("DESP7").Value)
                    Else
                        ExpTableStru.MDP7 = ""
                    End If
                    '中文品名八
                    If IsDBNull(Rs3.Fields("DESP8").Value) = False Then
                        ExpTableStru.MDP8 = Trim(Rs3.Fields("DESP8").Value)
                    Else
                        ExpTableStru.MDP8 = ""
                    End If
                    '中文品名九
                    If IsDBNull(Rs3.Fields("DESP9").Value) = False Then
                        ExpTableStru.MDP9 = Trim(Rs3.Fields("DESP9").Value)
                    Else
                        ExpTableStru.MDP9 = ""
                    End If
                    '中文品名十
                    If IsDBNull(Rs3.Fields("DESP10").Value) = False Then
                        ExpTableStru.MDP10 = Trim(Rs3.Fields("DESP10").Value)
                    Else
                        ExpTableStru.MDP10 = ""
                    End If

                    '英文品名一
                    If ProSinMdl01.CaseType = "LAUREL" Or ProSinMdl01.CaseType = "STB" Then
                        If IsDBNull(Rs3.Fields("DES1").Value) = False Then
                            ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            ExpTableStru.MDS1 = ""
                        End If
                        '英文品名二
                        If IsDBNull(Rs3.Fields("DES2").Value) = False Then
                            ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            ExpTableStru.MDS2 = ""
                        End If
                        '英文品名三
                        If IsDBNull(Rs3.Fields("DES3").Value) = False Then
                            ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            ExpTableStru.MDS3 = ""
                        End If
                        '英文品名四
                        If IsDBNull(Rs3.Fields("DES4").Value) = False Then
                            ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            ExpTableStru.MDS4 = ""
                        End If
                        '英文品名五
                        If IsDBNull(Rs3.Fields("DES5").Value) = False Then
                            ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            ExpTableStru.MDS5 = ""
                        End If
                        '英文品名六
                        If IsDBNull(Rs3.Fields("DES6").Value) = False Then
                            ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            ExpTableStru.MDS6 = ""
                        End If
                        '英文品名七
                        If IsDBNull(Rs3.Fields("DES7").Value) = False Then
                            ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            ExpTableStru.MDS7 = ""
                        End If
                        '英文品名八
                        If IsDBNull(Rs3.Fields("DES8").Value) = False Then
                            ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            ExpTableStru.MDS8 = ""
                        End If
                        '英文品名九
                        If IsDBNull(Rs3.Fields("DES9").Value) = False Then
                            ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            ExpTableStru.MDS9 = ""
                        End If
                        '英文品名十
                        If IsDBNull(Rs3.Fields("DES10").Value) = False Then
                            ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            ExpTableStru.MDS10 = ""
                        End If
                    End If
                    ' Here too, MQUP and OPUP come from PUP, and MPIC and OPIC come from PCOST,
                    ' with empty text and 0 when the column is null or zero.
                    If IsDBNull(Rs3.Fields("PUP").Value) = False AndAlso Rs3.Fields("PUP").Value <> 0 Then
                        ExpTableStru.MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                        OPUP = Rs3.Fields("PUP").Value
                    Else
                        ExpTableStru.MQUP = ""
                        OPUP = 0
                    End If
                    If IsDBNull(Rs3.Fields("PCOST").Value) = False AndAlso Rs3.Fields("PCOST").Value <> 0 Then
                        ExpTableStru.MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                        OPIC = Rs3.Fields("PCOST").Value
                    Else
                        ExpTableStru.MPIC = ""
                        OPIC = 0
                    End If
                    If IsDBNull(Rs3.Fields("PPINO").Value) = False AndAlso Trim(Rs3.Fields("PPINO").Value) <> "" Then
                        ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                    Else
                        ExpOdrToHistory.CSPI = ""
                    End If
                    ' If the customer row has a non-blank P factory, supplier data is loaded from
                    ' Rs8 and OPFT is computed. The key is again the item number in TxtNbr0.
                    If IsDBNull(Rs3.Fields("PFCTY").Value) = False AndAlso Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                        ExpTableStru.MFA = Rs3.Fields("PFCTY").Value
                        OMFA = Rs3.Fields("PFCTY").Value
                        Call ConnFctyTbl()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(Trim(TxtNbr0.Text))
                        If Rs8.EOF = False Then

                            If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                                ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                            Else
                                ExpTableStru.FNBR = ""
                            End If
                            '單價 Price per unit
                            If IsDBNull(Rs8.Fields("NOWPRC").Value) = False AndAlso Rs8.Fields("NOWPRC").Value <> 0 Then
                                ExpTableStru.MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                            Else
                                ExpTableStru.MC = ""
                            End If
                            '尺寸
                            If IsDBNull(Rs8.Fields("MEA").Value) = False AndAlso Rs8.Fields("MEA").Value <> 0 Then
                                If ExpTableStru.FRTCAC = "2" Then
                                    ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                Else
                                    ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                End If
                            Else
                                ExpTableStru.MMEA = ""
                            End If
                            '數量
                            If IsDBNull(Rs8.Fields("QNTY").Value) = False AndAlso Rs8.Fields("QNTY").Value <> 0 Then
                                ExpTableStru.MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                            Else
                                ExpTableStru.MPQ = ""
                            End If
                            '容量
                            If IsDBNull(Rs8.Fields("PACK").Value) = False AndAlso Rs8.Fields("PACK").Value <> 0 Then
                                ExpTableStru.MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                            Else
                                ExpTableStru.MCFT = ""
                            End If
                            '淨重
                            If IsDBNull(Rs8.Fields("NW").Value) = False AndAlso Rs8.Fields("NW").Value <> 0 Then
                                ExpTableStru.MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                            Else
                                ExpTableStru.MNW = ""
                            End If
                            '毛重
                            If IsDBNull(Rs8.Fields("GW").Value) = False AndAlso Rs8.Fields("GW").Value <> 0 Then
                                ExpTableStru.MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                            Else
                                ExpTableStru.MGW = ""
                            End If
                        End If
                        ' Outside the LOCAL and AZURE settings of GoVer, Conn8 is closed together
                        ' with Rs8. Under those two settings only Rs8 is closed. In both cases
                        ' RsOp8 is set to "N".
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            RsOp8 = "N"
                        End If
                        ' Empty cost and price become 0 so that CDbl in the test below cannot
                        ' fail. An empty MMEA is set to 0 only once both values are known to be
                        ' non-zero.
                        If Trim(ExpTableStru.MPIC) = "" Then
                            ExpTableStru.OPFT = 0
                            ExpTableStru.MPIC = 0
                        End If
                        If Trim(ExpTableStru.MQUP) = "" Then
                            ExpTableStru.MQUP = 0
                        End If

                        ' The same four MCAC formulas as in the mismatch branch are used, so the
                        ' worked numbers given there also apply here.
                        If CDbl(ExpTableStru.MPIC) <> 0 And CDbl(ExpTableStru.MQUP) <> 0 Then
                            If Trim(ExpTableStru.MMEA) = "" Then
                                ExpTableStru.MMEA = 0
                            End If
                            If ExpTableStru.MCAC = "1" Then
                                ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                            Else
                                If ExpTableStru.MCAC = "2" Then
                                    ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS) - (ExpTableStru.MFRT * ExpTableStru.MMEA) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                Else
                                    If ExpTableStru.MCAC = "3" Then
                                        ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS) - (ExpTableStru.MFRT * ExpTableStru.MMEA) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100) / ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))
                                    Else
                                        ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) * (1 - ExpTableStru.MINS) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))) / CDbl(ExpTableStru.MQUP)) * 100
                                    End If
                                End If
                            End If
                        Else
                            ExpTableStru.OPFT = 0
                        End If
                    Else
                        ' With no current supplier, OPFT is set to 0 as in the mismatch branch.
                        OMFA = ""
                        ExpTableStru.FNBR = ""
                        '單價 Price per unit
                        ExpTableStru.MC = ""
                        '尺寸
                        ExpTableStru.MMEA = ""
                        '數量
                        ExpTableStru.MPQ = ""
                        '容量
                        ExpTableStru.MCFT = ""
                        '淨重
                        ExpTableStru.MNW = ""
                        '毛重
                        ExpTableStru.MGW = ""
                        ExpTableStru.OPFT = 0
                    End If
                End If
            Else
                ' The customer row found earlier can no longer be reached by ChkNbr. Everything
                ' taken from the customer file is cleared, including MMOUP, LastOdrNo and OPFT.
                For iq% = 0 To 20
                    ' The numbered boxes Text40 to Text420 are cleared by name here as well.
                    Panel4.Controls("Text4" + CStr(iq%)).Text = ""
                Next iq%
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
                '單價 Price per unit
                ExpTableStru.MC = ""
                '尺寸
                ExpTableStru.MMEA = ""
                '數量
                ExpTableStru.MPQ = ""
                '容量
                ExpTableStru.MCFT = ""
                '淨重
                ExpTableStru.MNW = ""
                '毛重
                ExpTableStru.MGW = ""
                ExpTableStru.OPFT = 0
                MMOUP = 0
                LastOdrNo = ""
            End If
        Else
            ' CSDO "N" means no customer row was found by any key. The form boxes, descriptions,
            ' prices, supplier fields, MMOUP and LastOdrNo are cleared before the master lookup
            ' runs.
            For iu% = 0 To 20
                Panel4.Controls("Text4" + CStr(iu%)).Text = ""
            Next iu%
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
            '單價 Price per unit
            ExpTableStru.MC = ""
            '尺寸
            ExpTableStru.MMEA = ""
            '數量
            ExpTableStru.MPQ = ""
            '容量
            ExpTableStru.MCFT = ""
            '淨重
            ExpTableStru.MNW = ""
            '毛重
            ExpTableStru.MGW = ""
            MMOUP = 0
            LastOdrNo = ""
        End If

        ' The second pass looks for the master row: first by NBR with TxtNbr0, then by OURNBR with
        ' TxtNbr1, then by OURNBR with TxtNbr0. From here on, ChkNbr holds the master OURNBR
        ' instead of the customer NBR.
        RsAuto.Requery()
        RsAuto.Index = "NBR"
        RsAuto.Seek(Trim(TxtNbr0.Text))
        If RsAuto.EOF = False Then
            ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
            ALLDO = "Y"
        Else
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Trim(TxtNbr1.Text))
            If RsAuto.EOF = False Then
                ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
                ALLDO = "Y"
            Else
                ' This last attempt reuses the OURNBR index without calling Requery again. When it
                ' finds a row, the typed item number is also company number, so it is copied into
                ' TxtNbr1.
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text))
                If RsAuto.EOF = False Then
                    ChkNbr = Trim(RsAuto.Fields("OURNBR").Value)
                    TxtNbr1.Text = Trim(TxtNbr0.Text)
                    ALLDO = "Y"
                Else
                    ChkNbr = ""
                    ' ALLDO "N" means the item is not in the master set, which leads to the
                    ' NEWITEM branch.
                    ALLDO = "N"
                End If
            End If
        End If
        If ALLDO = "Y" Then
            ' CHK is set to "OLDITEM" before the row is confirmed. If the seek by ChkNbr finds
            ' nothing, the inner else branch changes it to "NEWITEM".
            CHK = "OLDITEM"
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(ChkNbr)
            If RsAuto.EOF = False Then
                ' Text10 keeps the typed item number and Text11 the master OURNBR. MNBR and MON
                ' are set from the trimmed box text, so the stored values carry no spaces.
                Text10.Text = TxtNbr0.Text
                Text11.Text = RsAuto.Fields("OURNBR").Value
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = Trim(Text11.Text)
                '大項 (PRODUCT) PINBR
                Text12.Text = ExpTableStru.PIN
                ' Text12 and Text13 show PIN and FNBR as the customer pass left them, so they are
                ' empty whenever that pass cleared its fields.
                Text13.Text = ExpTableStru.FNBR
                '商標(BRAND)
                If IsDBNull(RsAuto.Fields("BRAND").Value) = False Then
                    ' Brand, models, year, unit and mark come from the master row into Text14 to
                    ' Text17, Text19 and Text142. A null value gives empty text.
                    Text14.Text = Trim(RsAuto.Fields("BRAND").Value)
                Else
                    Text14.Text = ""
                End If

                If IsDBNull(RsAuto.Fields("MODELA").Value) = False Then
                    Text15.Text = Trim(RsAuto.Fields("MODELA").Value)
                Else
                    Text15.Text = ""
                End If

                If IsDBNull(RsAuto.Fields("MODELB").Value) = False Then
                    Text16.Text = Trim(RsAuto.Fields("MODELB").Value)
                Else
                    Text16.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("YEA").Value) = False Then
                    Text17.Text = Trim(RsAuto.Fields("YEA").Value)
                Else
                    Text17.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("UNIT").Value) = False Then
                    Text19.Text = Trim(RsAuto.Fields("UNIT").Value)
                Else
                    Text19.Text = ""
                End If
                If IsDBNull(RsAuto.Fields("SPMARK").Value) = False Then
                    Text142.Text = Trim(RsAuto.Fields("SPMARK").Value)
                Else
                    Text142.Text = ""
                End If

                ' English descriptions come from the customer row only when a customer row was
                ' found and the case type is LAUREL. For STB and every other case the master row's
                ' DES1 to DES10 are used.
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
                    If IsDBNull(RsAuto.Fields("DES1").Value) = False Then
                        Text120.Text = Trim(RsAuto.Fields("DES1").Value)
                    Else
                        Text120.Text = ""
                    End If
                    If IsDBNull(RsAuto.Fields("DES2").Value) = False Then
                        Text121.Text = Trim(RsAuto.Fields("DES2").Value)
                    Else
                        Text121.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES3").Value) = False Then
                        Text122.Text = Trim(RsAuto.Fields("DES3").Value)
                    Else
                        Text122.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES4").Value) = False Then
                        Text123.Text = Trim(RsAuto.Fields("DES4").Value)
                    Else
                        Text123.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES5").Value) = False Then
                        Text124.Text = Trim(RsAuto.Fields("DES5").Value)
                    Else
                        Text124.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES6").Value) = False Then
                        Text125.Text = Trim(RsAuto.Fields("DES6").Value)
                    Else
                        Text125.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES7").Value) = False Then
                        Text126.Text = Trim(RsAuto.Fields("DES7").Value)
                    Else
                        Text126.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES8").Value) = False Then
                        Text127.Text = Trim(RsAuto.Fields("DES8").Value)
                    Else
                        Text127.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES9").Value) = False Then
                        Text128.Text = Trim(RsAuto.Fields("DES9").Value)
                    Else
                        Text128.Text = ""
                    End If

                    If IsDBNull(RsAuto.Fields("DES10").Value) = False Then
                        Text129.Text = Trim(RsAuto.Fields("DES10").Value)
                    Else
                        Text129.Text = ""
                    End If
                End If
            Else
                ' The master seek by ChkNbr failed even though ALLDO was "Y", so the item is
                ' handled as new, the same way as the outer else branch below.
                CHK = "NEWITEM"
                ' "Text4" joined with 42 to 86 gives the names Text442 to Text486. This range
                ' includes Text443, the box filled from SPMARKCSTM.
                For it% = 42 To 86
                    Panel4.Controls("Text4" + CStr(it%)).Text = ""
                Next it%
                Text10.Text = TxtNbr0.Text
                ' For a new item, a blank company number or PINBR number falls back to the item
                ' number. For example, TxtNbr0 "X1" with a blank TxtNbr1 gives Text11 "X1".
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
                '清除大項之前所有的中文品名
                For ith% = 3 To 9
                    ' "Text1" joined with 3 to 9 clears Text13 to Text19, including the supplier
                    ' number and brand boxes set in the old-item path. The second loop clears
                    ' Text120 to Text129.
                    Controls("Text1" + CStr(ith%)).Text = ""
                Next ith%
                ' Text110 gets ExpTableStru.MPFT, which is not changed anywhere in this method.
                Text110.Text = ExpTableStru.MPFT

                For ith% = 20 To 29
                    Controls("Text1" + CStr(ith%)).Text = ""
                Next ith%
                ' MNBR and MON are set only here and in the parallel branches, after the
                ' customer-file write-back.
                ExpTableStru.MNBR = Trim(Text10.Text)
                ExpTableStru.MON = Trim(Text11.Text)
            End If
        Else
            ' No master row was found by any key, so the item is prepared as new. This uses the
            ' same defaults and clearing as the inner NEWITEM branch above.
            CHK = "NEWITEM"
            For iv% = 42 To 86
                Panel4.Controls("Text4" + CStr(iv%)).Text = ""
            Next iv%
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
            '清除大項之前所有的中文品名
            For ir = 3 To 9
                Controls("Text1" + CStr(ir)).Text = ""
            Next ir
            Text110.Text = ExpTableStru.MPFT

            For ir = 20 To 29
                Controls("Text1" + CStr(ir)).Text = ""
            Next ir

            ExpTableStru.MNBR = Trim(Text10.Text)
            ExpTableStru.MON = Trim(Text11.Text)
        End If
        ' The summary boxes take the P factory from Text418 and the current cost, supplier price
        ' and selling price. Those values are then copied back from the boxes into ExpTableStru,
        ' so MFA ends up equal to Text418 whatever value was set earlier.
        Text60.Text = Text418.Text
        Text61.Text = ExpTableStru.MPIC
        Text62.Text = ExpTableStru.MC
        Text63.Text = ExpTableStru.MQUP
        ExpTableStru.MFA = Text60.Text
        ExpTableStru.MPIC = Text61.Text
        ExpTableStru.MC = Text62.Text
        ExpTableStru.MQUP = Text63.Text
        ' Text111 to Text114 hold trimmed copies of the price, factory, cost and supplier price.
        ' They are set last, so they reflect the final values after every branch above.
        Text111.Text = Trim(Text63.Text)
        Text112.Text = Trim(Text60.Text)
        Text113.Text = Trim(Text61.Text)
        Text114.Text = Trim(Text62.Text)
        ' LodQtTextAdd is called only after every box and ExpTableStru field above has been set.
        Call LodQtTextAdd()
    End Sub
End Class
