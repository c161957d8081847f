' Saves the item typed into the Text1 boxes to the table behind the recordset Rs1, then copies
' shared item attributes to the other rows that carry the same OURNBR. The first step saves the
' row keyed by NBR: it edits the row found under ONBR when FF is "N", and otherwise adds a row
' when the typed NBR is absent. Depending on GG, the method then fills a set of form-level
' variables either from the boxes or from an existing row, and walks the OURNBR index to write
' those values onto the matching rows. Two of the modes also rename OURNBR as they go. Each search
' runs Requery and sets Index before Seek, so it sees rows written moments earlier, and the
' current position of Rs1 carries state from one step to the next.
Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text1(0) through Text1(36) map in a fixed order to the columns NBR, OURNBR, FCTYNBR and so
    ''' on up to PRODES6. Every branch below spells this mapping out again, so a change to the boxes
    ''' or to the columns has to be repeated in each branch. The method reads FF, GG, ONBR and OMON.
    ''' It leaves its results in the table and in form-level variables such as MTON, FTN, TCFT, TNW,
    ''' TGW and EE.
    ''' </summary>
    Sub MegaA000ItemSave2()
        ' With FF equal to "N", the row to edit is found by the key held in ONBR, not by the typed
        ' NBR. A new NBR typed in Text1(0) therefore replaces the old key on that row. Any other
        ' FF value takes the insert path.
        If FF = "N" Then
            ' Requery refreshes Rs1 so that Seek sees the current table contents. Index has to be
            ' set before Seek, because Seek searches on the current index.
            Rs1.Requery()
            Rs1.Index = "NBR"
            Rs1.Seek(ONBR)
            ' When ONBR is not found, no row is saved and Rs1 is left at EOF for the GG steps that
            ' follow.
            If Rs1.EOF = False Then
                ' The loop starts at 1, so the field at ordinal 0 is never touched. Only null
                ' values are replaced. Fields whose Type is 202 get an empty string and every
                ' other type gets 0, so the row is saved without nulls.
                For i = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    End If
                Next
                ' Text columns are copied exactly as typed, without trimming. Leading or trailing
                ' spaces are stored, which is why the OURNBR comparisons further down apply Trim
                ' to both sides.
                Rs1.Fields("NBR").Value = Text1(0).Text
                Rs1.Fields("OURNBR").Value = Text1(1).Text
                Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                Rs1.Fields("OURNB2").Value = Text1(3).Text
                Rs1.Fields("PRONBR").Value = Text1(4).Text
                Rs1.Fields("BRAND").Value = Text1(5).Text
                Rs1.Fields("MODELA").Value = Text1(6).Text
                Rs1.Fields("MODELB").Value = Text1(7).Text
                Rs1.Fields("YEA").Value = Text1(8).Text
                Rs1.Fields("DES1").Value = Text1(9).Text
                Rs1.Fields("UNIT").Value = Text1(10).Text
                Rs1.Fields("PROMDL").Value = Text1(11).Text
                Rs1.Fields("PRODES").Value = Text1(12).Text
                Rs1.Fields("PUNIT").Value = Text1(13).Text
                ' A numeric column takes CDbl of its box only when IsNumeric accepts the text; an
                ' empty or non-numeric box stores 0. For example, "12.5" stores 12.5, while "" or
                ' "abc" store 0. The same rule repeats for every numeric box up to Text1(31).
                If IsNumeric(Text1(14).Text) Then
                    Rs1.Fields("MEA").Value = CDbl(Text1(14).Text)
                Else
                    Rs1.Fields("MEA").Value = 0
                End If
                If IsNumeric(Text1(15).Text) Then
                    Rs1.Fields("QNTY").Value = CDbl(Text1(15).Text)
                Else
                    Rs1.Fields("QNTY").Value = 0
                End If
                If IsNumeric(Text1(16).Text) Then
                    Rs1.Fields("PACK").Value = CDbl(Text1(16).Text)
                Else
                    Rs1.Fields("PACK").Value = 0
                End If
                If IsNumeric(Text1(17).Text) Then
                    Rs1.Fields("NW").Value = CDbl(Text1(17).Text)
                Else
                    Rs1.Fields("NW").Value = 0
                End If
                If IsNumeric(Text1(18).Text) Then
                    Rs1.Fields("GW").Value = CDbl(Text1(18).Text)
                Else
                    Rs1.Fields("GW").Value = 0
                End If
                If IsNumeric(Text1(19).Text) Then
                    Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                Else
                    Rs1.Fields("NOWPRC").Value = 0
                End If
                If IsNumeric(Text1(20).Text) Then
                    Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                Else
                    Rs1.Fields("BPRC").Value = 0
                End If
                If IsNumeric(Text1(21).Text) Then
                    Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                Else
                    Rs1.Fields("CPRC").Value = 0
                End If
                If IsNumeric(Text1(22).Text) Then
                    Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                Else
                    Rs1.Fields("DPRC").Value = 0
                End If
                If IsNumeric(Text1(23).Text) Then
                    Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                Else
                    Rs1.Fields("EPRC").Value = 0
                End If
                If IsNumeric(Text1(24).Text) Then
                    Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                Else
                    Rs1.Fields("CST").Value = 0
                End If
                If IsNumeric(Text1(25).Text) Then
                    Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                Else
                    Rs1.Fields("BCST").Value = 0
                End If
                If IsNumeric(Text1(26).Text) Then
                    Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                Else
                    Rs1.Fields("CCST").Value = 0
                End If
                If IsNumeric(Text1(27).Text) Then
                    Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                Else
                    Rs1.Fields("DCST").Value = 0
                End If
                If IsNumeric(Text1(28).Text) Then
                    Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                Else
                    Rs1.Fields("ECST").Value = 0
                End If
                ' AORB and MRP are stored as text, unlike the price and cost boxes on either side
                ' of them.
                Rs1.Fields("AORB").Value = Text1(29).Text
                Rs1.Fields("MRP").Value = Text1(30).Text
                If IsNumeric(Text1(31).Text) Then
                    Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                Else
                    Rs1.Fields("RPRC").Value = 0
                End If
                Rs1.Fields("PRODES2").Value = Text1(32).Text
                Rs1.Fields("PRODES3").Value = Text1(33).Text
                Rs1.Fields("PRODES4").Value = Text1(34).Text
                Rs1.Fields("PRODES5").Value = Text1(35).Text
                Rs1.Fields("PRODES6").Value = Text1(36).Text
                ' Update commits the edited row. Until this call, the assignments above exist only
                ' in the recordset's buffer.
                Rs1.Update()
            Else

            End If
        Else
            ' On the insert path the typed NBR is looked up first, so an NBR that already exists
            ' is never added a second time.
            Rs1.Requery()
            Rs1.Index = "NBR"
            ' Seek uses the NBR index set just above and lands on the row whose key equals the
            ' typed text; when no row matches, Rs1 ends at EOF.
            Rs1.Seek(Text1(0).Text)
            ' An NBR that already exists is left exactly as stored. This path only adds rows and
            ' never overwrites one.
            If Rs1.EOF = True Then
                ' AddNew opens a blank row buffer, which is written to the table only by the
                ' Update at the end of this block.
                Rs1.AddNew()
                ' On a fresh row, every field from ordinal 1 up is preset, fields of Type 202 to
                ' "" and all others to 0. The edit path, by contrast, touches only null fields.
                ' The preset gives columns not assigned below a non-null starting value.
                For i = 1 To Rs1.Fields.Count - 1
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                Next
                ' The assignments repeat the edit path box for box, so an added row and an edited
                ' row store the same values for the same input.
                Rs1.Fields("NBR").Value = Text1(0).Text
                Rs1.Fields("OURNBR").Value = Text1(1).Text
                Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                Rs1.Fields("OURNB2").Value = Text1(3).Text
                Rs1.Fields("PRONBR").Value = Text1(4).Text
                Rs1.Fields("BRAND").Value = Text1(5).Text
                Rs1.Fields("MODELA").Value = Text1(6).Text
                Rs1.Fields("MODELB").Value = Text1(7).Text
                Rs1.Fields("YEA").Value = Text1(8).Text
                Rs1.Fields("DES1").Value = Text1(9).Text
                Rs1.Fields("UNIT").Value = Text1(10).Text
                Rs1.Fields("PROMDL").Value = Text1(11).Text
                Rs1.Fields("PRODES").Value = Text1(12).Text
                Rs1.Fields("PUNIT").Value = Text1(13).Text
                ' This is the same IsNumeric-or-0 rule as on the edit path. For example, a QNTY
                ' box holding "24" stores 24, while one holding "2 4" stores 0.
                If IsNumeric(Text1(14).Text) Then
                    Rs1.Fields("MEA").Value = CDbl(Text1(14).Text)
                Else
                    Rs1.Fields("MEA").Value = 0
                End If
                If IsNumeric(Text1(15).Text) Then
                    Rs1.Fields("QNTY").Value = CDbl(Text1(15).Text)
                Else
                    Rs1.Fields("QNTY").Value = 0
                End If
                If IsNumeric(Text1(16).Text) Then
                    Rs1.Fields("PACK").Value = CDbl(Text1(16).Text)
                Else
                    Rs1.Fields("PACK").Value = 0
                End If
                If IsNumeric(Text1(17).Text) Then
                    Rs1.Fields("NW").Value = CDbl(Text1(17).Text)
                Else
                    Rs1.Fields("NW").Value = 0
                End If
                If IsNumeric(Text1(18).Text) Then
                    Rs1.Fields("GW").Value = CDbl(Text1(18).Text)
                Else
                    Rs1.Fields("GW").Value = 0
                End If
                If IsNumeric(Text1(19).Text) Then
                    Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
                Else
                    Rs1.Fields("NOWPRC").Value = 0
                End If
                If IsNumeric(Text1(20).Text) Then
                    Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
                Else
                    Rs1.Fields("BPRC").Value = 0
                End If
                If IsNumeric(Text1(21).Text) Then
                    Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
                Else
                    Rs1.Fields("CPRC").Value = 0
                End If
                If IsNumeric(Text1(22).Text) Then
                    Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
                Else
                    Rs1.Fields("DPRC").Value = 0
                End If
                If IsNumeric(Text1(23).Text) Then
                    Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
                Else
                    Rs1.Fields("EPRC").Value = 0
                End If
                If IsNumeric(Text1(24).Text) Then
                    Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
                Else
                    Rs1.Fields("CST").Value = 0
                End If
                If IsNumeric(Text1(25).Text) Then
                    Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
                Else
                    Rs1.Fields("BCST").Value = 0
                End If
                If IsNumeric(Text1(26).Text) Then
                    Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
                Else
                    Rs1.Fields("CCST").Value = 0
                End If
                If IsNumeric(Text1(27).Text) Then
                    Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
                Else
                    Rs1.Fields("DCST").Value = 0
                End If
                If IsNumeric(Text1(28).Text) Then
                    Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
                Else
                    Rs1.Fields("ECST").Value = 0
                End If
                Rs1.Fields("AORB").Value = Text1(29).Text
                Rs1.Fields("MRP").Value = Text1(30).Text
                If IsNumeric(Text1(31).Text) Then
                    Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
                Else
                    Rs1.Fields("RPRC").Value = 0
                End If
                Rs1.Fields("PRODES2").Value = Text1(32).Text
                Rs1.Fields("PRODES3").Value = Text1(33).Text
                Rs1.Fields("PRODES4").Value = Text1(34).Text
                Rs1.Fields("PRODES5").Value = Text1(35).Text
                Rs1.Fields("PRODES6").Value = Text1(36).Text
                ' After this Update, Rs1 stays on the added row. When the typed NBR already
                ' existed, Rs1 is instead positioned on that untouched row. The cost fallbacks in
                ' the NEW and MIXNEW blocks read whichever row this step leaves current.
                Rs1.Update()
            Else

            End If
        End If

        ' In NEW mode the values come from the boxes and are then written to every row that shares
        ' the OURNBR typed in Text1(1).
        If GG = "NEW" Then
            MTNBR = Text1(0).Text
            MTON = Text1(1).Text
            FTN = Text1(2).Text
            MTON2 = Text1(3).Text
            ' PRONBR falls back to the OURNB2 box when its own box is blank or holds only spaces.
            ' For example, Text1(3) = "X1" with Text1(4) = "  " gives MTPRN "X1".
            If Trim(Text1(4).Text) = "" Then
                MTPRN = Text1(3).Text
            Else
                MTPRN = Text1(4).Text
            End If
            MTBND = Text1(5).Text
            MTDLA = Text1(6).Text
            MTDLB = Text1(7).Text
            MTYE = Text1(8).Text
            MTDS1 = Text1(9).Text
            MTU = Text1(10).Text
            MTPDL = Text1(11).Text
            MTPDES = Text1(12).Text
            MTPU = Text1(13).Text
            ' The non-cost numeric boxes take the box text when IsNumeric accepts it and fall back
            ' to 0 otherwise, as in the save step.
            If IsNumeric(Text1(14).Text) Then
                MTMEA = Text1(14).Text
            Else
                MTMEA = 0
            End If
            If IsNumeric(Text1(15).Text) Then
                MTPQ = Text1(15).Text
            Else
                MTPQ = 0
            End If
            If IsNumeric(Text1(16).Text) Then
                TCFT = Text1(16).Text
            Else
                TCFT = 0
            End If
            If IsNumeric(Text1(17).Text) Then
                TNW = Text1(17).Text
            Else
                TNW = 0
            End If
            If IsNumeric(Text1(18).Text) Then
                TGW = Text1(18).Text
            Else
                TGW = 0
            End If
            If IsNumeric(Text1(19).Text) Then
                MTNOW = Text1(19).Text
            Else
                MTNOW = 0
            End If
            If IsNumeric(Text1(20).Text) Then
                MTBPRC = Text1(20).Text
            Else
                MTBPRC = 0
            End If
            If IsNumeric(Text1(21).Text) Then
                MTCPRC = Text1(21).Text
            Else
                MTCPRC = 0
            End If
            If IsNumeric(Text1(22).Text) Then
                MTDPRC = Text1(22).Text
            Else
                MTDPRC = 0
            End If
            If IsNumeric(Text1(23).Text) Then
                MTEPRC = Text1(23).Text
            Else
                MTEPRC = 0
            End If
            ' The five cost boxes follow a different rule. A non-numeric box takes the value
            ' already stored in the row Rs1 is currently on, not 0. After an insert or an edit,
            ' that row is the one just saved, which already holds 0 for such a box. When the typed
            ' NBR already existed, it is that row's stored cost, for example 8.75.
            If IsNumeric(Text1(24).Text) Then
                MTC = CDbl(Text1(24).Text)
            Else
                MTC = Rs1.Fields("CST").Value
            End If
            If IsNumeric(Text1(25).Text) Then
                MTBC = Text1(25).Text
            Else
                MTBC = Rs1.Fields("BCST").Value
            End If
            If IsNumeric(Text1(26).Text) Then
                MTCC = Text1(26).Text
            Else
                MTCC = Rs1.Fields("CCST").Value
            End If
            If IsNumeric(Text1(27).Text) Then
                MTDC = Text1(27).Text
            Else
                MTDC = Rs1.Fields("DCST").Value
            End If
            If IsNumeric(Text1(28).Text) Then
                MTEC = Text1(28).Text
            Else
                MTEC = Rs1.Fields("ECST").Value
            End If
            ' AORB and MRP are copied as text with no numeric check, matching how the save step
            ' stores them.
            MTAORB = Text1(29).Text
            MTMRP = Text1(30).Text
            If IsNumeric(Text1(31).Text) Then
                MTRPRC = Text1(31).Text
            Else
                MTRPRC = 0
            End If
            MTPDS2 = Text1(32).Text
            MTPDS3 = Text1(33).Text
            MTPDS4 = Text1(34).Text
            MTPDS5 = Text1(35).Text
            MTPDS6 = Text1(36).Text

            ' Requery again so that the row saved above takes part in the OURNBR walk.
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            ' Seek lands on the first row, in OURNBR index order, whose key equals the typed
            ' value. Rows with the same OURNBR sit next to each other in that order, so the loop
            ' below walks only that run.
            Rs1.Seek(Text1(1).Text)
            ' The loop ends when Rs1 reaches EOF. That happens either when the run reaches the end
            ' of the table or when the mismatch branch pushes the cursor past the last row.
            Do While Rs1.EOF = False
                ' Trim is applied to both sides, so "A1 " matches "A1". For example, with OURNBR
                ' rows "A1", "A1", "B2" in index order, Seek on "A1" lands on the first row. Both
                ' A1 rows are updated, and the B2 row takes the Else branch.
                If Trim(Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                    ' The current row's nulls are cleared first, using the same Type 202 rule, so
                    ' a row that was never saved by this method does not keep nulls in the columns
                    ' not written below.
                    For i = 1 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(i).Value) Then
                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        End If
                    Next
                    ' NBR and OURNBR are not written, so each row keeps its own key and stays in
                    ' its group. Every other shared attribute is overwritten, including on the row
                    ' that was just saved.
                    Rs1.Fields("FCTYNBR").Value = FTN
                    Rs1.Fields("OURNB2").Value = MTON2
                    Rs1.Fields("PRONBR").Value = MTPRN
                    Rs1.Fields("BRAND").Value = MTBND
                    Rs1.Fields("MODELA").Value = MTDLA
                    Rs1.Fields("MODELb").Value = MTDLB
                    Rs1.Fields("YEA").Value = MTYE
                    Rs1.Fields("DES1").Value = MTDS1
                    Rs1.Fields("UNIT").Value = MTU
                    Rs1.Fields("PROMDL").Value = MTPDL
                    Rs1.Fields("PRODES").Value = MTPDES
                    Rs1.Fields("PUNIT").Value = MTPU
                    Rs1.Fields("MEA").Value = MTMEA
                    Rs1.Fields("QNTY").Value = MTPQ
                    Rs1.Fields("PACK").Value = TCFT
                    Rs1.Fields("NW").Value = TNW
                    Rs1.Fields("GW").Value = TGW
                    Rs1.Fields("NOWPRC").Value = MTNOW
                    Rs1.Fields("BPRC").Value = MTBPRC
                    Rs1.Fields("CPRC").Value = MTCPRC
                    Rs1.Fields("DPRC").Value = MTDPRC
                    Rs1.Fields("EPRC").Value = MTEPRC
                    Rs1.Fields("CST").Value = MTC
                    Rs1.Fields("BCST").Value = MTBC
                    Rs1.Fields("CCST").Value = MTCC
                    Rs1.Fields("DCST").Value = MTDC
                    Rs1.Fields("ECST").Value = MTEC
                    Rs1.Fields("AORB").Value = MTAORB
                    Rs1.Fields("MRP").Value = MTMRP
                    Rs1.Fields("RPRC").Value = MTRPRC
                    Rs1.Fields("PRODES2").Value = MTPDS2
                    Rs1.Fields("PRODES3").Value = MTPDS3
                    Rs1.Fields("PRODES4").Value = MTPDS4
                    Rs1.Fields("PRODES5").Value = MTPDS5
                    Rs1.Fields("PRODES6").Value = MTPDS6
                    ' Each matching row is committed as soon as it is written, before the cursor
                    ' moves on.
                    Rs1.Update()
                    ' MoveNext steps to the next row in OURNBR order, ready for the next
                    ' comparison.
                    Rs1.MoveNext()
                Else
                    ' MoveLast followed by MoveNext places the cursor past the last row. EOF
                    ' becomes True, so the loop stops at the first row that does not match.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                End If

            Loop
        End If
        ' In OLD mode the attributes to share are read from the first row under the OURNBR held in
        ' OMON, not from the boxes.
        If GG = "OLD" Then
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            ' Seek on OMON uses the OURNBR index set just above.
            Rs1.Seek(OMON)
            ' When no row carries OMON, nothing is read or written in this mode.
            If Rs1.EOF = False Then
                MTNBR = Rs1.Fields("NBR").Value
                MTON = Rs1.Fields("OURNBR").Value
                FTN = Rs1.Fields("FCTYNBR").Value
                MTON2 = Rs1.Fields("OURNB2").Value
                ' This applies the same blank-PRONBR rule as NEW, but to the stored row: a blank
                ' PRONBR takes that row's stored OURNB2.
                If Trim(Rs1.Fields("PRONBR").Value) = "" Then
                    MTPRN = Rs1.Fields("OURNB2").Value
                Else
                    MTPRN = Rs1.Fields("PRONBR").Value
                End If
                MTBND = Rs1.Fields("BRAND").Value
                MTDLA = Rs1.Fields("MODELA").Value
                MTDLB = Rs1.Fields("MODELB").Value
                MTYE = Rs1.Fields("YEA").Value
                MTDS1 = Rs1.Fields("DES1").Value
                MTU = Rs1.Fields("UNIT").Value
                MTPDL = Rs1.Fields("PROMDL").Value
                MTPDES = Rs1.Fields("PRODES").Value
                MTPU = Rs1.Fields("PUNIT").Value
                ' Numeric columns are taken exactly as stored, with no IsNumeric check and no
                ' fallback.
                MTMEA = Rs1.Fields("MEA").Value
                MTPQ = Rs1.Fields("QNTY").Value
                TCFT = Rs1.Fields("PACK").Value
                TNW = Rs1.Fields("NW").Value
                TGW = Rs1.Fields("GW").Value
                MTNOW = Rs1.Fields("NOWPRC").Value
                MTBPRC = Rs1.Fields("BPRC").Value
                MTCPRC = Rs1.Fields("CPRC").Value
                MTDPRC = Rs1.Fields("DPRC").Value
                MTEPRC = Rs1.Fields("EPRC").Value
                MTC = Rs1.Fields("CST").Value
                MTBC = Rs1.Fields("BCST").Value
                MTCC = Rs1.Fields("CCST").Value
                MTDC = Rs1.Fields("DCST").Value
                MTEC = Rs1.Fields("ECST").Value
                MTAORB = Rs1.Fields("AORB").Value
                MTMRP = Rs1.Fields("MRP").Value
                MTRPRC = Rs1.Fields("RPRC").Value
                MTPDS2 = Rs1.Fields("PRODES2").Value
                MTPDS3 = Rs1.Fields("PRODES3").Value
                MTPDS4 = Rs1.Fields("PRODES4").Value
                MTPDS5 = Rs1.Fields("PRODES5").Value
                MTPDS6 = Rs1.Fields("PRODES6").Value


                ' Requery and seek OMON again, so the walk starts from the first OMON row, the
                ' same row that was just read.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(OMON)
                ' The walk exits the same way as in NEW, through the forced EOF on the first row
                ' that does not match.
                Do While Rs1.EOF = False
                    ' The walk compares each row against the typed OURNBR in Text1(1), not against
                    ' OMON. Rows are therefore updated only when OMON and the box trim to the same
                    ' value. Otherwise the first row found already fails the test and the loop
                    ' ends without writing. For example, OMON "A1" with a box holding "A1 "
                    ' updates the whole A1 run, while OMON "A1" with "B2" updates nothing.
                    If Trim(Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                        For i = 1 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(i).Value) Then
                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If
                            End If
                        Next
                        ' The values read from the first OMON row are written onto each row of the
                        ' run. NBR and OURNBR are left untouched, so the first row is written back
                        ' with its own values.
                        Rs1.Fields("FCTYNBR").Value = FTN
                        Rs1.Fields("OURNB2").Value = MTON2
                        Rs1.Fields("PRONBR").Value = MTPRN
                        Rs1.Fields("BRAND").Value = MTBND
                        Rs1.Fields("MODELA").Value = MTDLA
                        Rs1.Fields("MODELb").Value = MTDLB
                        Rs1.Fields("YEA").Value = MTYE
                        Rs1.Fields("DES1").Value = MTDS1
                        Rs1.Fields("UNIT").Value = MTU
                        Rs1.Fields("PROMDL").Value = MTPDL
                        Rs1.Fields("PRODES").Value = MTPDES
                        Rs1.Fields("PUNIT").Value = MTPU
                        Rs1.Fields("MEA").Value = MTMEA
                        Rs1.Fields("QNTY").Value = MTPQ
                        Rs1.Fields("PACK").Value = TCFT
                        Rs1.Fields("NW").Value = TNW
                        Rs1.Fields("GW").Value = TGW
                        Rs1.Fields("NOWPRC").Value = MTNOW
                        Rs1.Fields("BPRC").Value = MTBPRC
                        Rs1.Fields("CPRC").Value = MTCPRC
                        Rs1.Fields("DPRC").Value = MTDPRC
                        Rs1.Fields("EPRC").Value = MTEPRC
                        Rs1.Fields("CST").Value = MTC
                        Rs1.Fields("BCST").Value = MTBC
                        Rs1.Fields("CCST").Value = MTCC
                        Rs1.Fields("DCST").Value = MTDC
                        Rs1.Fields("ECST").Value = MTEC
                        Rs1.Fields("AORB").Value = MTAORB
                        Rs1.Fields("MRP").Value = MTMRP
                        Rs1.Fields("RPRC").Value = MTRPRC
                        Rs1.Fields("PRODES2").Value = MTPDS2
                        Rs1.Fields("PRODES3").Value = MTPDS3
                        Rs1.Fields("PRODES4").Value = MTPDS4
                        Rs1.Fields("PRODES5").Value = MTPDS5
                        Rs1.Fields("PRODES6").Value = MTPDS6
                        ' Each row is committed before the cursor moves on, just as in the NEW
                        ' walk.
                        Rs1.Update()
                        Rs1.MoveNext()
                    Else
                        ' This is the same forced-EOF exit as in NEW.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If

                Loop
            End If
        End If
        ' In MIXNEW mode the values come from the boxes, as in NEW. Every row under the OURNBR in
        ' OMON is then moved to the typed OURNBR and given these values.
        If GG = "MIXNEW" Then
            MTNBR = Text1(0).Text
            MTON = Text1(1).Text
            FTN = Text1(2).Text
            MTON2 = Text1(3).Text
            If Trim(Text1(4).Text) = "" Then
                MTPRN = Text1(3).Text
            Else
                MTPRN = Text1(4).Text
            End If
            MTBND = Text1(5).Text
            MTDLA = Text1(6).Text
            MTDLB = Text1(7).Text
            MTYE = Text1(8).Text
            MTDS1 = Text1(9).Text
            MTU = Text1(10).Text
            MTPDL = Text1(11).Text
            MTPDES = Text1(12).Text
            MTPU = Text1(13).Text
            If IsNumeric(Text1(14).Text) Then
                MTMEA = Text1(14).Text
            Else
                MTMEA = 0
            End If
            If IsNumeric(Text1(15).Text) Then
                MTPQ = Text1(15).Text
            Else
                MTPQ = 0
            End If
            If IsNumeric(Text1(16).Text) Then
                TCFT = Text1(16).Text
            Else
                TCFT = 0
            End If
            If IsNumeric(Text1(17).Text) Then
                TNW = Text1(17).Text
            Else
                TNW = 0
            End If
            If IsNumeric(Text1(18).Text) Then
                TGW = Text1(18).Text
            Else
                TGW = 0
            End If
            If IsNumeric(Text1(19).Text) Then
                MTNOW = Text1(19).Text
            Else
                MTNOW = 0
            End If
            If IsNumeric(Text1(20).Text) Then
                MTBPRC = Text1(20).Text
            Else
                MTBPRC = 0
            End If
            If IsNumeric(Text1(21).Text) Then
                MTCPRC = Text1(21).Text
            Else
                MTCPRC = 0
            End If
            If IsNumeric(Text1(22).Text) Then
                MTDPRC = Text1(22).Text
            Else
                MTDPRC = 0
            End If
            If IsNumeric(Text1(23).Text) Then
                MTEPRC = Text1(23).Text
            Else
                MTEPRC = 0
            End If
            ' This is the same cost fallback as in NEW. It reads the row Rs1 was left on by the
            ' save step.
            If IsNumeric(Text1(24).Text) Then
                MTC = CDbl(Text1(24).Text)
            Else
                MTC = Rs1.Fields("CST").Value
            End If
            If IsNumeric(Text1(25).Text) Then
                MTBC = Text1(25).Text
            Else
                MTBC = Rs1.Fields("BCST").Value
            End If
            If IsNumeric(Text1(26).Text) Then
                MTCC = Text1(26).Text
            Else
                MTCC = Rs1.Fields("CCST").Value
            End If
            If IsNumeric(Text1(27).Text) Then
                MTDC = Text1(27).Text
            Else
                MTDC = Rs1.Fields("DCST").Value
            End If
            If IsNumeric(Text1(28).Text) Then
                MTEC = Text1(28).Text
            Else
                MTEC = Rs1.Fields("ECST").Value
            End If
            MTAORB = Text1(29).Text
            MTMRP = Text1(30).Text
            If IsNumeric(Text1(31).Text) Then
                MTRPRC = Text1(31).Text
            Else
                MTRPRC = 0
            End If
            MTPDS2 = Text1(32).Text
            MTPDS3 = Text1(33).Text
            MTPDS4 = Text1(34).Text
            MTPDS5 = Text1(35).Text
            MTPDS6 = Text1(36).Text

            ' EE is the loop flag: "Y" keeps searching and "N" ends the loop.
            EE = "Y"
            Do While EE = "Y"
                ' Each pass requeries and seeks OMON from the start instead of calling MoveNext,
                ' because the Update below changes the very key being searched for.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                Rs1.Seek(OMON)
                ' When a Seek on OMON finds no row, the group has been fully moved and the flag is
                ' cleared.
                If Rs1.EOF = False Then

                    For i = 1 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(i).Value) Then
                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        End If
                    Next

                    ' Writing MTON into OURNBR takes this row out of the OMON key, so the next
                    ' Seek finds the next remaining row. For example, three rows under OMON take
                    ' three passes, and the fourth Seek reaches EOF. The loop ends only once no
                    ' row is left under OMON, so it depends on MTON not being equal to OMON.
                    Rs1.Fields("OURNBR").Value = MTON
                    Rs1.Fields("FCTYNBR").Value = FTN
                    Rs1.Fields("OURNB2").Value = MTON2
                    Rs1.Fields("PRONBR").Value = MTPRN
                    Rs1.Fields("BRAND").Value = MTBND
                    Rs1.Fields("MODELA").Value = MTDLA
                    Rs1.Fields("MODELb").Value = MTDLB
                    Rs1.Fields("YEA").Value = MTYE
                    Rs1.Fields("DES1").Value = MTDS1
                    Rs1.Fields("UNIT").Value = MTU
                    Rs1.Fields("PROMDL").Value = MTPDL
                    Rs1.Fields("PRODES").Value = MTPDES
                    Rs1.Fields("PUNIT").Value = MTPU
                    Rs1.Fields("MEA").Value = MTMEA
                    Rs1.Fields("QNTY").Value = MTPQ
                    Rs1.Fields("PACK").Value = TCFT
                    Rs1.Fields("NW").Value = TNW
                    Rs1.Fields("GW").Value = TGW
                    Rs1.Fields("NOWPRC").Value = MTNOW
                    Rs1.Fields("BPRC").Value = MTBPRC
                    Rs1.Fields("CPRC").Value = MTCPRC
                    Rs1.Fields("DPRC").Value = MTDPRC
                    Rs1.Fields("EPRC").Value = MTEPRC
                    Rs1.Fields("CST").Value = MTC
                    Rs1.Fields("BCST").Value = MTBC
                    Rs1.Fields("CCST").Value = MTCC
                    Rs1.Fields("DCST").Value = MTDC
                    Rs1.Fields("ECST").Value = MTEC
                    Rs1.Fields("AORB").Value = MTAORB
                    Rs1.Fields("MRP").Value = MTMRP
                    Rs1.Fields("RPRC").Value = MTRPRC
                    Rs1.Fields("PRODES2").Value = MTPDS2
                    Rs1.Fields("PRODES3").Value = MTPDS3
                    Rs1.Fields("PRODES4").Value = MTPDS4
                    Rs1.Fields("PRODES5").Value = MTPDS5
                    Rs1.Fields("PRODES6").Value = MTPDS6
                    ' Unlike the NEW walk, this pass rewrites OURNBR too. NBR is the only column
                    ' each moved row keeps as it was.
                    Rs1.Update()
                    EE = "Y"
                Else
                    ' Setting "N" ends the loop; this happens only when the Seek at the top of a
                    ' pass finds nothing.
                    EE = "N"
                End If
            Loop
        End If
        ' In MIXOLD mode the attributes come from the first row under OMON. The group is renamed
        ' to the typed OURNBR, and the row keyed by the typed NBR is then given the same
        ' attributes.
        If GG = "MIXOLD" Then
            Rs1.Requery()
            Rs1.Index = "OURNBR"
            Rs1.Seek(OMON)
            ' When no row carries OMON, nothing in this mode runs, including the final NBR step.
            If Rs1.EOF = False Then
                MTNBR = Rs1.Fields("NBR").Value
                ' Only OURNBR is taken from the box. The renamed group therefore keeps the old
                ' first row's attributes under the new OURNBR.
                MTON = Text1(1).Text
                FTN = Rs1.Fields("FCTYNBR").Value
                MTON2 = Rs1.Fields("OURNB2").Value
                ' The same blank-PRONBR rule applies: the stored OURNB2 is used when PRONBR trims
                ' to empty.
                If Trim(Rs1.Fields("PRONBR").Value) = "" Then
                    MTPRN = Rs1.Fields("OURNB2").Value
                Else
                    MTPRN = Rs1.Fields("PRONBR").Value
                End If
                MTBND = Rs1.Fields("BRAND").Value
                MTDLA = Rs1.Fields("MODELA").Value
                MTDLB = Rs1.Fields("MODELB").Value
                MTYE = Rs1.Fields("YEA").Value
                MTDS1 = Rs1.Fields("DES1").Value
                MTU = Rs1.Fields("UNIT").Value
                MTPDL = Rs1.Fields("PROMDL").Value
                MTPDES = Rs1.Fields("PRODES").Value
                MTPU = Rs1.Fields("PUNIT").Value
                MTMEA = Rs1.Fields("MEA").Value
                MTPQ = Rs1.Fields("QNTY").Value
                TCFT = Rs1.Fields("PACK").Value
                TNW = Rs1.Fields("NW").Value
                TGW = Rs1.Fields("GW").Value
                MTNOW = Rs1.Fields("NOWPRC").Value
                MTBPRC = Rs1.Fields("BPRC").Value
                MTCPRC = Rs1.Fields("CPRC").Value
                MTDPRC = Rs1.Fields("DPRC").Value
                MTEPRC = Rs1.Fields("EPRC").Value
                MTC = Rs1.Fields("CST").Value
                MTBC = Rs1.Fields("BCST").Value
                MTCC = Rs1.Fields("CCST").Value
                MTDC = Rs1.Fields("DCST").Value
                MTEC = Rs1.Fields("ECST").Value
                MTAORB = Rs1.Fields("AORB").Value
                MTMRP = Rs1.Fields("MRP").Value
                MTRPRC = Rs1.Fields("RPRC").Value
                MTPDS2 = Rs1.Fields("PRODES2").Value
                MTPDS3 = Rs1.Fields("PRODES3").Value
                MTPDS4 = Rs1.Fields("PRODES4").Value
                MTPDS5 = Rs1.Fields("PRODES5").Value
                MTPDS6 = Rs1.Fields("PRODES6").Value

                ' This is the same rename-until-none-left loop as in MIXNEW, with the same
                ' requirement that MTON differ from OMON.
                EE = "Y"
                Do While EE = "Y"
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    ' Each pass seeks OMON afresh, because the previous Update moved the row it
                    ' found out of that key.
                    Rs1.Seek(OMON)
                    If Rs1.EOF = False Then

                        For i = 1 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(i).Value) Then
                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If
                            End If
                        Next

                        ' The renamed rows receive the attributes read from the first OMON row
                        ' before any of them were changed.
                        Rs1.Fields("OURNBR").Value = MTON
                        Rs1.Fields("FCTYNBR").Value = FTN
                        Rs1.Fields("OURNB2").Value = MTON2
                        Rs1.Fields("PRONBR").Value = MTPRN
                        Rs1.Fields("BRAND").Value = MTBND
                        Rs1.Fields("MODELA").Value = MTDLA
                        Rs1.Fields("MODELb").Value = MTDLB
                        Rs1.Fields("YEA").Value = MTYE
                        Rs1.Fields("DES1").Value = MTDS1
                        Rs1.Fields("UNIT").Value = MTU
                        Rs1.Fields("PROMDL").Value = MTPDL
                        Rs1.Fields("PRODES").Value = MTPDES
                        Rs1.Fields("PUNIT").Value = MTPU
                        Rs1.Fields("MEA").Value = MTMEA
                        Rs1.Fields("QNTY").Value = MTPQ
                        Rs1.Fields("PACK").Value = TCFT
                        Rs1.Fields("NW").Value = TNW
                        Rs1.Fields("GW").Value = TGW
                        Rs1.Fields("NOWPRC").Value = MTNOW
                        Rs1.Fields("BPRC").Value = MTBPRC
                        Rs1.Fields("CPRC").Value = MTCPRC
                        Rs1.Fields("DPRC").Value = MTDPRC
                        Rs1.Fields("EPRC").Value = MTEPRC
                        Rs1.Fields("CST").Value = MTC
                        Rs1.Fields("BCST").Value = MTBC
                        Rs1.Fields("CCST").Value = MTCC
                        Rs1.Fields("DCST").Value = MTDC
                        Rs1.Fields("ECST").Value = MTEC
                        Rs1.Fields("AORB").Value = MTAORB
                        Rs1.Fields("MRP").Value = MTMRP
                        Rs1.Fields("RPRC").Value = MTRPRC
                        Rs1.Fields("PRODES2").Value = MTPDS2
                        Rs1.Fields("PRODES3").Value = MTPDS3
                        Rs1.Fields("PRODES4").Value = MTPDS4
                        Rs1.Fields("PRODES5").Value = MTPDS5
                        Rs1.Fields("PRODES6").Value = MTPDS6
                        Rs1.Update()
                        EE = "Y"
                    Else
                        EE = "N"
                    End If
                Loop


                ' After the rename, the row whose NBR is typed in Text1(0) is looked up on its own
                ' and given the group attributes. Its own OURNBR is not written here.
                Rs1.Requery()
                Rs1.Index = "NBR"
                ' If Text1(0) names a row that was in the OMON group, the loop has already updated
                ' it, and this step writes the same values to it again.
                Rs1.Seek(Text1(0).Text)
                ' When no row has the typed NBR, this final step is skipped.
                If Rs1.EOF = False Then

                    For i = 1 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(i).Value) Then
                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        End If
                    Next

                    ' These assignments copy the group's attributes onto that row, excluding
                    ' OURNBR. The row therefore keeps whichever OURNBR it had after the loop
                    ' above.
                    Rs1.Fields("FCTYNBR").Value = FTN
                    Rs1.Fields("OURNB2").Value = MTON2
                    Rs1.Fields("PRONBR").Value = MTPRN
                    Rs1.Fields("BRAND").Value = MTBND
                    Rs1.Fields("MODELA").Value = MTDLA
                    Rs1.Fields("MODELb").Value = MTDLB
                    Rs1.Fields("YEA").Value = MTYE
                    Rs1.Fields("DES1").Value = MTDS1
                    Rs1.Fields("UNIT").Value = MTU
                    Rs1.Fields("PROMDL").Value = MTPDL
                    Rs1.Fields("PRODES").Value = MTPDES
                    Rs1.Fields("PUNIT").Value = MTPU
                    Rs1.Fields("MEA").Value = MTMEA
                    Rs1.Fields("QNTY").Value = MTPQ
                    Rs1.Fields("PACK").Value = TCFT
                    Rs1.Fields("NW").Value = TNW
                    Rs1.Fields("GW").Value = TGW
                    Rs1.Fields("NOWPRC").Value = MTNOW
                    Rs1.Fields("BPRC").Value = MTBPRC
                    Rs1.Fields("CPRC").Value = MTCPRC
                    Rs1.Fields("DPRC").Value = MTDPRC
                    Rs1.Fields("EPRC").Value = MTEPRC
                    Rs1.Fields("CST").Value = MTC
                    Rs1.Fields("BCST").Value = MTBC
                    Rs1.Fields("CCST").Value = MTCC
                    Rs1.Fields("DCST").Value = MTDC
                    Rs1.Fields("ECST").Value = MTEC
                    Rs1.Fields("AORB").Value = MTAORB
                    Rs1.Fields("MRP").Value = MTMRP
                    Rs1.Fields("RPRC").Value = MTRPRC
                    Rs1.Fields("PRODES2").Value = MTPDS2
                    Rs1.Fields("PRODES3").Value = MTPDS3
                    Rs1.Fields("PRODES4").Value = MTPDS4
                    Rs1.Fields("PRODES5").Value = MTPDS5
                    Rs1.Fields("PRODES6").Value = MTPDS6
                    ' This commits the NBR row; it is the last write in MIXOLD mode.
                    Rs1.Update()
                End If
            End If
        End If
        ' ONLYONE mode runs no Requery and no Seek. The write goes to whatever row the save step
        ' left current: the added row, the edited row, or the existing row when the typed NBR was
        ' already present.
        If GG = "ONLYONE" Then
            ' The same null cleanup as on the other paths is applied to that current row before it
            ' is written.
            For i = 1 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(i).Value) Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = 0
                    End If
                End If
            Next
            ' Only some columns are written here. NBR, FCTYNBR, OURNB2, PRONBR, PUNIT, MEA, QNTY,
            ' PACK, NW and GW keep whatever was stored.
            Rs1.Fields("OURNBR").Value = Text1(1).Text
            Rs1.Fields("BRAND").Value = Text1(5).Text
            Rs1.Fields("MODELA").Value = Text1(6).Text
            Rs1.Fields("MODELB").Value = Text1(7).Text
            Rs1.Fields("YEA").Value = Text1(8).Text
            Rs1.Fields("DES1").Value = Text1(9).Text
            Rs1.Fields("UNIT").Value = Text1(10).Text
            Rs1.Fields("PROMDL").Value = Text1(11).Text
            Rs1.Fields("PRODES").Value = Text1(12).Text
            ' The prices use the IsNumeric-or-0 rule; for example, "9.9" stores 9.9 and an empty
            ' box stores 0.
            If IsNumeric(Text1(19).Text) Then
                Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text)
            Else
                Rs1.Fields("NOWPRC").Value = 0
            End If
            If IsNumeric(Text1(20).Text) Then
                Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text)
            Else
                Rs1.Fields("BPRC").Value = 0
            End If
            If IsNumeric(Text1(21).Text) Then
                Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text)
            Else
                Rs1.Fields("CPRC").Value = 0
            End If
            If IsNumeric(Text1(22).Text) Then
                Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text)
            Else
                Rs1.Fields("DPRC").Value = 0
            End If
            If IsNumeric(Text1(23).Text) Then
                Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text)
            Else
                Rs1.Fields("EPRC").Value = 0
            End If
            ' The cost boxes here fall back to 0, not to the stored cost as in NEW and MIXNEW.
            If IsNumeric(Text1(24).Text) Then
                Rs1.Fields("CST").Value = CDbl(Text1(24).Text)
            Else
                Rs1.Fields("CST").Value = 0
            End If
            If IsNumeric(Text1(25).Text) Then
                Rs1.Fields("BCST").Value = CDbl(Text1(25).Text)
            Else
                Rs1.Fields("BCST").Value = 0
            End If
            If IsNumeric(Text1(26).Text) Then
                Rs1.Fields("CCST").Value = CDbl(Text1(26).Text)
            Else
                Rs1.Fields("CCST").Value = 0
            End If
            If IsNumeric(Text1(27).Text) Then
                Rs1.Fields("DCST").Value = CDbl(Text1(27).Text)
            Else
                Rs1.Fields("DCST").Value = 0
            End If
            If IsNumeric(Text1(28).Text) Then
                Rs1.Fields("ECST").Value = CDbl(Text1(28).Text)
            Else
                Rs1.Fields("ECST").Value = 0
            End If
            ' AORB and MRP are written as text, as in the save step.
            Rs1.Fields("AORB").Value = Text1(29).Text
            Rs1.Fields("MRP").Value = Text1(30).Text
            If IsNumeric(Text1(31).Text) Then
                Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text)
            Else
                Rs1.Fields("RPRC").Value = 0
            End If
            ' The extra description boxes Text1(32) to Text1(36) are copied as typed into PRODES2
            ' to PRODES6.
            Rs1.Fields("PRODES2").Value = Text1(32).Text
            Rs1.Fields("PRODES3").Value = Text1(33).Text
            Rs1.Fields("PRODES4").Value = Text1(34).Text
            Rs1.Fields("PRODES5").Value = Text1(35).Text
            Rs1.Fields("PRODES6").Value = Text1(36).Text
            ' This commits the single-row change. No other row under the same OURNBR is touched in
            ' this mode.
            Rs1.Update()

        End If
    End Sub
End Class
