' Loads one item's price history into the quotation form. It settles a master company number,
' finds the item's customer and country price rows, checks each against that number, reads
' supplier packing data and computes a margin. Control runs top to bottom through one method,
' keyed on TxtNbr0, TxtNbr1 and TxtNbr2: RsAuto yields MDBCHKON, Rs3 and Rs4 yield the two price
' blocks, and Rs5 and Rs8 yield supplier data. PrcHighLowB runs next, and WorkSheetItemFind or
' PrcHiLowShow runs last. Results pass on only through shared state: the form's text boxes,
' ExpTableStru, ExpOdrToHistory and fields such as OMFA, NowFaDlr, MMOUP, LastOdrNo and the OLD
' values. The master number must be settled before either price chain runs, because each chain's
' last step and every company-number comparison use it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop.Excel

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the quotation screen for the item in TxtNbr0. It takes the company number from the
    ''' master file and loads the customer price block (TEXT40–TEXT420). Unless MAUT is "1" or GoVer
    ''' is "LOCAL", it also loads the country price block (TEXT421–TEXT441). It then reads supplier
    ''' packing data, computes the margin OPFT, and ends in either the worksheet path or
    ''' PrcHiLowShow. Stored rows change along the way: Null fields are overwritten and mismatched
    ''' company numbers are replaced by the master value, so this routine also writes to the files.
    ''' </summary>
    Public Sub PrcHighLowAOLD()
        ' ControlHide is called before anything is read, so its changes to the form are already in
        ' place when the message boxes below appear and when the price boxes are filled.
        ControlHide()
        ' A match on NBR in Rs1 only raises a warning: the number duplicates the item record
        ' shown, and the user is asked to note it. The routine then carries on.
        Rs1.Requery()
        ' Every lookup in this routine starts with Requery, which re-runs the recordset's query
        ' and puts the cursor back at the start. Rows changed by an earlier Update are then seen,
        ' and a previous miss left at EOF does not affect the next Seek.
        Rs1.index = "NBR"
        ' Unlike the later lookups, TxtNbr0 is passed here without Trim.
        Rs1.Seek(TxtNbr0.Text)
        ' The check only warns. Rs1 is neither changed nor used again until the worksheet branch
        ' at the end, where it is sought by a different index, ITMREC.
        If Rs1.EOF = False Then
            ' The message shows the typed number and the ITMREC of the matching Rs1 row, and
            ' processing continues as soon as the box is closed.
            MsgBox("此編號 " & TxtNbr0.Text & " 與 " & Rs1.Fields("ITMREC").Value & " 筆編號相同 !! 請做記錄 ")
        End If
        ' RsOp5 is set to "N" right before OpenFalist. The same "N" marker is given to RsOp8 each
        ' time Rs8 is closed further down.
        RsOp5 = "N"
        ' OpenFalist is the only call made between the Rs1 warning and the master lookup, so it
        ' runs before RsAuto and the price recordsets are sought.
        OpenFalist()
        ' The master company number MDBCHKON comes from RsAuto. It is taken from the row with NBR
        ' equal to TxtNbr0, then OURNBR equal to TxtNbr1, then OURNBR equal to TxtNbr0, and is ""
        ' if none of these match. Every later comparison and write-back is measured against this
        ' value.
        RsAuto.Requery()
        ' ADO Seek needs the Index property set before it is called. When no row matches, the
        ' recordset is left at EOF, and every EOF test below relies on that.
        RsAuto.index = "NBR"
        ' Trim drops leading and trailing blanks typed into the box, so " A123 " and "A123" seek
        ' the same key. The Seeks on Rs3, Rs4 and Rs8 trim the typed boxes the same way.
        RsAuto.Seek(Trim(TxtNbr0.Text))
        ' Only the first master step matches on NBR; the next two both use the OURNBR index.
        If RsAuto.EOF = False Then
            ' The master value is always the matched row's OURNBR, even in this first step where
            ' the row was found by NBR. Trimming it matters because it is later compared with
            ' Trim(OURNBR) of customer and country rows, and it is also used untrimmed as a Seek
            ' key.
            MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
        Else
            ' This step is reached only when no master row has NBR equal to the item number.
            ' Requery is repeated before the index changes so the OURNBR Seek starts from a fresh
            ' cursor.
            RsAuto.Requery()
            RsAuto.index = "OURNBR"
            ' TxtNbr1 is treated as a company number here. When it matches, MDBCHKON ends up equal
            ' to the trimmed text of TxtNbr1 itself.
            RsAuto.Seek(Trim(TxtNbr1.Text))
            If RsAuto.EOF = False Then
                MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
            Else
                ' This uses the same recordset and index as the step before, now with TxtNbr0 as
                ' the OURNBR key.
                RsAuto.index = "OURNBR"
                ' TxtNbr0 is tried a second time here, now as a company number, after TxtNbr1 has
                ' failed.
                RsAuto.Seek(Trim(TxtNbr0.Text))
                If RsAuto.EOF = False Then
                    MDBCHKON = Trim(RsAuto.Fields("OURNBR").Value)
                Else
                    ' When all three steps miss, MDBCHKON is "". The rest of the routine compares,
                    ' seeks and writes that value exactly as it would a real company number.
                    MDBCHKON = ""
                End If
            End If
        End If
        ' The customer row is looked up in this order: NBR equal to TxtNbr0; then OURNBR equal to
        ' TxtNbr1; then PINBR equal to TxtNbr2 if that box is not blank, otherwise OURNBR equal to
        ' MDBCHKON. If TxtNbr2 is filled but does not match, MDBCHKON is never tried. CSDO records
        ' whether any step matched, and ChkNbr and CSTMON hold that row's NBR and OURNBR.
        Rs3.Requery()
        Rs3.index = "NBR"
        ' The first customer step uses the same key as the first master step, the item number as
        ' NBR, so an item filed under its own number in both files is matched directly.
        Rs3.Seek(Trim(TxtNbr0.Text))
        If Rs3.EOF = False Then
            ' ChkNbr and CSTMON are trimmed. As a result, the later Seek on ChkNbr and the message
            ' that shows CSTMON carry no padding from the stored text.
            ChkNbr = Trim(Rs3.Fields("NBR").Value)
            CSTMON = Trim(Rs3.Fields("OURNBR").Value)
            CSDO = "Y"
        Else
            Rs3.Requery()
            Rs3.index = "OURNBR"
            ' As in the master chain, TxtNbr1 is tried against OURNBR. A match here finds the
            ' customer row that the OURNBR index returns for that company number.
            Rs3.Seek(Trim(TxtNbr1.Text))
            If Rs3.EOF = False Then
                ChkNbr = Trim(Rs3.Fields("NBR").Value)
                CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                CSDO = "Y"
            Else
                If Trim(TxtNbr2.Text) <> "" Then
                    Rs3.Requery()
                    Rs3.index = "PINBR"
                    ' PINBR is searched only when TxtNbr2 holds text, so a blank box never becomes
                    ' a PINBR key.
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
                    Rs3.Requery()
                    Rs3.index = "OURNBR"
                    ' This is the only customer step keyed by the master number. A customer row
                    ' can therefore be found through the master file even when none of the typed
                    ' numbers appear in Rs3.
                    Rs3.Seek(Trim(MDBCHKON))
                    If Rs3.EOF = False Then
                        ChkNbr = Trim(Rs3.Fields("NBR").Value)
                        CSTMON = Trim(Rs3.Fields("OURNBR").Value)
                        CSDO = "Y"
                    Else
                        ChkNbr = ""
                        CSTMON = ""
                        CSDO = "N"
                    End If
                End If
            End If
        End If
        ' The customer price block is filled only when one of the lookups matched; otherwise the
        ' screen and state are cleared.
        If CSDO = "Y" Then
            ' There is no branch for CSDO "N". When the chain finds nothing, all of this is
            ' skipped, so TEXT40–TEXT420, TEXT443, ExpTableStru, OMFA, MMOUP and LastOdrNo keep
            ' what they held before this call. The MAUT check, the item display and the country
            ' block still run.
            Rs3.Requery()
            Rs3.index = "NBR"
            ' The row is sought again by NBR so that the Null fill and the comparison act on the
            ' row the chain found, whichever index located it.
            Rs3.Seek(Trim(ChkNbr))
            If Rs3.EOF = False Then
                ' Every Null column in the matched customer row is written back to the file.
                ' Columns of ADO type 202 (adVarWChar) become "", and every other type, dates
                ' included, becomes 0. Update runs after each field, so the file changes whether
                ' or not the later steps find anything.
                For I = 0 To Rs3.Fields.Count - 1
                    ' A field that already holds a value is left alone and costs no Update, so a
                    ' row with no Nulls is not written at all.
                    If IsDBNull(Rs3.Fields(I).Value) Then
                        If Rs3.Fields(I).Type = 202 Then
                            ' For example, a Null DESP3 becomes "" and a Null HUP becomes 0, so
                            ' later Format calls and comparisons on this row see typed values.
                            Rs3.Fields(I).Value = ""
                        Else
                            Rs3.Fields(I).Value = 0
                        End If
                        Rs3.Update()
                    End If
                Next
                ' The company number in the customer file must equal the master value MDBCHKON,
                ' and the master value wins. On a mismatch the user is told that the record has to
                ' be cleared and rebuilt. The price data then come from the customer row that
                ' already carries MDBCHKON.
                If Trim(Rs3.Fields("OURNBR").Value) <> MDBCHKON Then
                    ' Processing continues once the box is closed. CSTMON, shown here, is the
                    ' company number the chain recorded for the row it found.
                    MsgBox("此客戶檔所存的公司編號是 " & CSTMON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                    Rs3.Requery()
                    Rs3.index = "OURNBR"
                    ' No Trim is needed on this key, because MDBCHKON was trimmed when it was read
                    ' from RsAuto.
                    Rs3.Seek(MDBCHKON)
                    If Rs3.EOF = False Then
                        ' PIN is taken here untrimmed and without a Null check. It is set again,
                        ' trimmed and Null-checked, after the price boxes are filled.
                        ExpTableStru.PIN = Rs3.Fields("PINBR").Value
                        If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                            TEXT40.Text = Rs3.Fields("HCRY").Value
                        Else
                            TEXT40.Text = ""
                        End If
                        ' In this mismatch branch a missing number is shown as 0 rather than "".
                        ' These boxes are later written back through CDbl, and CDbl("") would
                        ' fail.
                        If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                            ' "####0.0000" always shows four decimals, so a stored 12.5 appears as
                            ' "12.5000". The rate boxes use "#0.0000", so a rate of 30 appears as
                            ' "30.0000".
                            TEXT41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                        Else
                            TEXT41.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                            TEXT42.Text = Rs3.Fields("HUDTE").Value
                        Else
                            TEXT42.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HQRAT").Value) And Rs3.Fields("HQRAT").Value <> 0 Then
                            TEXT43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                        Else
                            TEXT43.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                            TEXT44.Text = Rs3.Fields("HFCTY").Value
                        Else
                            TEXT44.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HCOST").Value) And Rs3.Fields("HCOST").Value <> 0 Then
                            ' Three decimals are followed directly by the HFCRY text, so a cost of
                            ' 60 with HFCRY "X" shows as "60.000X". Because of this suffix, the
                            ' write-back below reads the three cost boxes with Val, which takes
                            ' the leading number and stops at the first character it cannot read.
                            TEXT45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000") & Rs3.Fields("HFCRY").Value
                        Else
                            TEXT45.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                            TEXT46.Text = Rs3.Fields("HCDTE").Value
                        Else
                            TEXT46.Text = 0
                        End If

                        ' The low group LCRY–LCDTE fills TEXT47–TEXT413 with the same formats and
                        ' the same 0 defaults as the high group above.
                        If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                            TEXT47.Text = Rs3.Fields("LCRY").Value
                        Else
                            TEXT47.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LUP").Value) And Rs3.Fields("LUP").Value <> 0 Then
                            TEXT48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                        Else
                            TEXT48.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                            TEXT49.Text = Rs3.Fields("LUDTE").Value
                        Else
                            TEXT49.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LQRAT").Value) And Rs3.Fields("LQRAT").Value <> 0 Then
                            TEXT410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                        Else
                            TEXT410.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                            TEXT411.Text = Rs3.Fields("LFCTY").Value
                        Else
                            TEXT411.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCOST").Value) And Rs3.Fields("LCOST").Value <> 0 Then
                            TEXT412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000") & Rs3.Fields("LFCRY").Value
                        Else
                            TEXT412.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                            TEXT413.Text = Rs3.Fields("LCDTE").Value
                        Else
                            TEXT413.Text = 0
                        End If

                        ' The latest group PCRY–PCDTE fills TEXT414–TEXT420 the same way. PUP and
                        ' PCOST from this group also become MQUP and MPIC further down.
                        If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                            TEXT414.Text = Rs3.Fields("PCRY").Value
                        Else
                            TEXT414.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            TEXT415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                        Else
                            TEXT415.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                            TEXT416.Text = Rs3.Fields("PUDTE").Value
                        Else
                            TEXT416.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PQRAT").Value) And Rs3.Fields("PQRAT").Value <> 0 Then
                            TEXT417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                        Else
                            TEXT417.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                            TEXT418.Text = Rs3.Fields("PFCTY").Value
                        Else
                            TEXT418.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            TEXT419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000") & Rs3.Fields("PFCRY").Value
                        Else
                            TEXT419.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                            TEXT420.Text = Rs3.Fields("PCDTE").Value
                        Else
                            TEXT420.Text = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                            ' TEXT443 lies outside both clearing loops, which cover Text40–Text420
                            ' and Text421–Text441. On paths that do not reach this line it keeps
                            ' its earlier text.
                            TEXT443.Text = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            TEXT443.Text = ""
                        End If
                        ' OUP and ODRNBR come from the same row as the price boxes. MMOUP and
                        ' LastOdrNo go back to 0 and "" only on the clearing paths that reset them
                        ' explicitly.
                        MMOUP = Rs3.Fields("OUP").Value
                        LastOdrNo = Rs3.Fields("ODRNBR").Value
                        ' The barcode and NCM number are read only for RT. For other case types
                        ' Text141 and Text225 keep what they held.
                        If CaseType = "RT" Then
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
                        If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                            ' This replaces the untrimmed PIN set at the top of the branch; a Null
                            ' PINBR gives "".
                            ExpTableStru.PIN = Trim(Rs3.Fields("PINBR").Value)
                        Else
                            ExpTableStru.PIN = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                            ' Each of DESP1–DESP10 and DESE1–DESE10 is trimmed, and a Null becomes
                            ' "", so the MDP and MDE fields hold text after this block whatever
                            ' the row contains.
                            ExpTableStru.MDP1 = Trim(Rs3.Fields("DESP1").Value)
                        Else
                            ExpTableStru.MDP1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                            ExpTableStru.MDP2 = Trim(Rs3.Fields("DESP2").Value)
                        Else
                            ExpTableStru.MDP2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                            ExpTableStru.MDP3 = Trim(Rs3.Fields("DESP3").Value)
                        Else
                            ExpTableStru.MDP3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                            ExpTableStru.MDP4 = Trim(Rs3.Fields("DESP4").Value)
                        Else
                            ExpTableStru.MDP4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                            ExpTableStru.MDP5 = Trim(Rs3.Fields("DESP5").Value)
                        Else
                            ExpTableStru.MDP5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                            ExpTableStru.MDP6 = Trim(Rs3.Fields("DESP6").Value)
                        Else
                            ExpTableStru.MDP6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                            ExpTableStru.MDP7 = Trim(Rs3.Fields("DESP7").Value)
                        Else
                            ExpTableStru.MDP7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                            ExpTableStru.MDP8 = Trim(Rs3.Fields("DESP8").Value)
                        Else
                            ExpTableStru.MDP8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                            ExpTableStru.MDP9 = Trim(Rs3.Fields("DESP9").Value)
                        Else
                            ExpTableStru.MDP9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                            ExpTableStru.MDP10 = Trim(Rs3.Fields("DESP10").Value)
                        Else
                            ExpTableStru.MDP10 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                            ExpTableStru.MDE1 = Trim(Rs3.Fields("DESE1").Value)
                        Else
                            ExpTableStru.MDE1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                            ExpTableStru.MDE2 = Trim(Rs3.Fields("DESE2").Value)
                        Else
                            ExpTableStru.MDE2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                            ExpTableStru.MDE3 = Trim(Rs3.Fields("DESE3").Value)
                        Else
                            ExpTableStru.MDE3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                            ExpTableStru.MDE4 = Trim(Rs3.Fields("DESE4").Value)
                        Else
                            ExpTableStru.MDE4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                            ExpTableStru.MDE5 = Trim(Rs3.Fields("DESE5").Value)
                        Else
                            ExpTableStru.MDE5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                            ExpTableStru.MDE6 = Trim(Rs3.Fields("DESE6").Value)
                        Else
                            ExpTableStru.MDE6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                            ExpTableStru.MDE7 = Trim(Rs3.Fields("DESE7").Value)
                        Else
                            ExpTableStru.MDE7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                            ExpTableStru.MDE8 = Trim(Rs3.Fields("DESE8").Value)
                        Else
                            ExpTableStru.MDE8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                            ExpTableStru.MDE9 = Trim(Rs3.Fields("DESE9").Value)
                        Else
                            ExpTableStru.MDE9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                            ExpTableStru.MDE10 = Trim(Rs3.Fields("DESE10").Value)
                        Else
                            ExpTableStru.MDE10 = ""
                        End If
                        ' DES1–DES10 are loaded only for LAUREL and STB. For other case types
                        ' MDS1–MDS10 keep their previous values on this path.
                        If CaseType = "LAUREL" Or CaseType = "STB" Then
                            If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                                ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                            Else
                                ExpTableStru.MDS1 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                                ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                            Else
                                ExpTableStru.MDS2 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                                ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                            Else
                                ExpTableStru.MDS3 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                                ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                            Else
                                ExpTableStru.MDS4 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                                ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                            Else
                                ExpTableStru.MDS5 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                                ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                            Else
                                ExpTableStru.MDS6 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                                ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                            Else
                                ExpTableStru.MDS7 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                                ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                            Else
                                ExpTableStru.MDS8 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                                ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                            Else
                                ExpTableStru.MDS9 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                                ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                            Else
                                ExpTableStru.MDS10 = ""
                            End If
                        End If
                        ' The latest price PUP becomes the quotation unit price and PCOST the
                        ' cost, and OPUP and OPIC keep both as numbers. "####0.0###" keeps one to
                        ' four decimals, so 2.5 shows as "2.5" and 12.34567 as "12.3457".
                        ' "#####0.0##" shows 60 as "60.0".
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            ExpTableStru.MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                            ' From here on MQUP and MPIC are strings, and the margin code converts
                            ' them back with CDbl. Format and CDbl both follow the current
                            ' culture, so the decimal separator written here is the one CDbl
                            ' expects.
                            OPUP = Rs3.Fields("PUP").Value
                        Else
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            ExpTableStru.MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                            OPIC = Rs3.Fields("PCOST").Value
                        Else
                            ExpTableStru.MPIC = ""
                            OPIC = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                            ' CSPI is kept on ExpOdrToHistory rather than ExpTableStru. Every path
                            ' through this block sets it, either to PPINO or to "".
                            ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If
                        ' Supplier data and the margin need a supplier code (PFCTY). Without one,
                        ' the supplier fields are blanked and OPFT is set to 0.
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                            ' MFA is overwritten from OMFA after PrcHighLowB, so OMFA is the copy
                            ' of the supplier code that lasts to the end of the routine.
                            ExpTableStru.MFA = Trim(Rs3.Fields("PFCTY").Value)
                            OMFA = Trim(Rs3.Fields("PFCTY").Value)
                            ' NowFaDlr and NowFaMea are first taken from the supplier code table
                            ' Rs5 (index CODE). If the code is not there, both keep their earlier
                            ' values.
                            Rs5.Requery()
                            Rs5.index = "CODE"
                            Rs5.Seek(Trim(ExpTableStru.MFA))
                            If Rs5.EOF = False Then
                                NowFaDlr = Rs5.Fields("CSTDLR").Value
                                ' NowFaMea is only ever taken from Rs5. The Rs8 row below may
                                ' replace NowFaDlr but never NowFaMea.
                                NowFaMea = Rs5.Fields("CFTCBM").Value
                            Else
                            End If
                            ConnFctyTbl()
                            Rs8.Requery()
                            Rs8.index = "NBR"
                            ' Supplier packing data in Rs8 are keyed by the item number in
                            ' TxtNbr0, not by the supplier code.
                            Rs8.Seek(Trim(TxtNbr0.Text))
                            ' When the item has no Rs8 row, FNBR, MC, MMEA, MPQ, MCFT, MNW and MGW
                            ' are not assigned on this path and keep their earlier values. The
                            ' margin below still runs with that MMEA.
                            If Rs8.EOF = False Then
                                ' This is the same Null fill as for the customer row: type 202
                                ' becomes "", everything else becomes 0, and each change is
                                ' written back with Update.
                                For I = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(I).Value) Then
                                        If Rs8.Fields(I).Type = 202 Then
                                            Rs8.Fields(I).Value = ""
                                        Else
                                            Rs8.Fields(I).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next
                                If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                    ' FNBR ends up in Text13 when the item screen is filled near
                                    ' the end.
                                    ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                                Else
                                    ExpTableStru.FNBR = ""
                                End If
                                ' Zero values are shown as "", so an unset price, measure or
                                ' weight leaves its box empty.
                                If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                    ' "#####0.0##" keeps one to three decimals: 60 shows as "60.0"
                                    ' and 12.3456 shows as "12.346".
                                    ExpTableStru.MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                                Else
                                    ExpTableStru.MC = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                    ' With FRTCAC "2" the measure keeps up to five decimals,
                                    ' otherwise up to four. For example, 0.123456 shows as
                                    ' "0.12346" in the first case and "0.1235" in the second.
                                    If ExpTableStru.FRTCAC = "2" Then
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                    Else
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                    End If
                                Else
                                    ExpTableStru.MMEA = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    ' "#####" drops the decimals and rounds, so 12.6 shows as
                                    ' "13".
                                    ExpTableStru.MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                                Else
                                    ExpTableStru.MPQ = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                    ' PACK, NW and GW all use "##0.00", which always shows two
                                    ' decimals, so 1.5 appears as "1.50". The placeholders do not
                                    ' cap the integer part, so 1234.5 appears as "1234.50".
                                    ExpTableStru.MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                                Else
                                    ExpTableStru.MCFT = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                    ExpTableStru.MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                                Else
                                    ExpTableStru.MNW = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                    ExpTableStru.MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                                Else
                                    ExpTableStru.MGW = ""
                                End If
                                ' NowFaDlr takes, in order of priority, Rs8 PCRY if not blank,
                                ' then Rs8 CSTDLR if not blank, then the value it already holds
                                ' from Rs5 or earlier.
                                If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("PCRY").Value
                                Else
                                    If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                        NowFaDlr = Rs8.Fields("CSTDLR").Value
                                    End If
                                End If
                            End If
                            ' Rs8 and its connection are closed straight after use and RsOp8 is
                            ' set back to "N". ConnFctyTbl is called again before the next read of
                            ' Rs8.
                            Rs8.Close()
                            Conn8.Close()
                            RsOp8 = "N"

                            ' Empty cost and price are turned into 0 before the CDbl calls below,
                            ' because CDbl("") raises InvalidCastException. MMEA gets the same
                            ' treatment because the formulas multiply by it.
                            If Trim(ExpTableStru.MPIC) = "" Then
                                ' OPFT is set to 0 here and again by the Else of the check below,
                                ' because an empty cost always fails that check.
                                ExpTableStru.OPFT = 0
                                ExpTableStru.MPIC = 0
                            End If
                            If Trim(ExpTableStru.MQUP) = "" Then
                                ExpTableStru.MQUP = 0
                            End If
                            If Trim(ExpTableStru.MMEA) = "" Then
                                ExpTableStru.MMEA = 0
                            End If
                            ' The margin is computed only when both the cost and the unit price
                            ' are non-zero; otherwise OPFT is 0. Every formula divides by MQRAT,
                            ' so MQRAT must be non-zero whenever this runs.
                            If CDbl(ExpTableStru.MPIC) <> 0 And CDbl(ExpTableStru.MQUP) <> 0 Then
                                If Trim(ExpTableStru.MMEA) = "" Then
                                    ExpTableStru.MMEA = 0
                                End If
                                ' MCAC, MINS, MFRT, MQRAT and FRTCAC are read but never set in
                                ' this routine. The margin mode and rates are therefore whatever
                                ' ExpTableStru already holds for the current quotation.
                                If ExpTableStru.MCAC = "1" Then
                                    ' MCAC "1" is the markup over converted cost: cost = MPIC /
                                    ' MQRAT and OPFT = (MQUP − cost) × 100 / cost. For example,
                                    ' MQUP 2.5, MPIC 60 and MQRAT 30 give cost 2.0 and OPFT 25.
                                    ' Insurance and freight are not used in this mode.
                                    ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                ElseIf ExpTableStru.MCAC = "2" Then
                                    ' MCAC "2" strips insurance by dividing the price by (1 +
                                    ' MINS), subtracts freight MFRT × MMEA and the cost, and
                                    ' divides by the cost alone. For example, MQUP 2.2, MINS 0.1,
                                    ' MFRT 10, MMEA 0.01, MPIC 51 and MQRAT 30 give 2.0 − 0.1 −
                                    ' 1.7 = 0.2, so OPFT ≈ 11.76.
                                    ExpTableStru.OPFT = (((((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS)) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100)) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                ElseIf ExpTableStru.MCAC = "3" Then
                                    ' MCAC "3" has the same numerator as "2" but divides by cost
                                    ' plus freight. With the same numbers the divisor is 1.7 + 0.1
                                    ' = 1.8, so OPFT ≈ 11.11.
                                    ExpTableStru.OPFT = (((((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS)) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100)) / ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))
                                Else
                                    ' Any other MCAC gives the margin on the selling price.
                                    ' Insurance comes off as MQUP × (1 − MINS) rather than by
                                    ' division, and the result is divided by MQUP. With the same
                                    ' numbers, (1.98 − 1.8) / 2.2 × 100 ≈ 8.18.
                                    ExpTableStru.OPFT = ((((CDbl(ExpTableStru.MQUP) * (1 - ExpTableStru.MINS)) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))) / CDbl(ExpTableStru.MQUP)) * 100)
                                End If
                            Else
                                ' This branch also covers a stored PUP or PCOST of 0. The loading
                                ' code turns both into "", and the defaults above then make them 0
                                ' before the check.
                                ExpTableStru.OPFT = 0
                            End If
                        Else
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
                        ' The displayed high, low and latest values are written, with the master
                        ' company number, to the row whose NBR is ExpTableStru.MNBR. That row
                        ' therefore takes on the price data of the row that carries MDBCHKON.
                        Rs3.Requery()
                        Rs3.index = "NBR"
                        ' MNBR is not assigned anywhere in this routine, so the row written is
                        ' whichever one its current value names; it is not looked up from ChkNbr.
                        ' The key is sought untrimmed.
                        Rs3.Seek(ExpTableStru.MNBR)
                        If Rs3.EOF = False Then
                            Rs3.Fields("OURNBR").Value = MDBCHKON
                            Rs3.Fields("HCRY").Value = TEXT40.Text
                            ' CDbl reads the unit price and rate boxes, which this branch always
                            ' fills with a formatted number or 0. For example, "12.5000" is stored
                            ' as 12.5.
                            Rs3.Fields("HUP").Value = CDbl(TEXT41.Text)
                            ' Date boxes go back as their text. A missing date shown as 0 is
                            ' therefore stored as 0, the same value the Null fill writes into
                            ' non-text columns.
                            Rs3.Fields("HUDTE").Value = TEXT42.Text
                            Rs3.Fields("HQRAT").Value = CDbl(TEXT43.Text)
                            Rs3.Fields("HFCTY").Value = TEXT44.Text
                            ' Val reads only the leading number, so TEXT45 holding "60.000X"
                            ' stores 60, and a box holding 0 stores 0.
                            Rs3.Fields("HCOST").Value = Val(TEXT45.Text)
                            Rs3.Fields("HCDTE").Value = TEXT46.Text
                            Rs3.Fields("LCRY").Value = TEXT47.Text
                            Rs3.Fields("LUP").Value = CDbl(TEXT48.Text)
                            Rs3.Fields("LUDTE").Value = TEXT49.Text
                            Rs3.Fields("LQRAT").Value = CDbl(TEXT410.Text)
                            Rs3.Fields("LFCTY").Value = TEXT411.Text
                            Rs3.Fields("LCOST").Value = Val(TEXT412.Text)
                            Rs3.Fields("LCDTE").Value = TEXT413.Text
                            Rs3.Fields("PCRY").Value = TEXT414.Text
                            Rs3.Fields("PUP").Value = CDbl(TEXT415.Text)
                            Rs3.Fields("PUDTE").Value = TEXT416.Text
                            Rs3.Fields("PQRAT").Value = CDbl(TEXT417.Text)
                            Rs3.Fields("PFCTY").Value = TEXT418.Text
                            Rs3.Fields("PCOST").Value = Val(TEXT419.Text)
                            Rs3.Fields("PCDTE").Value = TEXT420.Text
                            ' One Update commits all 22 assignments together, OURNBR included.
                            Rs3.Update()
                        End If
                    Else
                        ' No customer row carries the master company number, so the row found for
                        ' this item is reset. Its OURNBR becomes MDBCHKON, all 21 price fields are
                        ' blanked or zeroed, and then the screen and the quotation state are
                        ' cleared.
                        Rs3.Requery()
                        Rs3.index = "NBR"
                        ' ChkNbr is the NBR from the lookup chain, the row whose Nulls were filled
                        ' above. It is sought untrimmed here, although it was trimmed when it was
                        ' set.
                        Rs3.Seek(ChkNbr)
                        If Rs3.EOF = False Then
                            ' Text columns are emptied and the rest set to 0, the same split the
                            ' Null fill uses.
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
                            For I = 0 To 20
                                Me.Panel4.Controls("Text4" & I).Text = ""
                            Next
                            ' Text141 and Text225 are cleared only for RT, the only case type that
                            ' loads them.
                            If CaseType = "RT" Then
                                Text141.Text = ""
                                Text225.Text = ""
                            End If
                            ' Text143 is cleared on each clearing path but is not filled anywhere
                            ' in this routine.
                            Text143.Text = ""
                            OMFA = ""
                            ' Everything the quotation depends on is cleared here, including
                            ' MMOUP, LastOdrNo and OPFT, so no value from the previous item
                            ' carries over.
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
                            ExpTableStru.MDE1 = ""
                            ExpTableStru.MDE2 = ""
                            ExpTableStru.MDE3 = ""
                            ExpTableStru.MDE4 = ""
                            ExpTableStru.MDE5 = ""
                            ExpTableStru.MDE6 = ""
                            ExpTableStru.MDE7 = ""
                            ExpTableStru.MDE8 = ""
                            ExpTableStru.MDE9 = ""
                            ExpTableStru.MDE10 = ""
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
                            ' OPUP and OPIC are numbers and go to 0, while the string fields go to
                            ' "".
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
                            ' This branch runs when the row named by ChkNbr cannot be found again.
                            ' Nothing is written, and the same screen and state are cleared as in
                            ' the branch above.
                            For I = 0 To 20
                                Me.Panel4.Controls("Text4" & I).Text = ""
                            Next
                            If CaseType = "RT" Then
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
                            ExpTableStru.MDE1 = ""
                            ExpTableStru.MDE2 = ""
                            ExpTableStru.MDE3 = ""
                            ExpTableStru.MDE4 = ""
                            ExpTableStru.MDE5 = ""
                            ExpTableStru.MDE6 = ""
                            ExpTableStru.MDE7 = ""
                            ExpTableStru.MDE8 = ""
                            ExpTableStru.MDE9 = ""
                            ExpTableStru.MDE10 = ""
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
                    ' The company numbers agree, so values are read from the row that carries
                    ' MDBCHKON and nothing is written back. Missing values show as "" here, not 0.
                    Rs3.Requery()
                    Rs3.index = "OURNBR"
                    ' The row is sought by company number rather than by ChkNbr. When more than
                    ' one row carries MDBCHKON, the OURNBR index decides which one is read; the
                    ' same applies to the mismatch branch above.
                    Rs3.Seek(MDBCHKON)
                    If Rs3.EOF = False Then
                        If Not IsDBNull(Rs3.Fields("HCRY").Value) Then
                            TEXT40.Text = Rs3.Fields("HCRY").Value
                        Else
                            TEXT40.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HUP").Value) And Rs3.Fields("HUP").Value <> 0 Then
                            TEXT41.Text = Format(Rs3.Fields("HUP").Value, "####0.0000")
                        Else
                            ' Because nothing is written back on this path, the "" defaults never
                            ' reach a CDbl call.
                            TEXT41.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HUDTE").Value) Then
                            TEXT42.Text = Rs3.Fields("HUDTE").Value
                        Else
                            TEXT42.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HQRAT").Value) And Rs3.Fields("HQRAT").Value <> 0 Then
                            TEXT43.Text = Format(Rs3.Fields("HQRAT").Value, "#0.0000")
                        Else
                            TEXT43.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HFCTY").Value) Then
                            TEXT44.Text = Rs3.Fields("HFCTY").Value
                        Else
                            TEXT44.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HCOST").Value) And Rs3.Fields("HCOST").Value <> 0 Then
                            ' The HFCRY suffix is appended here too, but on this path the text is
                            ' only displayed.
                            TEXT45.Text = Format(Rs3.Fields("HCOST").Value, "#####0.000") & Rs3.Fields("HFCRY").Value
                        Else
                            TEXT45.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("HCDTE").Value) Then
                            TEXT46.Text = Rs3.Fields("HCDTE").Value
                        Else
                            TEXT46.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCRY").Value) Then
                            TEXT47.Text = Rs3.Fields("LCRY").Value
                        Else
                            TEXT47.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LUP").Value) And Rs3.Fields("LUP").Value <> 0 Then
                            TEXT48.Text = Format(Rs3.Fields("LUP").Value, "####0.0000")
                        Else
                            TEXT48.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LUDTE").Value) Then
                            TEXT49.Text = Rs3.Fields("LUDTE").Value
                        Else
                            TEXT49.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LQRAT").Value) And Rs3.Fields("LQRAT").Value <> 0 Then
                            TEXT410.Text = Format(Rs3.Fields("LQRAT").Value, "#0.0000")
                        Else
                            TEXT410.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LFCTY").Value) Then
                            TEXT411.Text = Rs3.Fields("LFCTY").Value
                        Else
                            TEXT411.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCOST").Value) And Rs3.Fields("LCOST").Value <> 0 Then
                            TEXT412.Text = Format(Rs3.Fields("LCOST").Value, "#####0.000") & Rs3.Fields("LFCRY").Value
                        Else
                            TEXT412.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("LCDTE").Value) Then
                            TEXT413.Text = Rs3.Fields("LCDTE").Value
                        Else
                            TEXT413.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCRY").Value) Then
                            TEXT414.Text = Rs3.Fields("PCRY").Value
                        Else
                            TEXT414.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            TEXT415.Text = Format(Rs3.Fields("PUP").Value, "####0.0000")
                        Else
                            TEXT415.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PUDTE").Value) Then
                            TEXT416.Text = Rs3.Fields("PUDTE").Value
                        Else
                            TEXT416.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PQRAT").Value) And Rs3.Fields("PQRAT").Value <> 0 Then
                            TEXT417.Text = Format(Rs3.Fields("PQRAT").Value, "#0.0000")
                        Else
                            TEXT417.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) Then
                            TEXT418.Text = Rs3.Fields("PFCTY").Value
                        Else
                            TEXT418.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            TEXT419.Text = Format(Rs3.Fields("PCOST").Value, "#####0.000") & Rs3.Fields("PFCRY").Value
                        Else
                            TEXT419.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PCDTE").Value) Then
                            TEXT420.Text = Rs3.Fields("PCDTE").Value
                        Else
                            TEXT420.Text = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("SPMARKCSTM").Value) Then
                            TEXT443.Text = Rs3.Fields("SPMARKCSTM").Value
                        Else
                            TEXT443.Text = ""
                        End If
                        MMOUP = Rs3.Fields("OUP").Value
                        LastOdrNo = Rs3.Fields("ODRNBR").Value
                        If CaseType = "RT" Then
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
                        If Not IsDBNull(Rs3.Fields("PINBR").Value) Then
                            ExpTableStru.PIN = Trim(Rs3.Fields("PINBR").Value)
                        Else
                            ExpTableStru.PIN = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP1").Value) Then
                            ExpTableStru.MDP1 = Trim(Rs3.Fields("DESP1").Value)
                        Else
                            ExpTableStru.MDP1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP2").Value) Then
                            ExpTableStru.MDP2 = Trim(Rs3.Fields("DESP2").Value)
                        Else
                            ExpTableStru.MDP2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP3").Value) Then
                            ExpTableStru.MDP3 = Trim(Rs3.Fields("DESP3").Value)
                        Else
                            ExpTableStru.MDP3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP4").Value) Then
                            ExpTableStru.MDP4 = Trim(Rs3.Fields("DESP4").Value)
                        Else
                            ExpTableStru.MDP4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP5").Value) Then
                            ExpTableStru.MDP5 = Trim(Rs3.Fields("DESP5").Value)
                        Else
                            ExpTableStru.MDP5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP6").Value) Then
                            ExpTableStru.MDP6 = Trim(Rs3.Fields("DESP6").Value)
                        Else
                            ExpTableStru.MDP6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP7").Value) Then
                            ExpTableStru.MDP7 = Trim(Rs3.Fields("DESP7").Value)
                        Else
                            ExpTableStru.MDP7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP8").Value) Then
                            ExpTableStru.MDP8 = Trim(Rs3.Fields("DESP8").Value)
                        Else
                            ExpTableStru.MDP8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP9").Value) Then
                            ExpTableStru.MDP9 = Trim(Rs3.Fields("DESP9").Value)
                        Else
                            ExpTableStru.MDP9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESP10").Value) Then
                            ExpTableStru.MDP10 = Trim(Rs3.Fields("DESP10").Value)
                        Else
                            ExpTableStru.MDP10 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE1").Value) Then
                            ExpTableStru.MDE1 = Trim(Rs3.Fields("DESE1").Value)
                        Else
                            ExpTableStru.MDE1 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE2").Value) Then
                            ExpTableStru.MDE2 = Trim(Rs3.Fields("DESE2").Value)
                        Else
                            ExpTableStru.MDE2 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE3").Value) Then
                            ExpTableStru.MDE3 = Trim(Rs3.Fields("DESE3").Value)
                        Else
                            ExpTableStru.MDE3 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE4").Value) Then
                            ExpTableStru.MDE4 = Trim(Rs3.Fields("DESE4").Value)
                        Else
                            ExpTableStru.MDE4 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE5").Value) Then
                            ExpTableStru.MDE5 = Trim(Rs3.Fields("DESE5").Value)
                        Else
                            ExpTableStru.MDE5 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE6").Value) Then
                            ExpTableStru.MDE6 = Trim(Rs3.Fields("DESE6").Value)
                        Else
                            ExpTableStru.MDE6 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE7").Value) Then
                            ExpTableStru.MDE7 = Trim(Rs3.Fields("DESE7").Value)
                        Else
                            ExpTableStru.MDE7 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE8").Value) Then
                            ExpTableStru.MDE8 = Trim(Rs3.Fields("DESE8").Value)
                        Else
                            ExpTableStru.MDE8 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE9").Value) Then
                            ExpTableStru.MDE9 = Trim(Rs3.Fields("DESE9").Value)
                        Else
                            ExpTableStru.MDE9 = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("DESE10").Value) Then
                            ExpTableStru.MDE10 = Trim(Rs3.Fields("DESE10").Value)
                        Else
                            ExpTableStru.MDE10 = ""
                        End If
                        ' DES1–DES10 are loaded only for LAUREL and STB, as in the mismatch branch.
                        If CaseType = "LAUREL" Or CaseType = "STB" Then
                            If Not IsDBNull(Rs3.Fields("DES1").Value) Then
                                ExpTableStru.MDS1 = Trim(Rs3.Fields("DES1").Value)
                            Else
                                ExpTableStru.MDS1 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES2").Value) Then
                                ExpTableStru.MDS2 = Trim(Rs3.Fields("DES2").Value)
                            Else
                                ExpTableStru.MDS2 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES3").Value) Then
                                ExpTableStru.MDS3 = Trim(Rs3.Fields("DES3").Value)
                            Else
                                ExpTableStru.MDS3 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES4").Value) Then
                                ExpTableStru.MDS4 = Trim(Rs3.Fields("DES4").Value)
                            Else
                                ExpTableStru.MDS4 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES5").Value) Then
                                ExpTableStru.MDS5 = Trim(Rs3.Fields("DES5").Value)
                            Else
                                ExpTableStru.MDS5 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES6").Value) Then
                                ExpTableStru.MDS6 = Trim(Rs3.Fields("DES6").Value)
                            Else
                                ExpTableStru.MDS6 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES7").Value) Then
                                ExpTableStru.MDS7 = Trim(Rs3.Fields("DES7").Value)
                            Else
                                ExpTableStru.MDS7 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES8").Value) Then
                                ExpTableStru.MDS8 = Trim(Rs3.Fields("DES8").Value)
                            Else
                                ExpTableStru.MDS8 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES9").Value) Then
                                ExpTableStru.MDS9 = Trim(Rs3.Fields("DES9").Value)
                            Else
                                ExpTableStru.MDS9 = ""
                            End If
                            If Not IsDBNull(Rs3.Fields("DES10").Value) Then
                                ExpTableStru.MDS10 = Trim(Rs3.Fields("DES10").Value)
                            Else
                                ExpTableStru.MDS10 = ""
                            End If
                        End If
                        If Not IsDBNull(Rs3.Fields("PUP").Value) And Rs3.Fields("PUP").Value <> 0 Then
                            ExpTableStru.MQUP = Format(Rs3.Fields("PUP").Value, "####0.0###")
                            OPUP = Rs3.Fields("PUP").Value
                        Else
                            ExpTableStru.MQUP = ""
                            OPUP = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PCOST").Value) And Rs3.Fields("PCOST").Value <> 0 Then
                            ExpTableStru.MPIC = Format(Rs3.Fields("PCOST").Value, "#####0.0##")
                            OPIC = Rs3.Fields("PCOST").Value
                        Else
                            ExpTableStru.MPIC = ""
                            OPIC = 0
                        End If
                        If Not IsDBNull(Rs3.Fields("PPINO").Value) And Trim(Rs3.Fields("PPINO").Value) <> "" Then
                            ExpOdrToHistory.CSPI = Rs3.Fields("PPINO").Value
                        Else
                            ExpOdrToHistory.CSPI = ""
                        End If
                        If Not IsDBNull(Rs3.Fields("PFCTY").Value) And Trim(Rs3.Fields("PFCTY").Value) <> "" Then
                            ' Here MFA and OMFA keep PFCTY untrimmed, while the mismatch branch
                            ' trims both. Rs5 is still sought with the trimmed code.
                            ExpTableStru.MFA = Rs3.Fields("PFCTY").Value
                            OMFA = Rs3.Fields("PFCTY").Value
                            Rs5.Requery()
                            Rs5.index = "CODE"
                            Rs5.Seek(Trim(ExpTableStru.MFA))
                            If Rs5.EOF = False Then
                                NowFaDlr = Rs5.Fields("CSTDLR").Value
                                NowFaMea = Rs5.Fields("CFTCBM").Value
                            Else
                            End If
                            ConnFctyTbl()
                            Rs8.Requery()
                            Rs8.index = "NBR"
                            Rs8.Seek(Trim(TxtNbr0.Text))
                            If Rs8.EOF = False Then
                                For I = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(I).Value) Then
                                        If Rs8.Fields(I).Type = 202 Then
                                            Rs8.Fields(I).Value = ""
                                        Else
                                            Rs8.Fields(I).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next
                                If Not IsDBNull(Rs8.Fields("FCTYNBR").Value) Then
                                    ExpTableStru.FNBR = Rs8.Fields("FCTYNBR").Value
                                Else
                                    ExpTableStru.FNBR = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("NOWPRC").Value) And Rs8.Fields("NOWPRC").Value <> 0 Then
                                    ExpTableStru.MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                                Else
                                    ExpTableStru.MC = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("MEA").Value) And Rs8.Fields("MEA").Value <> 0 Then
                                    If ExpTableStru.FRTCAC = "2" Then
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                                    Else
                                        ExpTableStru.MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                                    End If
                                Else
                                    ExpTableStru.MMEA = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("QNTY").Value) And Rs8.Fields("QNTY").Value <> 0 Then
                                    ExpTableStru.MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                                Else
                                    ExpTableStru.MPQ = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("PACK").Value) And Rs8.Fields("PACK").Value <> 0 Then
                                    ExpTableStru.MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                                Else
                                    ExpTableStru.MCFT = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("NW").Value) And Rs8.Fields("NW").Value <> 0 Then
                                    ExpTableStru.MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                                Else
                                    ExpTableStru.MNW = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("GW").Value) And Rs8.Fields("GW").Value <> 0 Then
                                    ExpTableStru.MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                                Else
                                    ExpTableStru.MGW = ""
                                End If
                                If Not IsDBNull(Rs8.Fields("PCRY").Value) And Trim(Rs8.Fields("PCRY").Value) <> "" Then
                                    NowFaDlr = Rs8.Fields("PCRY").Value
                                Else
                                    If Not IsDBNull(Rs8.Fields("CSTDLR").Value) And Trim(Rs8.Fields("CSTDLR").Value) <> "" Then
                                        NowFaDlr = Rs8.Fields("CSTDLR").Value
                                    End If
                                End If
                            End If
                            ' For GoVer "LOCAL" or "AZURE" only Rs8 is closed and Conn8 stays
                            ' open; every other setting closes both. The earlier branch closes
                            ' both in every case.
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                                Rs8.Close()
                                Conn8.Close()
                                RsOp8 = "N"
                            Else
                                ' Either way, RsOp8 goes back to "N" once Rs8 is closed.
                                Rs8.Close()
                                RsOp8 = "N"
                            End If

                            ' These are the same defaults as in the mismatch branch, except that
                            ' MMEA is only defaulted inside the check below.
                            If Trim(ExpTableStru.MPIC) = "" Then
                                ExpTableStru.OPFT = 0
                                ExpTableStru.MPIC = 0
                            End If
                            If Trim(ExpTableStru.MQUP) = "" Then
                                ExpTableStru.MQUP = 0
                            End If
                            ' CDbl needs MPIC and MQUP to hold numeric text here. The Format calls
                            ' above and the 0 defaults just assigned provide that.
                            If CDbl(ExpTableStru.MPIC) <> 0 And CDbl(ExpTableStru.MQUP) <> 0 Then
                                ' An empty MMEA is defaulted only when the margin is computed.
                                ' Otherwise it stays "" and Text115 shows blank, whereas the
                                ' mismatch branch would show 0.
                                If Trim(ExpTableStru.MMEA) = "" Then
                                    ExpTableStru.MMEA = 0
                                End If
                                If ExpTableStru.MCAC = "1" Then
                                    ' The four formulas are identical to those in the mismatch
                                    ' branch. A change to one copy must be made in the other, or
                                    ' the two paths will give different OPFT values for the same
                                    ' data.
                                    ExpTableStru.OPFT = ((CDbl(ExpTableStru.MQUP) - (ExpTableStru.MPIC / ExpTableStru.MQRAT)) * 100) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                ElseIf ExpTableStru.MCAC = "2" Then
                                    ExpTableStru.OPFT = (((((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS)) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100)) / (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)
                                ElseIf ExpTableStru.MCAC = "3" Then
                                    ExpTableStru.OPFT = (((((CDbl(ExpTableStru.MQUP) / (1 + ExpTableStru.MINS)) - (ExpTableStru.MFRT * ExpTableStru.MMEA)) - (CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT)) * 100)) / ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))
                                Else
                                    ExpTableStru.OPFT = ((((CDbl(ExpTableStru.MQUP) * (1 - ExpTableStru.MINS)) - ((CDbl(ExpTableStru.MPIC) / ExpTableStru.MQRAT) + (ExpTableStru.MFRT * CDbl(ExpTableStru.MMEA)))) / CDbl(ExpTableStru.MQUP)) * 100)
                                End If
                            Else
                                ExpTableStru.OPFT = 0
                            End If
                        Else
                            ' OPFT is not reset on this path, so it keeps whatever value it
                            ' already had.
                            OMFA = ""
                            ExpTableStru.FNBR = ""
                            ExpTableStru.MC = ""
                            ExpTableStru.MMEA = ""
                            ExpTableStru.MPQ = ""
                            ExpTableStru.MCFT = ""
                            ExpTableStru.MNW = ""
                            ExpTableStru.MGW = ""
                        End If
                    Else
                        ' This clear leaves MMOUP, LastOdrNo and OPFT at their earlier values.
                        For I = 0 To 20
                            Me.Panel4.Controls("Text4" & I).Text = ""
                        Next
                        If CaseType = "RT" Then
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
                        ExpTableStru.MDE1 = ""
                        ExpTableStru.MDE2 = ""
                        ExpTableStru.MDE3 = ""
                        ExpTableStru.MDE4 = ""
                        ExpTableStru.MDE5 = ""
                        ExpTableStru.MDE6 = ""
                        ExpTableStru.MDE7 = ""
                        ExpTableStru.MDE8 = ""
                        ExpTableStru.MDE9 = ""
                        ExpTableStru.MDE10 = ""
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
                End If
            Else
                ' The matched row could not be found again by NBR. MMOUP and LastOdrNo are reset
                ' here, but OPFT is not.
                For I = 0 To 20
                    Me.Panel4.Controls("Text4" & I).Text = ""
                Next
                If CaseType = "RT" Then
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
                ExpTableStru.MDE1 = ""
                ExpTableStru.MDE2 = ""
                ExpTableStru.MDE3 = ""
                ExpTableStru.MDE4 = ""
                ExpTableStru.MDE5 = ""
                ExpTableStru.MDE6 = ""
                ExpTableStru.MDE7 = ""
                ExpTableStru.MDE8 = ""
                ExpTableStru.MDE9 = ""
                ExpTableStru.MDE10 = ""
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
        End If
        ' With MAUT "1" or GoVer "LOCAL" the customer block is blanked even though it was loaded
        ' above, and Text418 gets the supplier code OMFA instead. Any write-back above has already
        ' happened by this point.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            For I = 0 To 20
                Me.Panel4.Controls("Text4" & I).Text = ""
            Next
            ' OMFA here is whatever the branches above left. That is the loaded supplier code, ""
            ' after a clear, or the previous item's code when the customer chain found nothing.
            Text418.Text = OMFA
        End If

        ' The item screen is filled from ExpTableStru on every path, so after a clear the boxes
        ' show empty.
        Text13.Text = ExpTableStru.FNBR
        ' On the supplier-code paths an empty MQUP was turned into 0, so Text111 shows "0" there
        ' rather than blank.
        Text111.Text = ExpTableStru.MQUP

        ' The IsNumeric check guards the CDbl call, so fields cleared to "" become 0. OLDUP,
        ' OLDMEA, OLDQNTY and OLDGW hold the loaded values as numbers.
        If IsNumeric(ExpTableStru.MQUP) Then
            ' OLDUP, OLDMEA, OLDQNTY and OLDGW are computed from ExpTableStru before PrcHighLowB
            ' runs, so they hold the values loaded by this call.
            OLDUP = CDbl(ExpTableStru.MQUP)
        Else
            OLDUP = 0
        End If

        ' RT shows FPFT. Any other case type shows 0 when a non-zero unit price was loaded, and
        ' ExpTableStru.MPFT when the price is 0, empty or not numeric.
        If CaseType = "RT" Then
            ' FPFT is not set in this routine, so RT shows whatever value it held on entry.
            Text110.Text = FPFT
        Else
            If IsNumeric(ExpTableStru.MQUP) Then
                If ExpTableStru.MQUP <> 0 Then
                    Text110.Text = 0
                Else
                    Text110.Text = ExpTableStru.MPFT
                End If
            Else
                Text110.Text = ExpTableStru.MPFT
            End If
        End If
        ' Text112 shows MFA as it stands before PrcHighLowB. For tutor status Y or X, this box is
        ' copied into Text418 below.
        Text112.Text = ExpTableStru.MFA
        Text113.Text = ExpTableStru.MPIC
        Text114.Text = ExpTableStru.MC
        Text115.Text = ExpTableStru.MMEA

        If IsNumeric(ExpTableStru.MMEA) Then
            OLDMEA = CDbl(ExpTableStru.MMEA)
        Else
            OLDMEA = 0
        End If

        Text116.Text = ExpTableStru.MPQ

        If IsNumeric(ExpTableStru.MPQ) Then
            ' MPQ was formatted with "#####", so it holds a whole number. A stored 12.6 appears as
            ' "13", and OLDQNTY becomes 13.
            OLDQNTY = CDbl(ExpTableStru.MPQ)
        Else
            OLDQNTY = 0
        End If

        Text117.Text = ExpTableStru.MCFT
        Text118.Text = ExpTableStru.MNW
        Text119.Text = ExpTableStru.MGW

        If IsNumeric(ExpTableStru.MGW) Then
            ' For example, MGW "1.50" gives OLDGW 1.5, and a blank MGW gives 0.
            OLDGW = CDbl(ExpTableStru.MGW)
        Else
            OLDGW = 0
        End If

        ' The description fields go to three fixed groups of boxes: MDP1–MDP10 to Text130–Text139,
        ' MDS1–MDS10 to Text120–Text129, and MDE1–MDE10 to Text210–Text219.
        Text130.Text = ExpTableStru.MDP1
        Text131.Text = ExpTableStru.MDP2
        Text132.Text = ExpTableStru.MDP3
        Text133.Text = ExpTableStru.MDP4
        Text134.Text = ExpTableStru.MDP5
        Text135.Text = ExpTableStru.MDP6
        Text136.Text = ExpTableStru.MDP7
        Text137.Text = ExpTableStru.MDP8
        Text138.Text = ExpTableStru.MDP9
        Text139.Text = ExpTableStru.MDP10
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
        Text210.Text = ExpTableStru.MDE1
        Text211.Text = ExpTableStru.MDE2
        Text212.Text = ExpTableStru.MDE3
        Text213.Text = ExpTableStru.MDE4
        Text214.Text = ExpTableStru.MDE5
        Text215.Text = ExpTableStru.MDE6
        Text216.Text = ExpTableStru.MDE7
        Text217.Text = ExpTableStru.MDE8
        Text218.Text = ExpTableStru.MDE9
        Text219.Text = ExpTableStru.MDE10
        ' OLDQTY and OLDSHPQ are reset to 0 for every item, whichever path ran above.
        OLDQTY = 0
        OLDSHPQ = 0
        ' The names Text20 to Text239 are built here, a range that also includes Text210–Text219
        ' and Text225. Me.Controls looks only at the form's own child controls.
        For I = 0 To 39
            Me.Controls("Text2" & I).Text = ""
        Next
        ' For tutor status Y or X, the supplier code, cost, current price and unit price are
        ' copied back from the screen into ExpTableStru, and Text418 repeats the supplier code.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' Text418 ends up with a supplier code when MAUT is "1", when GoVer is "LOCAL", or
            ' here. Otherwise it keeps the PFCTY shown in the customer block or its earlier text.
            Text418.Text = Text112.Text
            ExpTableStru.MPIC = Text113.Text
            ExpTableStru.MC = Text114.Text
            ExpTableStru.MQUP = Text111.Text
        End If
        ' The country price block is skipped in the same modes that blank the customer block. Its
        ' 21 boxes, TEXT421–TEXT441, are only cleared.
        If MAUT = "1" Or GoVer = "LOCAL" Then
            For I = 21 To 41
                Me.Panel4.Controls("Text4" & I).Text = ""
            Next
        Else
            ' The country row is searched in the same order as the customer row. ChkNbr is reused,
            ' so the customer value held there is replaced.
            Rs4.Requery()
            Rs4.index = "NBR"
            Rs4.Seek(Trim(TxtNbr0.Text))
            If Rs4.EOF = False Then
                ' CNTYON plays the part of CSTMON for the country file, and it is used only in the
                ' mismatch message.
                ChkNbr = Trim(Rs4.Fields("NBR").Value)
                CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                CNDO = "Y"
            Else
                Rs4.Requery()
                Rs4.index = "OURNBR"
                Rs4.Seek(Trim(TxtNbr1.Text))
                If Rs4.EOF = False Then
                    ChkNbr = Trim(Rs4.Fields("NBR").Value)
                    CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                    CNDO = "Y"
                Else
                    If Trim(TxtNbr2.Text) <> "" Then
                        Rs4.Requery()
                        Rs4.index = "PINBR"
                        ' As in the customer chain, PINBR is searched only when TxtNbr2 holds
                        ' text.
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
                        Rs4.Requery()
                        Rs4.index = "OURNBR"
                        ' This is the only country step keyed by the master number.
                        Rs4.Seek(Trim(MDBCHKON))
                        If Rs4.EOF = False Then
                            ChkNbr = Trim(Rs4.Fields("NBR").Value)
                            CNTYON = Trim(Rs4.Fields("OURNBR").Value)
                            CNDO = "Y"
                        Else
                            ChkNbr = ""
                            CNTYON = ""
                            CNDO = "N"
                        End If
                    End If
                End If
            End If
            ' The country block is filled only when one of the country lookups matched; otherwise
            ' its boxes are cleared.
            If CNDO = "Y" Then
                Rs4.Requery()
                Rs4.index = "NBR"
                Rs4.Seek(Trim(ChkNbr))
                If Rs4.EOF = False Then
                    ' The same rule holds as for the customer file: the master company number
                    ' wins. Unlike the customer row, no Null fill happens here, and blanks show as
                    ' "".
                    If Trim(Rs4.Fields("OURNBR").Value) <> MDBCHKON Then
                        ' The country mismatch message shows CNTYON beside MDBCHKON, and
                        ' processing continues after the box is closed.
                        MsgBox("此國家檔所存的公司編號是 " & CNTYON & " 與總檔所存的公司編號 " & MDBCHKON & " 不一樣 ! 必須以總檔為準 !! 這筆資料必須清空後重新整合 !!")
                        Rs4.Requery()
                        Rs4.index = "OURNBR"
                        Rs4.Seek(MDBCHKON)
                        If Rs4.EOF = False Then
                            If Not IsDBNull(Rs4.Fields("HCRY").Value) Then
                                ' The country boxes use the same formats as the customer boxes. On
                                ' both the mismatch and the matching paths, every missing value,
                                ' numeric or not, shows as "".
                                TEXT421.Text = Rs4.Fields("HCRY").Value
                            Else
                                TEXT421.Text = ""
                            End If
                            ' AndAlso stops after the IsDBNull test when HUP is Null. The
                            ' neighbouring tests use And, which always evaluates both operands.
                            If Not IsDBNull(Rs4.Fields("HUP").Value) AndAlso Rs4.Fields("HUP").Value <> 0 Then
                                TEXT422.Text = Format(Rs4.Fields("HUP").Value, "####0.0000")
                            Else
                                TEXT422.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HUDTE").Value) Then
                                TEXT423.Text = Rs4.Fields("HUDTE").Value
                            Else
                                TEXT423.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HQRAT").Value) And Rs4.Fields("HQRAT").Value <> 0 Then
                                TEXT424.Text = Format(Rs4.Fields("HQRAT").Value, "#0.0000")
                            Else
                                TEXT424.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HFCTY").Value) Then
                                TEXT425.Text = Rs4.Fields("HFCTY").Value
                            Else
                                TEXT425.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HCOST").Value) And Rs4.Fields("HCOST").Value <> 0 Then
                                ' Unlike the customer block, the country cost boxes get no
                                ' currency suffix, so Val in the write-back reads the whole text.
                                TEXT426.Text = Format(Rs4.Fields("HCOST").Value, "#####0.000")
                            Else
                                TEXT426.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HCDTE").Value) Then
                                TEXT427.Text = Rs4.Fields("HCDTE").Value
                            Else
                                TEXT427.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LCRY").Value) Then
                                TEXT428.Text = Rs4.Fields("LCRY").Value
                            Else
                                TEXT428.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LUP").Value) And Rs4.Fields("LUP").Value <> 0 Then
                                TEXT429.Text = Format(Rs4.Fields("LUP").Value, "####0.0000")
                            Else
                                TEXT429.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LUDTE").Value) Then
                                TEXT430.Text = Rs4.Fields("LUDTE").Value
                            Else
                                TEXT430.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LQRAT").Value) And Rs4.Fields("LQRAT").Value <> 0 Then
                                TEXT431.Text = Format(Rs4.Fields("LQRAT").Value, "#0.0000")
                            Else
                                TEXT431.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LFCTY").Value) Then
                                TEXT432.Text = Rs4.Fields("LFCTY").Value
                            Else
                                TEXT432.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LCOST").Value) And Rs4.Fields("LCOST").Value <> 0 Then
                                TEXT433.Text = Format(Rs4.Fields("LCOST").Value, "#####0.000")
                            Else
                                TEXT433.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LCDTE").Value) Then
                                TEXT434.Text = Rs4.Fields("LCDTE").Value
                            Else
                                TEXT434.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCRY").Value) Then
                                TEXT435.Text = Rs4.Fields("PCRY").Value
                            Else
                                TEXT435.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PUP").Value) And Rs4.Fields("PUP").Value <> 0 Then
                                TEXT436.Text = Format(Rs4.Fields("PUP").Value, "####0.0000")
                            Else
                                TEXT436.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PUDTE").Value) Then
                                TEXT437.Text = Rs4.Fields("PUDTE").Value
                            Else
                                TEXT437.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PQRAT").Value) And Rs4.Fields("PQRAT").Value <> 0 Then
                                TEXT438.Text = Format(Rs4.Fields("PQRAT").Value, "#0.0000")
                            Else
                                TEXT438.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PFCTY").Value) Then
                                TEXT439.Text = Rs4.Fields("PFCTY").Value
                            Else
                                TEXT439.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCOST").Value) And Rs4.Fields("PCOST").Value <> 0 Then
                                TEXT440.Text = Format(Rs4.Fields("PCOST").Value, "#####0.000")
                            Else
                                TEXT440.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCDTE").Value) Then
                                TEXT441.Text = Rs4.Fields("PCDTE").Value
                            Else
                                TEXT441.Text = ""
                            End If
                            ' The values just read are written back, through Val for each numeric
                            ' box, to the row found for the item, which takes the master number.
                            Rs4.Requery()
                            Rs4.index = "NBR"
                            ' ChkNbr now holds the NBR found by the country chain, which replaced
                            ' the customer value. The key is sought untrimmed.
                            Rs4.Seek(ChkNbr)
                            If Rs4.EOF = False Then
                                Rs4.Fields("OURNBR").Value = MDBCHKON
                                Rs4.Fields("HCRY").Value = TEXT421.Text
                                ' Val turns "" into 0 and "12.5000" into 12.5, so blank boxes from
                                ' this branch are stored as 0 rather than raising an error.
                                Rs4.Fields("HUP").Value = Val(TEXT422.Text)
                                Rs4.Fields("HUDTE").Value = TEXT423.Text
                                Rs4.Fields("HQRAT").Value = Val(TEXT424.Text)
                                Rs4.Fields("HFCTY").Value = TEXT425.Text
                                Rs4.Fields("HCOST").Value = Val(TEXT426.Text)
                                Rs4.Fields("HCDTE").Value = TEXT427.Text
                                Rs4.Fields("LCRY").Value = TEXT428.Text
                                Rs4.Fields("LUP").Value = Val(TEXT429.Text)
                                Rs4.Fields("LUDTE").Value = TEXT430.Text
                                Rs4.Fields("LQRAT").Value = Val(TEXT431.Text)
                                Rs4.Fields("LFCTY").Value = TEXT432.Text
                                Rs4.Fields("LCOST").Value = Val(TEXT433.Text)
                                Rs4.Fields("LCDTE").Value = TEXT434.Text
                                Rs4.Fields("PCRY").Value = TEXT435.Text
                                Rs4.Fields("PUP").Value = Val(TEXT436.Text)
                                Rs4.Fields("PUDTE").Value = TEXT437.Text
                                Rs4.Fields("PQRAT").Value = Val(TEXT438.Text)
                                Rs4.Fields("PFCTY").Value = TEXT439.Text
                                Rs4.Fields("PCOST").Value = Val(TEXT440.Text)
                                Rs4.Fields("PCDTE").Value = TEXT441.Text
                                ' One Update commits OURNBR and all 21 country price fields
                                ' together.
                                Rs4.Update()
                            End If
                        Else
                            ' No country row carries the master number. The row found for the item
                            ' is reset to MDBCHKON with all its price fields zeroed, and the
                            ' country block is cleared.
                            Rs4.Requery()
                            Rs4.index = "NBR"
                            Rs4.Seek(ChkNbr)
                            If Rs4.EOF = False Then
                                ' The country reset mirrors the customer one: text columns become
                                ' "", the rest become 0, and OURNBR takes MDBCHKON.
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
                                For I = 21 To 41
                                    Me.Panel4.Controls("Text4" & I).Text = ""
                                Next
                            Else
                                For I = 21 To 41
                                    Me.Panel4.Controls("Text4" & I).Text = ""
                                Next
                            End If
                        End If
                    Else
                        ' The country numbers agree, so values are read from the row that carries
                        ' MDBCHKON. As in the matching customer case, nothing is written back.
                        Rs4.Requery()
                        Rs4.index = "OURNBR"
                        Rs4.Seek(MDBCHKON)
                        If Rs4.EOF = False Then
                            If Not IsDBNull(Rs4.Fields("HCRY").Value) Then
                                TEXT421.Text = Rs4.Fields("HCRY").Value
                            Else
                                TEXT421.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HUP").Value) And Rs4.Fields("HUP").Value <> 0 Then
                                TEXT422.Text = Format(Rs4.Fields("HUP").Value, "####0.0000")
                            Else
                                TEXT422.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HUDTE").Value) Then
                                TEXT423.Text = Rs4.Fields("HUDTE").Value
                            Else
                                TEXT423.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HQRAT").Value) And Rs4.Fields("HQRAT").Value <> 0 Then
                                TEXT424.Text = Format(Rs4.Fields("HQRAT").Value, "#0.0000")
                            Else
                                TEXT424.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HFCTY").Value) Then
                                TEXT425.Text = Rs4.Fields("HFCTY").Value
                            Else
                                TEXT425.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HCOST").Value) And Rs4.Fields("HCOST").Value <> 0 Then
                                TEXT426.Text = Format(Rs4.Fields("HCOST").Value, "#####0.000")
                            Else
                                TEXT426.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("HCDTE").Value) Then
                                TEXT427.Text = Rs4.Fields("HCDTE").Value
                            Else
                                TEXT427.Text = ""
                            End If

                            If Not IsDBNull(Rs4.Fields("LCRY").Value) Then
                                TEXT428.Text = Rs4.Fields("LCRY").Value
                            Else
                                TEXT428.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LUP").Value) And Rs4.Fields("LUP").Value <> 0 Then
                                TEXT429.Text = Format(Rs4.Fields("LUP").Value, "####0.0000")
                            Else
                                TEXT429.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LUDTE").Value) Then
                                TEXT430.Text = Rs4.Fields("LUDTE").Value
                            Else
                                TEXT430.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LQRAT").Value) And Rs4.Fields("LQRAT").Value <> 0 Then
                                TEXT431.Text = Format(Rs4.Fields("LQRAT").Value, "#0.0000")
                            Else
                                TEXT431.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LFCTY").Value) Then
                                TEXT432.Text = Rs4.Fields("LFCTY").Value
                            Else
                                TEXT432.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LCOST").Value) And Rs4.Fields("LCOST").Value <> 0 Then
                                TEXT433.Text = Format(Rs4.Fields("LCOST").Value, "#####0.000")
                            Else
                                TEXT433.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("LCDTE").Value) Then
                                TEXT434.Text = Rs4.Fields("LCDTE").Value
                            Else
                                TEXT434.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCRY").Value) Then
                                TEXT435.Text = Rs4.Fields("PCRY").Value
                            Else
                                TEXT435.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PUP").Value) And Rs4.Fields("PUP").Value <> 0 Then
                                TEXT436.Text = Format(Rs4.Fields("PUP").Value, "####0.0000")
                            Else
                                TEXT436.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PUDTE").Value) Then
                                TEXT437.Text = Rs4.Fields("PUDTE").Value
                            Else
                                TEXT437.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PQRAT").Value) And Rs4.Fields("PQRAT").Value <> 0 Then
                                TEXT438.Text = Format(Rs4.Fields("PQRAT").Value, "#0.0000")
                            Else
                                TEXT438.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PFCTY").Value) Then
                                TEXT439.Text = Rs4.Fields("PFCTY").Value
                            Else
                                TEXT439.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCOST").Value) And Rs4.Fields("PCOST").Value <> 0 Then
                                TEXT440.Text = Format(Rs4.Fields("PCOST").Value, "#####0.000")
                            Else
                                TEXT440.Text = ""
                            End If
                            If Not IsDBNull(Rs4.Fields("PCDTE").Value) Then
                                TEXT441.Text = Rs4.Fields("PCDTE").Value
                            Else
                                TEXT441.Text = ""
                            End If
                        Else
                            ' No country row carries MDBCHKON here. Unlike the mismatch case, the
                            ' row found by the chain is left as it is and only the boxes are
                            ' cleared.
                            For I = 21 To 41
                                Me.Panel4.Controls("Text4" & I).Text = ""
                            Next
                        End If
                    End If
                Else
                    ' The row found by the country chain could not be found again by NBR, so only
                    ' the country boxes are cleared.
                    For I = 21 To 41
                        Me.Panel4.Controls("Text4" & I).Text = ""
                    Next
                End If
            Else
                ' This is the CNDO "N" case. Unlike the customer block, the country boxes are
                ' cleared when the chain finds nothing.
                For I = 21 To 41
                    Me.Panel4.Controls("Text4" & I).Text = ""
                Next
            End If
        End If
        ' PrcHighLowB runs only after both price blocks and the item fields have been set.
        PrcHighLowB()

        ' Text18 and Text140 are cleared after PrcHighLowB, so any text placed there is gone
        ' before the worksheet or display step.
        Text18.Text = ""
        Text140.Text = ""
        ' MFA is set back to OMFA after PrcHighLowB. The supplier code therefore stays as loaded
        ' above, or becomes "" when none was found.
        ExpTableStru.MFA = OMFA

        ' Only HKS quotations (PIQT "QT") with an entry in Rs9 for this item go to the worksheet.
        ' Everything else ends in PrcHiLowShow, and the worksheet paths do not call PrcHiLowShow.
        If CaseType = "HKS" And ExpTableStru.PIQT = "QT" Then
            ' Rs9 is only requeried and sought here, never written. A match decides the route, and
            ' nothing is read from the row.
            Rs9.Requery()
            ' This Seek uses whatever index Rs9 already has; the index is never set in this
            ' routine.
            Rs9.Seek(TxtNbr0.Text)
            If Rs9.EOF = False Then
                ' For ODAD and QTAD the worksheet opens with WkTrns "1". Otherwise the item record
                ' NowPiRec must exist in Rs1 (index ITMREC), and WkTrns is "2".
                If Para = "ODAD" Or Para = "QTAD" Then
                    ' WkTrns and Para3 are shared fields, set before WorkSheetItemFind so they are
                    ' in place when it runs.
                    WkTrns = "1"
                    Para3 = "WK"
                    ' For ODAD and QTAD, Rs1 is not checked and the worksheet is opened directly.
                    WorkSheetItemFind()
                Else
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    ' NowPiRec is not set in this routine. The worksheet opens with WkTrns "2"
                    ' only when NowPiRec already names an item record in Rs1.
                    Rs1.Seek(NowPiRec)
                    If Rs1.EOF = False Then
                        WkTrns = "2"
                        Para3 = "WK"
                        WorkSheetItemFind()
                    Else
                        ' The message says that this item cannot go into the worksheet, and the
                        ' ordinary display follows instead.
                        MsgBox("此項不能進工作底搞 !!")
                        PrcHiLowShow()
                    End If
                End If
            Else
                ' HKS quotation items with no Rs9 entry fall back to the ordinary display.
                PrcHiLowShow()
            End If
        Else
            ' Every other case type, and HKS without PIQT "QT", ends here.
            PrcHiLowShow()
        End If
    End Sub

End Class
