' Looks up one item in several ADO recordsets and shows its customer and country price history in
' Panel4's boxes. It copies the item's descriptions, factory and packing values into module fields
' and then into the summary boxes, and works out a profit figure, OPFT. Module fields such as
' ChkNbr, OMFA, MFA, MQUP and MPIC carry values from one stage to the next, and ChkNbr is reused
' once the country file is reached. Rs3 and Rs4 are the customer and country recordsets, Rs5 is
' sought by factory code, and Rs8 is opened through ConnFctyTbl for each read and closed again.
' The method also writes as it reads: it replaces nulls in the rows it loads, and it rewrites
' history rows whose company number differs from MDBCHKON.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the quotation screen for the item in TxtNbr0. It warns on a duplicate item number and
    ''' settles the master company number. It then checks the customer file against that number,
    ''' loads prices, descriptions and factory data, and works out the profit. The country file gets
    ''' the same check. PrcHighLowB then runs, followed by the summary or the worksheet. Customer or
    ''' country rows whose company number disagrees with the master are rewritten.
    ''' </summary>
    Public Sub PrcHighLowA()
        ControlHide()
        ' Each lookup requeries and sets Index before Seek, because ADO Seek needs Index to be
        ' set. A Seek with no match leaves the recordset at EOF instead of raising an error, and
        ' every EOF test here relies on that. This first seek uses the item number without
        ' trimming it, unlike the ones below.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(TxtNbr0.Text)
        If Rs1.EOF = False Then
            ' This is only a warning: the first matching row's ITMREC is shown and processing
            ' carries on. The message says this item number is the same as that record's and asks
            ' the user to note it.
            MsgBox("此編號 " & TxtNbr0.Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆編號相同 !! 請做記錄 ")
        End If
        ' RsOp5 is set to "N" just before OpenFalist. Rs5 is sought by CODE further down without
        ' being opened here, so that call has to leave Rs5 ready to seek.
        RsOp5 = "N"
        Call OpenFalist()
        ' The master company number MDBCHKON has to be settled before the customer and country
        ' files, because both are checked against it. The tries go in this order: the item number
        ' under NBR, then TxtNbr1 under OURNBR, then the item number itself under OURNBR. No hit
        ' leaves it as "".
        RsAuto.Requery()
        ' Each of the three master tries reads the same OURNBR field; only the index and the key
        ' change between them.
        RsAuto.Index = "NBR"
        RsAuto.Seek(Trim(TxtNbr0.Text))
        If RsAuto.EOF = False Then
            ' The master number is stored trimmed, and the mismatch tests below trim the file's
            ' OURNBR too. Leading or trailing spaces alone therefore never count as a difference.
            MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
        Else
            RsAuto.Requery()
            RsAuto.Index = "OURNBR"
            RsAuto.Seek(Trim(TxtNbr1.Text))
            If RsAuto.EOF = False Then
                MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
            Else
                ' There is no Requery here. The recordset was just requeried and put on OURNBR, so
                ' only the key changes, from TxtNbr1 to TxtNbr0.
                RsAuto.Index = "OURNBR"
                RsAuto.Seek(Trim(TxtNbr0.Text))
                If RsAuto.EOF = False Then
                    MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
                Else
                    MDBCHKON = ""
                End If
            End If
        End If
        ' The customer file is searched in this order: by item number, then by TxtNbr1 as company
        ' number, then by TxtNbr2 under PINBR. The first hit sets ChkNbr, CSTMON and CSDO.
        Rs3.Requery()
        ' The customer lookups follow the master ones but add a third try on TxtNbr2 under PINBR.
        ' CSDO records the outcome, so the load below runs once whichever key matched.
        Rs3.Index = "NBR"
        Rs3.Seek(Trim(TxtNbr0.Text))
        If Rs3.EOF = False Then
            ChkNbr = Trim(Rs3.Fields("NBR").Value)
            ' CSTMON feeds only the mismatch message below. The comparison itself reads OURNBR
            ' from the row again.
            CSTMON = Trim(Rs3.Fields("OURNBR").Value)
            CSDO = "Y"
        Else
            Rs3.Requery()
            Rs3.Index = "OURNBR"
            Rs3.Seek(Trim(TxtNbr1.Text))
            If Rs3.EOF = False Then
                ChkNbr = Trim(Rs3.Fields("NBR").Value)
                CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                CSDO = "Y"
            Else
                ' A blank TxtNbr2 is never searched, so an empty key cannot match a row whose
                ' PINBR is empty.
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.Index = "PINBR"
                    Rs3.Seek(Trim(TxtNbr2.Text))
                    If Rs3.EOF = False Then
                        ChkNbr = Trim(Rs3.Fields("NBR").Value)
                        CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                        CSDO = "Y"
                    Else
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
        ' This seeks again by ChkNbr under NBR, so the row is the same one whichever index found
        ' it first.
        If CSDO = "Y" Then
            ' If this re-seek misses, the Else far below clears the boxes and fields much as the
            ' no-match case does.
            Rs3.Requery()
            Rs3.Index = "NBR"
            Rs3.Seek(Trim(ChkNbr))
            If Rs3.EOF = False Then
                For i As Integer = 0 To Rs3.Fields.Count - 1
                    If IsDBNull(Rs3.Fields(i).Value) Then
                        ' 202 is the ADO adVarWChar type. Only fields of that type get an empty
                        ' string, and every other type, whatever it is, gets 0. Each filled field
                        ' is saved with Update at once, so opening an item permanently rewrites
                        ' nulls in the customer file, not just in the cursor.
                        If Rs3.Fields(i).Type = 202 Then
                            Rs3.Fields(i).Value = ""
                        Else
                            Rs3.Fields(i).Value = 0
                        End If
                        ' Update runs once for each null field, so a row with several nulls is
                        ' saved several times in one pass.
                        Rs3.Update()
                    End If
                Next i
                ' The master file always wins when the company numbers differ. When the master had
                ' no row, MDBCHKON is "" and any customer row that holds a company number comes
                ' through here as a mismatch.
                If Trim(Rs3.Fields("OURNBR").Value) <> MDBCHKON Then
                    ' The message says the customer record's company number CSTMON differs from
                    ' the master's MDBCHKON. The master is authoritative, and the record must be
                    ' cleared and merged again.
                    MsgBox("此客戶檔所存的公司編號是 " & CSTMON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    Rs3.Requery()
                    Rs3.Index = "OURNBR"
                    ' This looks for a customer row that already holds the master company number.
                    ' If one exists, its high, low and latest history is loaded and written onto
                    ' the MNBR row. If none exists, the ChkNbr row is reset to empty history under
                    ' the master number.
                    Rs3.Seek(MDBCHKON)
                    If Rs3.EOF = False Then
                        ' This is the row found by the master company number, not the ChkNbr row
                        ' the fill loop just cleaned. It gets the same null fill before it is
                        ' read.
                        For j As Integer = 0 To Rs3.Fields.Count - 1
                            If IsDBNull(Rs3.Fields(j).Value) Then
                                If Rs3.Fields(j).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs3.Fields(j).Value = ""
                                Else
                                    Rs3.Fields(j).Value = 0
                                End If
                                Rs3.Update()
                            End If
                        Next j
                        ' PIN is first taken from PINBR as it is, then replaced by the trimmed
                        ' value further down in this branch.
                        PIN = Rs3.Fields("PINBR").Value
                        ''0708
                        If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                            ' Text40 to Text46 take the high row in header order: currency, price,
                            ' price date, rate, factory, cost and cost date. Text47 to Text413
                            ' take the low row and Text414 to Text420 the latest row, in the same
                            ' order.
                            Text40.Text = Rs3.Fields("HCRY").Value
                        Else
                            Text40.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                            ' Unit prices and rates always show four decimals, so 12.5 shows as
                            ' 12.5000. Costs show three.
                            Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                        Else
                            ' In this branch a zero or null shows as "0" rather than blank. These
                            ' boxes are read back with CDbl when the MNBR row is rewritten further
                            ' down, and CDbl of an empty string throws. Text and date boxes are
                            ' written back as text, so only the numeric ones need this.
                            Text41.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                            ' In this branch the date boxes also get "0" when the field is null,
                            ' like the numeric boxes. They go back to the MNBR row as that text.
                            Text42.Text = Rs3.Fields("HUDTE").Value
                        Else
                            Text42.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HQRAT").Value) And Rs3.Fields("HQRAT").Value <> 0 Then
                            Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text43.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                            Text44.Text = Rs3.Fields("HFCTY").Value
                        Else
                            Text44.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HCOST").Value) And Rs3.Fields("HCOST").Value <> 0 Then
                            Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000")
                        Else
                            Text45.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                            Text46.Text = Rs3.Fields("HCDTE").Value
                        Else
                            Text46.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                            Text47.Text = Rs3.Fields("LCRY").Value
                        Else
                            Text47.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LUP").Value) And Rs3.Fields("LUP").Value <> 0 Then
                            Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                        Else
                            Text48.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                            Text49.Text = Rs3.Fields("LUDTE").Value
                        Else
                            Text49.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LQRAT").Value) And Rs3.Fields("LQRAT").Value <> 0 Then
                            Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                        Else
                            Text410.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                            Text411.Text = Rs3.Fields("LFCTY").Value
                        Else
                            Text411.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCOST").Value) And Rs3.Fields("LCOST").Value <> 0 Then
                            Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000")
                        Else
                            Text412.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                            Text413.Text = Rs3.Fields("LCDTE").Value
                        Else
                            Text413.Text = 0
                        End If
                        ' Text414 to Text420 are the latest row. PrcHiLowShow colours these seven
                        ' pink and copies Text418, the factory code, into Text60.
                        If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                            Text414.Text = Rs3.Fields("PCRY").Value
                        Else
                            Text414.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                        Else
                            Text415.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                            Text416.Text = Rs3.Fields("PUDTE").Value
                        Else
                            Text416.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PQRAT").Value) And Rs3.Fields("PQRAT").Value <> 0 Then
                            Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text417.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                            Text418.Text = Rs3.Fields("PFCTY").Value
                        Else
                            Text418.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000")
                        Else
                            Text419.Text = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                            Text420.Text = Rs3.Fields("PCDTE").Value
                        Else
                            Text420.Text = 0
                        End If
                        '' 20230303 添加新的料號欄位
                        If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                            ' Text443 is the second box of the first factory row (I = 1 in
                            ' PrcHiLowShow), under the header Label448.
                            Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            Text443.Text = ""
                        End If
                        ''20190715
                        MMOUP = Rs3.Fields("OUP").Value
                        ' ODRNBR, like OUP just above, is read without a null test. In this branch
                        ' the row was null-filled just before, so a null in either has already
                        ' become "" or 0.
                        LastOdrNo = Rs3.Fields("ODRNBR").Value
                        ' Only RT reads NCMNBR, and it goes into both Text141 and Text225.
                        If CaseType = "RT" Then
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text141.Text = ""
                            Else
                                Text141.Text = Rs3.Fields("NCMNBR").Value
                            End If
                            If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                                Text225.Text = ""
                            Else
                                Text225.Text = Rs3.Fields("NCMNBR").Value
                            End If
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                            PIN = Trim(Rs3.Fields("PINBR").Value)
                        Else
                            PIN = ""
                        End If
                        ' DESP1 to DESP10, DESE1 to DESE10 and, for two case types, DES1 to DES10
                        ' are trimmed into MDP1 to MDP10, MDE1 to MDE10 and MDS1 to MDS10. After
                        ' the customer branches, these are copied into Text130 to Text139, Text210
                        ' to Text219 and Text120 to Text129.
                        If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                            MDP1 = Trim(Rs3.Fields("DESP1").Value)
                        Else
                            MDP1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                            MDP2 = Trim(Rs3.Fields("DESP2").Value)
                        Else
                            MDP2 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                            MDP3 = Trim(Rs3.Fields("DESP3").Value)
                        Else
                            MDP3 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                            MDP4 = Trim(Rs3.Fields("DESP4").Value)
                        Else
                            MDP4 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                            MDP5 = Trim(Rs3.Fields("DESP5").Value)
                        Else
                            MDP5 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                            MDP6 = Trim(Rs3.Fields("DESP6").Value)
                        Else
                            MDP6 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                            MDP7 = Trim(Rs3.Fields("DESP7").Value)
                        Else
                            MDP7 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                            MDP8 = Trim(Rs3.Fields("DESP8").Value)
                        Else
                            MDP8 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                            MDP9 = Trim(Rs3.Fields("DESP9").Value)
                        Else
                            MDP9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                            MDP10 = Trim(Rs3.Fields("DESP10").Value)
                        Else
                            MDP10 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                            MDE1 = Trim(Rs3.Fields("DESE1").Value)
                        Else
                            MDE1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                            MDE2 = Trim(Rs3.Fields("DESE2").Value)
                        Else
                            MDE2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                            MDE3 = Trim(Rs3.Fields("DESE3").Value)
                        Else
                            MDE3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                            MDE4 = Trim(Rs3.Fields("DESE4").Value)
                        Else
                            MDE4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                            MDE5 = Trim(Rs3.Fields("DESE5").Value)
                        Else
                            MDE5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                            MDE6 = Trim(Rs3.Fields("DESE6").Value)
                        Else
                            MDE6 = ""
                        End If
                        ''0707
                        If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                            MDE7 = Trim(Rs3.Fields("DESE7").Value)
                        Else
                            MDE7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                            MDE8 = Trim(Rs3.Fields("DESE8").Value)
                        Else
                            MDE8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                            MDE9 = Trim(Rs3.Fields("DESE9").Value)
                        Else
                            MDE9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                            MDE10 = Trim(Rs3.Fields("DESE10").Value)
                        Else
                            MDE10 = ""
                        End If
                        ' DES1 to DES10 are read only for LAUREL and STB. Other case types leave
                        ' MDS1 to MDS10 as they were.
                        If CaseType = "LAUREL" Or CaseType = "STB" Then
                            ''0708
                            If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                                MDS1 = Trim(Rs3.Fields("DES1").Value)
                            Else
                                MDS1 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                                MDS2 = Trim(Rs3.Fields("DES2").Value)
                            Else
                                MDS2 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                                MDS3 = Trim(Rs3.Fields("DES3").Value)
                            Else
                                MDS3 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                                MDS4 = Trim(Rs3.Fields("DES4").Value)
                            Else
                                MDS4 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                                MDS5 = Trim(Rs3.Fields("DES5").Value)
                            Else
                                MDS5 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                                MDS6 = Trim(Rs3.Fields("DES6").Value)
                            Else
                                MDS6 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                                MDS7 = Trim(Rs3.Fields("DES7").Value)
                            Else
                                MDS7 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                                MDS8 = Trim(Rs3.Fields("DES8").Value)
                            Else
                                MDS8 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                                MDS9 = Trim(Rs3.Fields("DES9").Value)
                            Else
                                MDS9 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                                MDS10 = Trim(Rs3.Fields("DES10").Value)
                            Else
                                MDS10 = ""
                            End If
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            ' MQUP is kept as text with one to four decimals, so 12.5 stays
                            ' "12.5". OPUP holds the raw value. The pattern has no group
                            ' separator, so CDbl can read the text back later.
                            MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                            OPUP = Rs3.Fields("PUP").Value
                        Else
                            MQUP = ""
                            OPUP = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            ' MPIC is kept as text with one to three decimals, and OPIC holds the
                            ' raw cost. A null or 0 cost leaves MPIC blank and OPIC 0.
                            MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                            OPIC = Rs3.Fields("PCOST").Value
                        Else
                            MPIC = ""
                            OPIC = 0
                        End If
                        ''0708
                        If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                            ' Every path through the customer file sets CSPI, either to the PPINO
                            ' text or to "". A blank or null PPINO gives "".
                            ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If
                        ' Only in this branch are MFA and OMFA trimmed. The matching branch
                        ' further down stores PFCTY as it is.
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                            MFA = Trim(Rs3.Fields("PFCTY").Value)
                            OMFA = Trim(Rs3.Fields("PFCTY").Value)
                            ' Rs5 is sought under CODE with the factory code. A hit sets NowFaDlr
                            ' and NowFaMea from that row's CSTDLR and CFTCBM.
                            Rs5.Requery()
                            Rs5.Index = "CODE"
                            ''0714
                            Rs5.Seek(Trim(MFA))
                            ''0714
                            If Rs5.EOF = False Then
                                ' 200 is the ADO adVarChar type, unlike the 202 test used for the
                                ' other tables. The fill runs before the Trim calls below, which
                                ' throw on DBNull. Filled fields are saved to the factory table
                                ' straight away.
                                For i As Integer = 0 To Rs5.Fields.Count - 1
                                    If IsDBNull(Rs5.Fields(i).Value) Then
                                        If Rs5.Fields(i).Type = 200 Then
                                            Rs5.Fields(i).Value = ""
                                        Else
                                            Rs5.Fields(i).Value = 0
                                        End If
                                        Rs5.Update()
                                    End If
                                Next i
                                ' NowFaDlr falls back to LocUseDolr when CSTDLR is blank. The
                                ' item's factory record further down can still replace it.
                                If Trim(Rs5.Fields("CSTDLR").Value) <> "" Then
                                    NowFaDlr = Rs5.Fields("CSTDLR").Value
                                Else
                                    NowFaDlr = LocUseDolr
                                End If
                                ' When CFTCBM is blank, NowFaMea falls back to "2" for the CN
                                ' version and "1" otherwise. If Rs5 has no row for the code,
                                ' NowFaDlr and NowFaMea keep their earlier values.
                                If Trim(Rs5.Fields("CFTCBM").Value) <> "" Then
                                    NowFaMea = Rs5.Fields("CFTCBM").Value
                                Else
                                    If Version = "CN" Then
                                        NowFaMea = "2"
                                    Else
                                        NowFaMea = "1"
                                    End If
                                End If
                            End If
                            ' Rs8 and Conn8 are closed again right after this read, so this call
                            ' must leave both of them open.
                            ConnFctyTbl()
                            Rs8.Requery()
                            Rs8.Index = "NBR"
                            ' Rs8 is searched by the item number TxtNbr0, not by the factory code
                            ' MFA.
                            Rs8.Seek(Trim(TxtNbr0.Text))
                            ''0714
                            If Rs8.EOF = False Then
                                For i As Integer = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(i).Value) Then
                                        If Rs8.Fields(i).Type = 202 Then
                                            Rs8.Fields(i).Value = ""
                                        Else
                                            Rs8.Fields(i).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next i
                                ' FNBR is shown in Text13 after both customer branches.
                                If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                    FNBR = Rs8.Fields("FCTYNBR").Value
                                Else
                                    FNBR = ""
                                End If
                                ' At most three decimals and at least one: 12.5 gives "12.5", 3
                                ' gives "3.0" and 1.23456 gives "1.235".
                                If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                    MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                                Else
                                    MC = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                    ' FRTCAC "2" keeps up to five decimals on MEA, and any other
                                    ' value keeps up to four. Both always show at least one
                                    ' decimal. Example: 0.123456 shows as 0.12346 or 0.1235.
                                    If FRTCAC = "2" Then
                                        MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                    Else
                                        MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                    End If
                                Else
                                    MMEA = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    ' The quantity is shown rounded to whole units, so 12.6 shows
                                    ' as 13.
                                    MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                                Else
                                    MPQ = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                    ' Pack, net weight and gross weight always show two decimals,
                                    ' so 1.5 gives "1.50".
                                    MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                                Else
                                    MCFT = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                    MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                                Else
                                    MNW = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                    MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                                Else
                                    MGW = ""
                                End If
                                ' The item's own factory record takes priority over the Rs5
                                ' default, in this order: its PCRY, then its CSTDLR. If both are
                                ' blank, NowFaDlr keeps the value set from Rs5 or from an earlier
                                ' call.
                                If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("PCRY").Value
                                Else
                                    If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                        NowFaDlr = Rs8.Fields("CSTDLR").Value
                                    End If
                                End If
                            End If
                            ' In this branch both Rs8 and Conn8 are closed whatever GoVer is.
                            Rs8.Close()
                            Conn8.Close()
                            ''0714
                            RsOp8 = "N"
                            ''0714
                            If Trim(MPIC) = "" Then
                                ' Blank MPIC, MQUP and MMEA become 0 so that CDbl below cannot
                                ' fail on an empty string. They keep that 0, so on this path
                                ' Text113, Text111 and Text115 show "0" instead of blank.
                                OPFT = 0
                                MPIC = 0
                            End If
                            If Trim(MQUP) = "" Then
                                MQUP = 0
                            End If
                            If Trim(MMEA) = "" Then
                                MMEA = 0
                            End If
                            ' Profit is only worked out when both cost and price are nonzero. The
                            ' cost-based modes divide by MPIC / MQRAT and the last mode divides by
                            ' MQUP, so a zero in either would divide by zero.
                            If CDbl(MPIC) <> 0 And CDbl(MQUP) <> 0 Then
                                If Trim(MMEA) = "" Then
                                    MMEA = 0
                                End If
                                ' MCAC picks the profit formula. MPIC is divided by MQRAT to get
                                ' the cost the price is compared with. Mode 1 gives markup on that
                                ' cost. Example: MPIC 30 and MQRAT 6 give a cost of 5, and MQUP 6
                                ' gives (6 - 5) * 100 / 5 = 20.
                                If MCAC = "1" Then
                                    OPFT = ((CDbl(MQUP) - (MPIC / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT)
                                ElseIf MCAC = "2" Then
                                    ' Mode 2 divides the price by 1 + MINS and subtracts MFRT *
                                    ' MMEA before taking markup on cost. Example: MQUP 6.6 and
                                    ' MINS 0.1 give 6, and MFRT 2 with MMEA 0.25 takes off 0.5,
                                    ' leaving 5.5. With a cost of 5 that is (5.5 - 5) * 100 / 5 =
                                    ' 10.
                                    OPFT = ((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT)
                                ElseIf MCAC = "3" Then
                                    ' Mode 3 has the same numerator as mode 2 but adds MFRT * MMEA
                                    ' to the denominator. With the same numbers, 0.5 * 100 / (5 +
                                    ' 0.5) = 9.09.
                                    OPFT = ((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA)))
                                Else
                                    ' Any other MCAC gives margin on the selling price rather than
                                    ' on cost. MQUP * (1 - MINS), less the cost and MFRT * MMEA,
                                    ' is divided by MQUP. With the same numbers, (5.94 - 5.5) /
                                    ' 6.6 * 100 = 6.67.
                                    OPFT = ((((CDbl(MQUP) * (1 - MINS)) - ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA)))) / CDbl(MQUP)) * 100)
                                End If
                            Else
                                OPFT = 0
                            End If
                        Else
                            ' Without a factory code, the factory and packing values are cleared
                            ' and the profit is 0. MFA is not touched here, because it is reset
                            ' from OMFA after both files are read.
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
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        ' The write-back target is the row whose NBR is MNBR, while the values
                        ' came from the row found by OURNBR = MDBCHKON. If there is no MNBR row,
                        ' nothing is written but the boxes keep the loaded values. Every numeric
                        ' box must parse with CDbl here.
                        Rs3.Seek(MNBR)
                        If Rs3.EOF = False Then
                            ' Only the company number and the 21 history fields are assigned.
                            ' Every other field of the MNBR row keeps its stored value.
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            Rs3.Fields("HCRY").Value = Text40.Text
                            ' The boxes go back through their formatted text, so values are
                            ' rounded to the shown decimals. HUP 12.34567 shows as "12.3457" and
                            ' is stored as 12.3457, and HCOST 1.23456 is stored as 1.235.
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
                            Rs3.Update()
                        End If
                    Else
                        Rs3.Requery()
                        Rs3.Index = "NBR"
                        Rs3.Seek(ChkNbr)
                        If Rs3.EOF = False Then
                            ' The mismatched row keeps its NBR and takes the master company
                            ' number, and its high, low and latest history is zeroed. Text fields
                            ' get "" and numeric and date fields get 0.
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
                            ' One Update saves the company number and all 21 cleared fields
                            ' together.
                            Rs3.Update()
                            ''0708
                            For i As Integer = 0 To 20
                                ' This builds the names Text40 to Text420, and i = 10 gives
                                ' "Text410". Controls finds a control by its name, so every one of
                                ' these names must exist on Panel4. Text443 is outside the range
                                ' and is not cleared by this loop.
                                Panel4.Controls("Text4" & i).Text = ""
                            Next
                            ''0708
                            If CaseType = "RT" Then
                                ' For RT only Text141 is cleared. Text225, which was filled from
                                ' the same NCMNBR, keeps its text.
                                Text141.Text = ""
                            End If
                            ' Text143 is cleared on every clearing path, but no loading path sets
                            ' it.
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
                            MDE1 = ""
                            MDE2 = ""
                            MDE3 = ""
                            MDE4 = ""
                            MDE5 = ""
                            MDE6 = ""
                            MDE7 = ""
                            MDE8 = ""
                            MDE9 = ""
                            MDE10 = ""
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
                            ExpOdrToHistory.CSPI = ""
                            FNBR = ""
                            MC = ""
                            MMEA = ""
                            MPQ = ""
                            MCFT = ""
                            MNW = ""
                            MGW = ""
                            OPFT = 0
                            ' MMOUP and LastOdrNo are reset as well, so no order data from an
                            ' earlier call carries over.
                            MMOUP = 0
                            LastOdrNo = ""
                        Else
                            ''0708
                            For i As Integer = 0 To 20
                                ' The ChkNbr row was not found on this re-seek, so nothing is
                                ' written and the same boxes and fields are cleared.
                                Panel4.Controls("Text4" & i).Text = ""
                            Next
                            ''0708
                            If CaseType = "RT" Then
                                Text141.Text = ""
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
                            MDE1 = ""
                            MDE2 = ""
                            MDE3 = ""
                            MDE4 = ""
                            MDE5 = ""
                            MDE6 = ""
                            MDE7 = ""
                            MDE8 = ""
                            MDE9 = ""
                            MDE10 = ""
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
                            ExpOdrToHistory.CSPI = ""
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
                    ' In this branch the boxes are not written back, so zero and null show as
                    ' blank instead of "0".
                    If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                        Text40.Text = Rs3.Fields("HCRY").Value
                    Else
                        Text40.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                        Text41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                    Else
                        Text41.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                        Text42.Text = Rs3.Fields("HUDTE").Value
                    Else
                        Text42.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HQRAT").Value) And Rs3.Fields("HQRAT").Value <> 0 Then
                        Text43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                    Else
                        Text43.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                        Text44.Text = Rs3.Fields("HFCTY").Value
                    Else
                        Text44.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("HCOST").Value) And Rs3.Fields("HCOST").Value <> 0 Then
                        ' In this branch each cost box gets the row's currency field appended with
                        ' no separator: HFCRY here, then LFCRY and PFCRY below. HCOST 12.5 shows
                        ' as 12.500 followed by that text.
                        Text45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000") & Rs3.Fields("HFCRY").Value
                    Else
                        Text45.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                        Text46.Text = Rs3.Fields("HCDTE").Value
                    Else
                        Text46.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                        Text47.Text = Rs3.Fields("LCRY").Value
                    Else
                        Text47.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LUP").Value) And Rs3.Fields("LUP").Value <> 0 Then
                        Text48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                    Else
                        Text48.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                        Text49.Text = Rs3.Fields("LUDTE").Value
                    Else
                        Text49.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("LQRAT").Value) And Rs3.Fields("LQRAT").Value <> 0 Then
                        Text410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                    Else
                        Text410.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                        Text411.Text = Rs3.Fields("LFCTY").Value
                    Else
                        Text411.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("LCOST").Value) And Rs3.Fields("LCOST").Value <> 0 Then
                        Text412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000") & Rs3.Fields("LFCRY").Value
                    Else
                        Text412.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                        Text413.Text = Rs3.Fields("LCDTE").Value
                    Else
                        Text413.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                        Text414.Text = Rs3.Fields("PCRY").Value
                    Else
                        Text414.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                        Text415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                    Else
                        Text415.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                        Text416.Text = Rs3.Fields("PUDTE").Value
                    Else
                        Text416.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PQRAT").Value) And Rs3.Fields("PQRAT").Value <> 0 Then
                        Text417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                    Else
                        Text417.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                        Text418.Text = Rs3.Fields("PFCTY").Value
                    Else
                        Text418.Text = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                        Text419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000") & Rs3.Fields("PFCRY").Value
                    Else
                        Text419.Text = ""
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                        Text420.Text = Rs3.Fields("PCDTE").Value
                    Else
                        Text420.Text = ""
                    End If
                    '' 20230303 添加新的料號欄位
                    If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                        Text443.Text = Rs3.Fields("SPMARKCSTM").Value
                    Else
                        Text443.Text = ""
                    End If
                    ''20190715
                    MMOUP = Rs3.Fields("OUP").Value
                    LastOdrNo = Rs3.Fields("ODRNBR").Value
                    ' For RT, NCMNBR goes into both Text141 and Text225, as in the mismatch
                    ' branch.
                    If CaseType = "RT" Then
                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text141.Text = ""
                        Else
                            Text141.Text = Rs3.Fields("NCMNBR").Value
                        End If

                        If IsDBNull(Rs3.Fields("NCMNBR").Value) Then
                            Text225.Text = ""
                        Else
                            Text225.Text = Rs3.Fields("NCMNBR").Value
                        End If
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                        PIN = Trim(Rs3.Fields("PINBR").Value)
                    Else
                        PIN = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                        MDP1 = Trim(Rs3.Fields("DESP1").Value)
                    Else
                        MDP1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                        MDP2 = Trim(Rs3.Fields("DESP2").Value)
                    Else
                        MDP2 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                        MDP3 = Trim(Rs3.Fields("DESP3").Value)
                    Else
                        MDP3 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                        MDP4 = Trim(Rs3.Fields("DESP4").Value)
                    Else
                        MDP4 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                        MDP5 = Trim(Rs3.Fields("DESP5").Value)
                    Else
                        MDP5 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                        MDP6 = Trim(Rs3.Fields("DESP6").Value)
                    Else
                        MDP6 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                        MDP7 = Trim(Rs3.Fields("DESP7").Value)
                    Else
                        MDP7 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                        MDP8 = Trim(Rs3.Fields("DESP8").Value)
                    Else
                        MDP8 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                        MDP9 = Trim(Rs3.Fields("DESP9").Value)
                    Else
                        MDP9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                        MDP10 = Trim(Rs3.Fields("DESP10").Value)
                    Else
                        MDP10 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                        MDE1 = Trim(Rs3.Fields("DESE1").Value)
                    Else
                        MDE1 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                        MDE2 = Trim(Rs3.Fields("DESE2").Value)
                    Else
                        MDE2 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                        MDE3 = Trim(Rs3.Fields("DESE3").Value)
                    Else
                        MDE3 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                        MDE4 = Trim(Rs3.Fields("DESE4").Value)
                    Else
                        MDE4 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                        MDE5 = Trim(Rs3.Fields("DESE5").Value)
                    Else
                        MDE5 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                        MDE6 = Trim(Rs3.Fields("DESE6").Value)
                    Else
                        MDE6 = ""
                    End If
                    ''0707
                    If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                        MDE7 = Trim(Rs3.Fields("DESE7").Value)
                    Else
                        MDE7 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                        MDE8 = Trim(Rs3.Fields("DESE8").Value)
                    Else
                        MDE8 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                        MDE9 = Trim(Rs3.Fields("DESE9").Value)
                    Else
                        MDE9 = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                        MDE10 = Trim(Rs3.Fields("DESE10").Value)
                    Else
                        MDE10 = ""
                    End If
                    If CaseType = "LAUREL" Or CaseType = "STB" Then
                        ''0708
                        If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                            MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                            MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                            MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                            MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                            MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            MDS5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                            MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                            MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                            MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                            MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                            MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            MDS10 = ""
                        End If
                    End If
                    If CaseType = "LAUREL" Then
                        ''0708
                        If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                            MDS1 = Trim(Rs3.Fields("DES1").Value)
                        Else
                            MDS1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                            MDS2 = Trim(Rs3.Fields("DES2").Value)
                        Else
                            MDS2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                            MDS3 = Trim(Rs3.Fields("DES3").Value)
                        Else
                            MDS3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                            MDS4 = Trim(Rs3.Fields("DES4").Value)
                        Else
                            MDS4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                            MDS5 = Trim(Rs3.Fields("DES5").Value)
                        Else
                            MDS5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                            MDS6 = Trim(Rs3.Fields("DES6").Value)
                        Else
                            MDS6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                            MDS7 = Trim(Rs3.Fields("DES7").Value)
                        Else
                            MDS7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                            MDS8 = Trim(Rs3.Fields("DES8").Value)
                        Else
                            MDS8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                            MDS9 = Trim(Rs3.Fields("DES9").Value)
                        Else
                            MDS9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                            MDS10 = Trim(Rs3.Fields("DES10").Value)
                        Else
                            MDS10 = ""
                        End If
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                        MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                        OPUP = Rs3.Fields("PUP").Value
                    Else
                        MQUP = ""
                        OPUP = 0
                    End If
                    If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                        MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                        OPIC = Rs3.Fields("PCOST").Value
                    Else
                        MPIC = ""
                        OPIC = 0
                    End If
                    ''0708
                    If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                        ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                    Else
                        ExpOdrToHistory.CSPI = ""
                    End If
                    If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                        MFA = Rs3.Fields("PFCTY").Value
                        OMFA = Rs3.Fields("PFCTY").Value
                        Rs5.Requery()
                        Rs5.Index = "CODE"
                        ''0714
                        Rs5.Seek(Trim(MFA))
                        ''0714
                        If Rs5.EOF = False Then
                            For i As Integer = 0 To Rs5.Fields.Count - 1
                                If IsDBNull(Rs5.Fields(i).Value) Then
                                    If Rs5.Fields(i).Type = 200 Then
                                        Rs5.Fields(i).Value = ""
                                    Else
                                        Rs5.Fields(i).Value = 0
                                    End If
                                    Rs5.Update()
                                End If
                            Next i
                            If Trim(Rs5.Fields("CSTDLR").Value) <> "" Then
                                NowFaDlr = Rs5.Fields("CSTDLR").Value
                            Else
                                NowFaDlr = LocUseDolr
                            End If
                            If Trim(Rs5.Fields("CFTCBM").Value) <> "" Then
                                NowFaMea = Rs5.Fields("CFTCBM").Value
                            Else
                                If Version = "CN" Then
                                    NowFaMea = "2"
                                Else
                                    NowFaMea = "1"
                                End If
                            End If
                        End If
                        ' ConnFctyTbl has to leave Rs8 open here too. Whether Conn8 is closed
                        ' afterwards depends on GoVer.
                        ConnFctyTbl()
                        Rs8.Requery()
                        Rs8.Index = "NBR"
                        Rs8.Seek(Trim(TxtNbr0.Text))
                        ''0714
                        If Rs8.EOF = False Then
                            For i As Integer = 0 To Rs8.Fields.Count - 1
                                If IsDBNull(Rs8.Fields(i).Value) Then
                                    If Rs8.Fields(i).Type = 202 Then
                                        Rs8.Fields(i).Value = ""
                                    Else
                                        Rs8.Fields(i).Value = 0
                                    End If
                                    Rs8.Update()
                                End If
                            Next i
                            If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                FNBR = Rs8.Fields("FCTYNBR").Value
                            Else
                                FNBR = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                            Else
                                MC = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                If FRTCAC = "2" Then
                                    MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                Else
                                    MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                End If
                            Else
                                MMEA = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                            Else
                                MPQ = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                            Else
                                MCFT = ""
                            End If

                            If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                            Else
                                MNW = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                            Else
                                MGW = ""
                            End If
                            If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                NowFaDlr = Rs8.Fields("PCRY").Value
                            Else
                                If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("CSTDLR").Value
                                End If
                            End If
                        End If
                        ''20190915
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            ' LOCAL and AZURE take the Else and close only Rs8, leaving Conn8
                            ' open. Every other GoVer closes both.
                            Rs8.Close()
                            Conn8.Close()
                            ''0714
                            RsOp8 = "N"
                        Else
                            Rs8.Close()
                            ''0714
                            RsOp8 = "N"
                        End If
                        ''0714
                        If Trim(MPIC) = "" Then
                            ' This is the same blank-to-0 rule as the mismatch branch, except that
                            ' MMEA is only zeroed inside the profit test. A blank MMEA therefore
                            ' stays blank when the cost or the price is 0.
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
                            ' These are the same four profit formulas as in the mismatch branch,
                            ' with the same worked numbers.
                            If MCAC = "1" Then
                                OPFT = ((CDbl(MQUP) - (MPIC / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT)
                            ElseIf MCAC = "2" Then
                                OPFT = ((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / (CDbl(MPIC) / MQRAT)
                            ElseIf MCAC = "3" Then
                                OPFT = ((((CDbl(MQUP) / (1 + MINS)) - (MFRT * MMEA)) - (CDbl(MPIC) / MQRAT)) * 100) / ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA)))
                            Else
                                ''0716
                                OPFT = ((((CDbl(MQUP) * (1 - MINS)) - ((CDbl(MPIC) / MQRAT) + (MFRT * CDbl(MMEA)))) / CDbl(MQUP)) * 100)
                                ''0716
                            End If
                        Else
                            OPFT = 0
                        End If
                        ''0122
                    Else
                        ' With no factory code in this branch, the factory and packing values are
                        ' cleared and OPFT is not changed.
                        OMFA = ""
                        FNBR = ""
                        MC = ""
                        MMEA = ""
                        MPQ = ""
                        MCFT = ""
                        MNW = ""
                        MGW = ""
                    End If
                End If
            Else
                ' The ChkNbr row is no longer in the customer file, so the history boxes and the
                ' loaded values are cleared.
                For i As Integer = 0 To 20
                    Panel4.Controls("Text4" & i).Text = ""
                Next
                If CaseType = "RT" Then
                    Text141.Text = ""
                End If
                Text143.Text = ""
                ' Unlike the no-match path below, this path leaves OPFT, MMOUP and LastOdrNo as
                ' they were.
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
                MDE1 = ""
                MDE2 = ""
                MDE3 = ""
                MDE4 = ""
                MDE5 = ""
                MDE6 = ""
                MDE7 = ""
                MDE8 = ""
                MDE9 = ""
                MDE10 = ""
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
                ExpOdrToHistory.CSPI = ""
                FNBR = ""
                MC = ""
                MMEA = ""
                MPQ = ""
                MCFT = ""
                MNW = ""
                MGW = ""
            End If
        Else
            ' No customer row matched any of the three keys. The history boxes and all the
            ' description, price and factory values are cleared.
            For i As Integer = 0 To 20
                Panel4.Controls("Text4" & i).Text = ""
            Next
            If CaseType = "RT" Then
                Text141.Text = ""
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
            MDE1 = ""
            MDE2 = ""
            MDE3 = ""
            MDE4 = ""
            MDE5 = ""
            MDE6 = ""
            MDE7 = ""
            MDE8 = ""
            MDE9 = ""
            MDE10 = ""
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
            ExpOdrToHistory.CSPI = ""
            FNBR = ""
            MC = ""
            MMEA = ""
            MPQ = ""
            MCFT = ""
            MNW = ""
            MGW = ""
            MMOUP = 0
            LastOdrNo = ""

        End If
        ' In MAUT "1" or LOCAL mode the customer history boxes are blanked after loading, and only
        ' the factory code is put back into Text418. The loaded MQUP, MPIC and the other values
        ' still feed the summary boxes below.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            For i As Integer = 0 To 20
                Panel4.Controls("Text4" & i).Text = ""
            Next
            ' OMFA holds the loaded row's PFCTY, or "" when there was none. The latest-row factory
            ' box therefore still carries the code that PrcHiLowShow copies into Text60.
            Text418.Text = OMFA
        End If
        ' The module values go to the summary boxes whether or not the lookups found anything. The
        ' clearing paths leave them blank.
        Text13.Text = FNBR
        Text111.Text = MQUP
        ' OLDUP, OLDMEA, OLDQNTY and OLDGW keep a numeric copy of the loaded values. A blank
        ' string becomes 0, so they always hold a number.
        If IsNumeric(MQUP) Then
            OLDUP = MQUP
        Else
            OLDUP = 0
        End If
        ' RT always shows FPFT. Other case types show 0 when a nonzero price was loaded, and fall
        ' back to MPFT when the price is 0 or blank.
        If CaseType = "RT" Then
            Text110.Text = FPFT
        Else
            If IsNumeric(MQUP) Then
                If MQUP <> 0 Then
                    Text110.Text = 0
                Else
                    Text110.Text = MPFT
                End If
            Else
                Text110.Text = MPFT
            End If
        End If
        ' MFA is copied here before it is reset from OMFA further down. When no factory code was
        ' loaded, Text112 shows whatever MFA held before this call.
        Text112.Text = MFA
        Text113.Text = MPIC
        Text114.Text = MC
        Text115.Text = MMEA
        If IsNumeric(MMEA) Then
            OLDMEA = MMEA
        Else
            OLDMEA = 0
        End If
        Text116.Text = MPQ
        If IsNumeric(MPQ) Then
            OLDQNTY = MPQ
        Else
            OLDQNTY = 0
        End If
        Text117.Text = MCFT
        Text118.Text = MNW
        Text119.Text = MGW
        If IsNumeric(MGW) Then
            OLDGW = MGW
        Else
            OLDGW = 0
        End If
        ' On a matching row of a case type other than LAUREL or STB, MDS1 to MDS10 are not
        ' reloaded. Text120 to Text129 then show the values left from before this call.
        Text130.Text = MDP1
        Text131.Text = MDP2
        Text132.Text = MDP3
        Text133.Text = MDP4
        Text134.Text = MDP5
        Text135.Text = MDP6
        Text136.Text = MDP7
        Text137.Text = MDP8
        Text138.Text = MDP9
        Text139.Text = MDP10
        Text210.Text = MDE1
        Text211.Text = MDE2
        Text212.Text = MDE3
        Text213.Text = MDE4
        Text214.Text = MDE5
        Text215.Text = MDE6
        Text216.Text = MDE7
        Text217.Text = MDE8
        Text218.Text = MDE9
        Text219.Text = MDE10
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
        ' OLDQTY and OLDSHPQ are reset to 0 for every item loaded.
        OLDQTY = 0
        OLDSHPQ = 0
        ' In tutor status Y or X the factory code goes to Text418. MPIC, MC and MQUP are read back
        ' from the boxes just filled from them, so they end up as the displayed text.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Text418.Text = Text112.Text
            MPIC = Text113.Text
            MC = Text114.Text
            MQUP = Text111.Text
        End If
        ' In the same MAUT "1" or LOCAL mode the country file is not searched, and its boxes
        ' Text421 to Text441 are just cleared.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            For i As Integer = 21 To 41
                Panel4.Controls("Text4" & i).Text = ""
            Next
        Else
            ' The country file is searched in the same order as the customer file. ChkNbr is
            ' reused, so from here on it holds the country row's NBR.
            Rs4.Requery()
            Rs4.Index = "NBR"
            Rs4.Seek(Trim(TxtNbr0.Text))
            If Rs4.EOF = False Then
                ChkNbr = Trim(Rs4.Fields("NBR").Value)
                ' CNTYON, like CSTMON, feeds only the mismatch message. The comparison reads
                ' OURNBR from the row again.
                CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                CNDO = "Y"
            Else
                Rs4.Requery()
                Rs4.Index = "OURNBR"
                Rs4.Seek(Trim(TxtNbr1.Text))
                If Rs4.EOF = False Then
                    ChkNbr = Trim(Rs4.Fields("NBR").Value)
                    CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                    CNDO = "Y"
                Else
                    ' As for the customer file, a blank TxtNbr2 is never sought, and CNDO records
                    ' whether any of the three keys matched.
                    If Trim(TxtNbr2.Text) <> "" Then
                        Rs4.Requery()
                        Rs4.Index = "PINBR"
                        Rs4.Seek(Trim(TxtNbr2.Text))
                        If Rs4.EOF = False Then
                            ChkNbr = Trim(Rs4.Fields("NBR").Value)
                            CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                            CNDO = "Y"
                        Else
                            ChkNbr = ""
                            CNTYON = ""
                            CNDO = "N"
                        End If
                    Else
                        ChkNbr = ""
                        CNTYON = ""
                        CNDO = "N"
                    End If
                End If
            End If
            ' When CNDO is "Y", the row is sought again by ChkNbr under NBR before any field is
            ' read.
            If CNDO = "Y" Then
                Rs4.Requery()
                Rs4.Index = "NBR"
                Rs4.Seek(Trim(ChkNbr))
                If Rs4.EOF = False Then

                    ' The same master-wins rule applies as for the customer file. Here the row
                    ' holding MDBCHKON is null-filled before it is read.
                    If Trim(Rs4.Fields("OURNBR").Value) <> MDBCHKON Then
                        ' The message says the country record's company number CNTYON differs from
                        ' the master's MDBCHKON. The master is authoritative, and the record must
                        ' be cleared and merged again.
                        MsgBox("此國家檔所存的公司編號是 " & CNTYON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                        ' Only the row this OURNBR seek lands on is null-filled, read and written
                        ' back, even if more than one row holds the master number.
                        Rs4.Requery()
                        Rs4.Index = "OURNBR"
                        Rs4.Seek(MDBCHKON)
                        ''0714
                        If Rs4.EOF = False Then
                            ' The master-number row is null-filled before its fields are read, so
                            ' the reads below do not meet DBNull from that row.
                            For j As Integer = 0 To Rs4.Fields.Count - 1
                                If IsDBNull(Rs4.Fields(j).Value) Then
                                    If Rs4.Fields(j).Type = 202 Then
                                        Rs4.Fields(j).Value = ""
                                    Else
                                        Rs4.Fields(j).Value = 0
                                    End If
                                    Rs4.Update()
                                End If
                            Next j
                            If Not IsDBNull(Rs4.Fields("HCRY").Value) Then
                                Text421.Text = Rs4.Fields("HCRY").Value
                            Else
                                Text421.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HUP").Value) And Rs4.Fields("HUP").Value <> 0 Then
                                Text422.Text = Format(Rs4.Fields("HUP").Value, "####0.0000")
                            Else
                                ' Numeric boxes get "0" on null or zero, because CDbl reads them
                                ' back below. The date boxes in this branch get "" instead of the
                                ' "0" used by the customer branch, and go back as text.
                                Text422.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("HUDTE").Value) Then
                                Text423.Text = Rs4.Fields("HUDTE").Value
                            Else
                                Text423.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HQRAT").Value) And Rs4.Fields("HQRAT").Value <> 0 Then
                                Text424.Text = Format(Rs4.Fields("HQRAT").Value, "#0.0000")
                            Else
                                Text424.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("HFCTY").Value) Then
                                Text425.Text = Rs4.Fields("HFCTY").Value
                            Else
                                Text425.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HCOST").Value) And Rs4.Fields("HCOST").Value <> 0 Then
                                ' Country costs are shown without a currency suffix, unlike the
                                ' customer cost boxes of a matching row.
                                Text426.Text = Format(Rs4.Fields("HCOST").Value, "#####0.000")
                            Else
                                Text426.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("HCDTE").Value) Then
                                Text427.Text = Rs4.Fields("HCDTE").Value
                            Else
                                Text427.Text = ""
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("LCRY").Value) Then
                                Text428.Text = Rs4.Fields("LCRY").Value
                            Else
                                Text428.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LUP").Value) And Rs4.Fields("LUP").Value <> 0 Then
                                Text429.Text = Format(Rs4.Fields("LUP").Value, "####0.0000")
                            Else
                                Text429.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("LUDTE").Value) Then
                                Text430.Text = Rs4.Fields("LUDTE").Value
                            Else
                                Text430.Text = ""
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("LQRAT").Value) And Rs4.Fields("LQRAT").Value <> 0 Then
                                Text431.Text = Format(Rs4.Fields("LQRAT").Value, "#0.0000")
                            Else
                                Text431.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("LFCTY").Value) Then
                                Text432.Text = Rs4.Fields("LFCTY").Value
                            Else
                                Text432.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LCOST").Value) And Rs4.Fields("LCOST").Value <> 0 Then
                                Text433.Text = Format(Rs4.Fields("LCOST").Value, "#####0.000")
                            Else
                                Text433.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("LCDTE").Value) Then
                                Text434.Text = Rs4.Fields("LCDTE").Value
                            Else
                                Text434.Text = ""
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("PCRY").Value) Then
                                Text435.Text = Rs4.Fields("PCRY").Value
                            Else
                                Text435.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PUP").Value) And Rs4.Fields("PUP").Value <> 0 Then
                                Text436.Text = Format(Rs4.Fields("PUP").Value, "####0.0000")
                            Else
                                Text436.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("PUDTE").Value) Then
                                Text437.Text = Rs4.Fields("PUDTE").Value
                            Else
                                Text437.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PQRAT").Value) And Rs4.Fields("PQRAT").Value <> 0 Then
                                Text438.Text = Format(Rs4.Fields("PQRAT").Value, "#0.0000")
                            Else
                                Text438.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("PFCTY").Value) Then
                                Text439.Text = Rs4.Fields("PFCTY").Value
                            Else
                                Text439.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCOST").Value) And Rs4.Fields("PCOST").Value <> 0 Then
                                Text440.Text = Format(Rs4.Fields("PCOST").Value, "#####0.000")
                            Else
                                Text440.Text = 0
                            End If
                            ''0708
                            If Not IsDBNull(Rs4.Fields("PCDTE").Value) Then
                                Text441.Text = Rs4.Fields("PCDTE").Value
                            Else
                                Text441.Text = ""
                            End If
                            ' The write-back goes to the row found again by OURNBR = MDBCHKON,
                            ' which is the row just read, not the ChkNbr row.
                            Rs4.Requery()
                            Rs4.Index = "OURNBR"
                            Rs4.Seek(MDBCHKON)
                            If Rs4.EOF = False Then
                                ' OURNBR is set to the value the row was found by, so in effect
                                ' this rewrites the history fields with what was just read.
                                ' Numbers come back rounded to the shown decimals: an HQRAT of
                                ' 7.123456 returns as 7.1235.
                                Rs4.Fields("OURNBR").Value = MDBCHKON
                                Rs4.Fields("HCRY").Value = Text421.Text
                                Rs4.Fields("HUP").Value = CDbl(Text422.Text)
                                Rs4.Fields("HUDTE").Value = Text423.Text
                                Rs4.Fields("HQRAT").Value = CDbl(Text424.Text)
                                Rs4.Fields("HFCTY").Value = Text425.Text
                                Rs4.Fields("HCOST").Value = CDbl(Text426.Text)
                                Rs4.Fields("HCDTE").Value = Text427.Text
                                Rs4.Fields("LCRY").Value = Text428.Text
                                Rs4.Fields("LUP").Value = CDbl(Text429.Text)
                                Rs4.Fields("LUDTE").Value = Text430.Text
                                Rs4.Fields("LQRAT").Value = CDbl(Text431.Text)
                                Rs4.Fields("LFCTY").Value = Text432.Text
                                Rs4.Fields("LCOST").Value = CDbl(Text433.Text)
                                Rs4.Fields("LCDTE").Value = Text434.Text
                                Rs4.Fields("PCRY").Value = Text435.Text
                                Rs4.Fields("PUP").Value = CDbl(Text436.Text)
                                Rs4.Fields("PUDTE").Value = Text437.Text
                                Rs4.Fields("PQRAT").Value = CDbl(Text438.Text)
                                Rs4.Fields("PFCTY").Value = Text439.Text
                                Rs4.Fields("PCOST").Value = CDbl(Text440.Text)
                                Rs4.Fields("PCDTE").Value = Text441.Text
                                Rs4.Update()
                            End If
                        Else
                            Rs4.Requery()
                            Rs4.Index = "NBR"
                            Rs4.Seek(ChkNbr)
                            If Rs4.EOF = False Then
                                ' As with the customer file, the ChkNbr row takes the master
                                ' company number and its history is zeroed.
                                Rs4.Fields("OURNBR").Value = MDBCHKON
                                Rs4.Fields("HCRY").Value = ""
                                Rs4.Fields("HUP").Value = 0
                                Rs4.Fields("HUDTE").Value = 0
                                Rs4.Fields("HQRAT").Value = 0
                                Rs4.Fields("HFCTY").Value = ""
                                Rs4.Fields("HCOST").Value = 0
                                Rs4.Fields("HCDTE").Value = 0
                                Rs4.Fields("LCRY").Value = ""
                                Rs4.Fields("LUP").Value = 0
                                Rs4.Fields("LUDTE").Value = 0
                                Rs4.Fields("LQRAT").Value = 0
                                Rs4.Fields("LFCTY").Value = ""
                                Rs4.Fields("LCOST").Value = 0
                                Rs4.Fields("LCDTE").Value = 0
                                Rs4.Fields("PCRY").Value = ""
                                Rs4.Fields("PUP").Value = 0
                                Rs4.Fields("PUDTE").Value = 0
                                Rs4.Fields("PQRAT").Value = 0
                                Rs4.Fields("PFCTY").Value = ""
                                Rs4.Fields("PCOST").Value = 0
                                Rs4.Fields("PCDTE").Value = 0
                                Rs4.Update()
                                ' Text421 to Text441 are the country boxes, and every one of these
                                ' names must exist on Panel4.
                                For i As Integer = 21 To 41
                                    Panel4.Controls("Text4" & i).Text = ""
                                Next
                            Else
                                ' The ChkNbr row is also gone, so the country boxes are cleared
                                ' and nothing is written.
                                For i As Integer = 21 To 41
                                    Panel4.Controls("Text4" & i).Text = ""
                                Next
                            End If
                        End If
                    Else
                        ' The country file has no fill before its mismatch test, so the matching
                        ' row is null-filled here, inside the branch, before its fields are read.
                        For i As Integer = 0 To Rs4.Fields.Count - 1
                            If IsDBNull(Rs4.Fields(i).Value) Then
                                If Rs4.Fields(i).Type = 202 Then
                                    Rs4.Fields(i).Value = ""
                                Else
                                    Rs4.Fields(i).Value = 0
                                End If
                                Rs4.Update()
                            End If
                        Next i
                        ' As in the customer file's matching branch, nulls and zeros show as blank
                        ' here and nothing is written back.
                        If Not IsDBNull(Rs4.Fields("HCRY").Value) Then
                            Text421.Text = Rs4.Fields("HCRY").Value
                        Else
                            Text421.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("HUP").Value) And Rs4.Fields("HUP").Value <> 0 Then
                            Text422.Text = Format(Rs4.Fields("HUP").Value, "####0.0000")
                        Else
                            Text422.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("HUDTE").Value) Then
                            Text423.Text = Rs4.Fields("HUDTE").Value
                        Else
                            Text423.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("HQRAT").Value) And Rs4.Fields("HQRAT").Value <> 0 Then
                            Text424.Text = Format(Rs4.Fields("HQRAT").Value, "#0.0000")
                        Else
                            Text424.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("HFCTY").Value) Then
                            Text425.Text = Rs4.Fields("HFCTY").Value
                        Else
                            Text425.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("HCOST").Value) And Rs4.Fields("HCOST").Value <> 0 Then
                            Text426.Text = Format(Rs4.Fields("HCOST").Value, "#####0.000")
                        Else
                            Text426.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("HCDTE").Value) Then
                            Text427.Text = Rs4.Fields("HCDTE").Value
                        Else
                            Text427.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("LCRY").Value) Then
                            Text428.Text = Rs4.Fields("LCRY").Value
                        Else
                            Text428.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("LUP").Value) And Rs4.Fields("LUP").Value <> 0 Then
                            Text429.Text = Format(Rs4.Fields("LUP").Value, "####0.0000")
                        Else
                            Text429.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("LUDTE").Value) Then
                            Text430.Text = Rs4.Fields("LUDTE").Value
                        Else
                            Text430.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("LQRAT").Value) And Rs4.Fields("LQRAT").Value <> 0 Then
                            Text431.Text = Format(Rs4.Fields("LQRAT").Value, "#0.0000")
                        Else
                            Text431.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("LFCTY").Value) Then
                            Text432.Text = Rs4.Fields("LFCTY").Value
                        Else
                            Text432.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("LCOST").Value) And Rs4.Fields("LCOST").Value <> 0 Then
                            Text433.Text = Format(Rs4.Fields("LCOST").Value, "#####0.000")
                        Else
                            Text433.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("LCDTE").Value) Then
                            Text434.Text = Rs4.Fields("LCDTE").Value
                        Else
                            Text434.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("PCRY").Value) Then
                            Text435.Text = Rs4.Fields("PCRY").Value
                        Else
                            Text435.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PUP").Value) And Rs4.Fields("PUP").Value <> 0 Then
                            Text436.Text = Format(Rs4.Fields("PUP").Value, "####0.0000")
                        Else
                            Text436.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("PUDTE").Value) Then
                            Text437.Text = Rs4.Fields("PUDTE").Value
                        Else
                            Text437.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PQRAT").Value) And Rs4.Fields("PQRAT").Value <> 0 Then
                            Text438.Text = Format(Rs4.Fields("PQRAT").Value, "#0.0000")
                        Else
                            Text438.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("PFCTY").Value) Then
                            Text439.Text = Rs4.Fields("PFCTY").Value
                        Else
                            Text439.Text = ""
                        End If
                        If Not IsDBNull(Rs4.Fields("PCOST").Value) And Rs4.Fields("PCOST").Value <> 0 Then
                            Text440.Text = Format(Rs4.Fields("PCOST").Value, "#####0.000")
                        Else
                            Text440.Text = ""
                        End If
                        ''0708
                        If Not IsDBNull(Rs4.Fields("PCDTE").Value) Then
                            Text441.Text = Rs4.Fields("PCDTE").Value
                        Else
                            Text441.Text = ""
                        End If
                    End If
                Else
                    ' Rs4 no longer has the ChkNbr row on the re-seek, so the country boxes are
                    ' cleared.
                    For i As Integer = 21 To 41
                        Panel4.Controls("Text4" & i).Text = ""
                    Next
                End If
            Else
                ' No country row matched any of the three keys.
                For i As Integer = 21 To 41
                    Panel4.Controls("Text4" & i).Text = ""
                Next
            End If
        End If
        ' PrcHighLowB runs only after the customer and country boxes and the module values are
        ' settled.
        Call PrcHighLowB()

        ' These two boxes are cleared after PrcHighLowB returns, so nothing that call leaves in
        ' them survives.
        Text18.Text = ""
        Text140.Text = ""

        ' Every path above sets or clears OMFA. From here on, MFA holds a factory code only when
        ' this item's customer record had one.
        MFA = OMFA
        ' Only HKS quotations, where PIQT is "QT", can go to the worksheet. Everything else goes
        ' straight to PrcHiLowShow after the duplicate check.
        If CaseType = "HKS" And PIQT = "QT" Then

            ' This is always true in this branch. The duplicate company number check here is the
            ' same as in the other branch.
            If CaseType = "HKS" Then
                ' A blank TxtNbr(1) skips the check, so an empty key is never sought.
                If Trim(TxtNbr(1).Text) <> "" Then

                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    ' This seek uses TxtNbr(1) as typed, without Trim.
                    Rs1.Seek(TxtNbr(1).Text)
                    ' MTIT "Y" suppresses the duplicate company number warning. After a warning is
                    ' shown, MTIT is set to "".
                    If MTIT <> "Y" Then
                        If Rs1.EOF = False Then
                            ' The message says this company number is the same as that of record
                            ' ITMREC and asks the user to note it.
                            MsgBox("此公司編號 " & TxtNbr(1).Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆公司編號相同 !! 請做記錄 ")
                            MTIT = ""
                        End If
                    End If
                End If
            End If
            Rs9.Requery()
            ' No Index is set here, so Rs9 is searched with whatever Index it already has.
            Rs9.Seek(TxtNbr(0).Text)
            ' Only a row for the item number in Rs9 lets the item go to the worksheet. Without
            ' one, the summary screen is shown.
            If Rs9.EOF = False Then
                ' ODAD and QTAD go straight to the worksheet with WkTrns "1". Any other Para needs
                ' an Rs1 row for NowPiRec and uses WkTrns "2". Without that row, the message says
                ' the item cannot enter the worksheet and the summary is shown instead.
                If Para = "ODAD" Or Para = "QTAD" Then
                    ' WkTrns and Para3 are set before WorkSheetItemFind is called. ODAD and QTAD
                    ' skip the Rs1 check below.
                    WkTrns = "1"
                    Para3 = "WK"
                    Call WorkSheetItemFind()
                Else
                    ' Rs1 is requeried and sought again by ITMREC = NowPiRec, so its position from
                    ' the duplicate check above is discarded.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(NowPiRec)
                    If Rs1.EOF = False Then
                        WkTrns = "2"
                        Para3 = "WK"
                        Call WorkSheetItemFind()
                    Else
                        ' The message says this item cannot go into the worksheet.
                        MsgBox("此項不能進工作底搞 !!")
                        PrcHiLowShow()
                    End If
                End If
            Else
                PrcHiLowShow()
            End If
        Else
            ' The non-worksheet path runs the same HKS duplicate check and then always shows the
            ' summary screen.
            If CaseType = "HKS" Then
                If Trim(TxtNbr(1).Text) <> "" Then
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(TxtNbr(1).Text)
                    If MTIT <> "Y" Then
                        If Rs1.EOF = False Then
                            MsgBox("此公司編號 " & TxtNbr(1).Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆公司編號相同 !! 請做記錄 ")
                            MTIT = ""
                        End If
                    End If
                End If
            End If
            PrcHiLowShow()
        End If
    End Sub
End Class
