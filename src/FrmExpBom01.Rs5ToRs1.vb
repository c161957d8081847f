Imports ADODB
Imports Microsoft.Office
Imports Microsoft.VisualBasic.FileIO
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every recordset here is driven by its Index property and Seek, so each must be opened in a
    ''' way that supports both, and the MATNBR and PNO indexes on Rs5 and the PRONBR index on Rs1,
    ''' Rs10, Rs11 and Rs12 must exist.
    ''' </summary>
    Sub Rs5ToRs1()
        ' An empty BOM leaves every export row as it was. ADO reports a count of -1 when it cannot
        ' tell the count, and that also exits here.
        If Rs5.RecordCount <= 0 Then Exit Sub
        ' Requery picks up rows changed since Rs5 was opened, before they are numbered.
        Rs5.Requery()
        ' The index sets the walk order, so PNO follows material-number order.
        Rs5.Index = "MATNBR"
        ' MoveFirst after the index change starts the numbering at the row with the lowest MATNBR,
        ' so the first material in index order receives PNO 1.
        Rs5.MoveFirst()
        ' Numbering starts at 1 and has no gaps, so PNO runs from 1 to RecordCount. The slot
        ' arithmetic and the RecordCount thresholds below rely on this.
        Lti = 1
        Do While Rs5.EOF <> True
            ' PNO is rewritten for every line on each run, so adding or removing a line shifts the
            ' numbers of the lines after it.
            Rs5.Fields("PNO").Value = Lti
            ' Each row is saved right after its PNO is set, so the Requery further down sees every
            ' new number.
            Rs5.Update()
            Rs5.MoveNext()
            ' After the loop Lti is one past the last number given. With three lines the rows get
            ' 1, 2 and 3, and Lti ends at 4.
            Lti = Lti + 1
        Loop
        ' ChkSt is decided once, before the branch on Rs1, so both the new-row and existing-row
        ' paths write BOMCHK from the same value.
        Dim ChkSt As String
        ' This stays "Y" only if no line has a blank CHKOK. A single blank line turns the whole
        ' BOM to "N".
        ChkSt = "Y"
        ' This second pass only reads, so the order of the walk has no effect on ChkSt.
        Rs5.MoveFirst()
        Do While Rs5.EOF <> True
            ' Trim makes a CHKOK that holds only spaces count as blank, the same as an empty one.
            If Trim(Rs5.Fields("CHKOK").Value) = "" Then ChkSt = "N"
            Rs5.MoveNext()
        Loop
        ' Requery reloads the new PNO values before the PNO index is used for the copy loops.
        Rs5.Requery()
        Rs5.Index = "PNO"
        ' Rs1 is requeried so the Seek below sees export rows saved since it was opened, such as
        ' rows added by an earlier call of this method.
        Rs1.Requery()
        Rs1.Index = "PRONBR"
        ' Seek uses the index set just above it. EOF afterwards means no export row exists yet for
        ' this product.
        Rs1.Seek(MfaBom.MPRN)
        If Rs1.EOF Then
            ' After the Update that follows, the new row remains the current row of Rs1, so the
            ' field writes below edit this row and no other.
            Rs1.AddNew()
            ' A new row gets "" in every adVarWChar (type 202) column and 0 in every other column,
            ' so no column is left Null.
            For MbI As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(MbI).Type = 202 Then
                    Rs1.Fields(MbI).Value = ""
                Else
                    Rs1.Fields(MbI).Value = 0
                End If
            Next
            ' The blank row is saved first. The key and header fields are filled in and saved with
            ' a second Update.
            Rs1.Update()
            ' PRONBR is the value the PRONBR index and Seek match on, so later calls for the same
            ' product find this row and take the existing-row branch.
            Rs1.Fields("PRONBR").Value = MfaBom.MPRN
            ' In this branch OURNBR and NBR come from ExpTableStru. The other branch copies them
            ' from the existing Rs1 row when it creates overflow rows.
            Rs1.Fields("OURNBR").Value = ExpTableStru.MON
            Rs1.Fields("NBR").Value = ExpTableStru.MNBR
            Rs1.Fields("PRODES").Value = MfaBom.MPROD
            Rs1.Fields("PROMDL").Value = MfaBom.MPRMDL
            If ChkSt = "Y" Then
                ' "*" marks a BOM whose every line has a non-blank CHKOK.
                Rs1.Fields("BOMCHK").Value = "*"
            Else
                Rs1.Fields("BOMCHK").Value = ""
            End If
            Rs1.Update()
            ' Rs5 is under the PNO index now, so this walk runs in PNO order, though each slot is
            ' taken from PNO itself and not from the position in the walk.
            Rs5.MoveFirst()
            Do While Rs5.EOF <> True
                ' Lines above 40 are skipped here and written to the overflow tables below.
                If Rs5.Fields("PNO").Value <= 40 Then
                    ' For Rs1 the slot number equals PNO, so PNO 1 to 40 map straight to P01 to
                    ' P40.
                    MfaBom.PATN = Rs5.Fields("PNO").Value
                    ' Field names use a two-digit slot number. Str(7) gives " 7", so Trim and a
                    ' leading "0" give "07", which names the fields P07NBR, P07GPN, P07NME and
                    ' P07AQ.
                    If MfaBom.PATN < 10 Then
                        MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                    Else
                        ' From 10 on no padding is needed. PNO 12 gives Str " 12", then Trim gives
                        ' "12" and the fields P12NBR, P12GPN, P12NME and P12AQ.
                        MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                    End If
                    MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                    MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                    MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                    MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                    ' Each BOM line fills four slot columns: material number, MATGPN, description
                    ' and the AQ quantity.
                    Rs1.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                    Rs1.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                    Rs1.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                    Rs1.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                End If
                Rs5.MoveNext()
                ' PATN is reassigned from PNO at the top of each line in range, so this increment
                ' never decides a slot.
                MfaBom.PATN = MfaBom.PATN + 1
            Loop
            ' One Update saves all the slots written in the loop together.
            Rs1.Update()
            ' PNO has no gaps, so a count above 40 means at least one line has PNO 41 or higher.
            If Rs5.RecordCount > 40 Then
                ' Requery before Seek lets the lookup see overflow rows saved since Rs10 was
                ' opened.
                Rs10.Requery()
                Rs10.Index = "PRONBR"
                Rs10.Seek(MfaBom.MPRN)
                ' In this branch an overflow row is created and filled only when Seek finds none
                ' for this product.
                If Rs10.EOF Then
                    Rs10.AddNew()
                    For MbI As Integer = 0 To Rs10.Fields.Count - 1
                        If Rs10.Fields(MbI).Type = 202 Then
                            Rs10.Fields(MbI).Value = ""
                        Else
                            Rs10.Fields(MbI).Value = 0
                        End If
                    Next
                    ' Rs10 is created with the same two saves as Rs1, but beyond the blank
                    ' defaults only PRONBR, NBR and OURNBR are set on it.
                    Rs10.Update()
                    Rs10.Fields("PRONBR").Value = MfaBom.MPRN
                    Rs10.Fields("NBR").Value = ExpTableStru.MNBR
                    Rs10.Fields("OURNBR").Value = ExpTableStru.MON
                    ' The second Update stores the key, so a later Seek on PRONBR finds this
                    ' overflow row.
                    Rs10.Update()
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        ' Only lines numbered 41 to 80 are copied into this row. Lower and higher
                        ' numbers are passed over.
                        If Rs5.Fields("PNO").Value > 40 And Rs5.Fields("PNO").Value <= 80 Then
                            ' Slots restart at 1 in each overflow row. For example, PNO 57 - 40 =
                            ' 17, which is written to P17NBR, P17GPN, P17NME and P17AQ of Rs10.
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 40
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs10.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs10.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs10.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs10.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs10.Update()
                End If
            End If
            ' Since PNO has no gaps, more than 80 lines means at least one line is numbered 81 or
            ' higher, and that line needs Rs11.
            If Rs5.RecordCount > 80 Then
                Rs11.Requery()
                Rs11.Index = "PRONBR"
                Rs11.Seek(MfaBom.MPRN)
                If Rs11.EOF Then
                    ' Like Rs10, the new Rs11 row is blank-filled and saved before its key and
                    ' header numbers are set.
                    Rs11.AddNew()
                    For MbI As Integer = 0 To Rs11.Fields.Count - 1
                        If Rs11.Fields(MbI).Type = 202 Then
                            Rs11.Fields(MbI).Value = ""
                        Else
                            Rs11.Fields(MbI).Value = 0
                        End If
                    Next
                    Rs11.Update()
                    Rs11.Fields("PRONBR").Value = MfaBom.MPRN
                    Rs11.Fields("NBR").Value = ExpTableStru.MNBR
                    Rs11.Fields("OURNBR").Value = ExpTableStru.MON
                    Rs11.Update()
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 80 And Rs5.Fields("PNO").Value <= 120 Then
                            ' PNO 81 to 120 map to slots 1 to 40 of Rs11. For example, PNO 95 - 80
                            ' = 15 goes to the P15 fields.
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 80
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs11.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs11.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs11.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs11.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs11.Update()
                End If
            End If
            ' More than 120 lines means at least one PNO of 121 or more, and such a line belongs
            ' in Rs12.
            If Rs5.RecordCount > 120 Then
                Rs12.Requery()
                Rs12.Index = "PRONBR"
                Rs12.Seek(MfaBom.MPRN)
                If Rs12.EOF Then
                    Rs12.AddNew()
                    For MbI As Integer = 0 To Rs12.Fields.Count - 1
                        If Rs12.Fields(MbI).Type = 202 Then
                            Rs12.Fields(MbI).Value = ""
                        Else
                            Rs12.Fields(MbI).Value = 0
                        End If
                    Next
                    Rs12.Update()
                    Rs12.Fields("PRONBR").Value = MfaBom.MPRN
                    Rs12.Fields("NBR").Value = ExpTableStru.MNBR
                    Rs12.Fields("OURNBR").Value = ExpTableStru.MON
                    Rs12.Update()
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        ' The last range ends at 160, so a line numbered above 160 is not written
                        ' to any table.
                        If Rs5.Fields("PNO").Value > 120 And Rs5.Fields("PNO").Value <= 160 Then
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 120
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs12.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs12.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs12.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs12.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs12.Update()
                End If
            End If
        Else
            ' The existing row is emptied first, all 40 slots, so a BOM that shrank leaves no
            ' parts from the previous run in slots it no longer fills.
            MfaBom.PATN2 = 1
            ' PATN2 counts slots 1 to 40 here. It is a separate counter from PATN, which later
            ' holds line-based slot numbers.
            Do While MfaBom.PATN2 <= 40
                If MfaBom.PATN2 < 10 Then
                    MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN2))
                Else
                    MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                End If
                MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                ' Text slots are set to "" and AQ to 0, the same values a new row starts with, so
                ' an emptied slot looks the same as one never filled.
                Rs1.Fields(MfaBom.MMPAT).Value = ""
                Rs1.Fields(MfaBom.MMGPN).Value = ""
                Rs1.Fields(MfaBom.MMPNM).Value = ""
                Rs1.Fields(MfaBom.MMPAQ).Value = 0
                MfaBom.PATN2 = MfaBom.PATN2 + 1
            Loop
            ' This saves the emptied slots before they are refilled below.
            Rs1.Update()
            ' Seek positions Rs10 on this product's overflow row if one exists. EOF means there is
            ' none, and then nothing is emptied.
            Rs10.Requery()
            Rs10.Index = "PRONBR"
            Rs10.Seek(MfaBom.MPRN)
            ' Each overflow row that exists is emptied whatever the current line count. A BOM that
            ' drops to 40 lines or fewer keeps the row, but with every slot blank.
            If Rs10.EOF = False Then
                MfaBom.PATN2 = 1
                Do While MfaBom.PATN2 <= 40
                    If MfaBom.PATN2 < 10 Then
                        MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN2))
                    Else
                        MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                    End If
                    MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                    MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                    MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                    MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                    Rs10.Fields(MfaBom.MMPAT).Value = ""
                    Rs10.Fields(MfaBom.MMGPN).Value = ""
                    Rs10.Fields(MfaBom.MMPNM).Value = ""
                    Rs10.Fields(MfaBom.MMPAQ).Value = 0
                    MfaBom.PATN2 = MfaBom.PATN2 + 1
                Loop
                Rs10.Update()
            End If
            Rs11.Requery()
            Rs11.Index = "PRONBR"
            Rs11.Seek(MfaBom.MPRN)
            ' Rs11 is emptied the same way as Rs10 when a row for this product exists.
            If Rs11.EOF = False Then
                MfaBom.PATN2 = 1
                Do While MfaBom.PATN2 <= 40
                    If MfaBom.PATN2 < 10 Then
                        MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN2))
                    Else
                        MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                    End If
                    MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                    MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                    MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                    MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                    Rs11.Fields(MfaBom.MMPAT).Value = ""
                    Rs11.Fields(MfaBom.MMGPN).Value = ""
                    Rs11.Fields(MfaBom.MMPNM).Value = ""
                    Rs11.Fields(MfaBom.MMPAQ).Value = 0
                    MfaBom.PATN2 = MfaBom.PATN2 + 1
                Loop
                Rs11.Update()
            End If
            Rs12.Requery()
            Rs12.Index = "PRONBR"
            Rs12.Seek(MfaBom.MPRN)
            ' Rs12 gets the same emptying when Seek finds a row for the product.
            If Rs12.EOF = False Then
                MfaBom.PATN2 = 1
                Do While MfaBom.PATN2 <= 40
                    If MfaBom.PATN2 < 10 Then
                        MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN2))
                    Else
                        MfaBom.MPATN = Trim(Str(MfaBom.PATN2))
                    End If
                    MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                    MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                    MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                    MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                    Rs12.Fields(MfaBom.MMPAT).Value = ""
                    Rs12.Fields(MfaBom.MMGPN).Value = ""
                    Rs12.Fields(MfaBom.MMPNM).Value = ""
                    Rs12.Fields(MfaBom.MMPAQ).Value = 0
                    MfaBom.PATN2 = MfaBom.PATN2 + 1
                Loop
                Rs12.Update()
            End If
            '進來當資料
            MfaBom.PATN = 1
            ' Rs5 is still under the PNO index set before the branch, and the slot again equals
            ' PNO.
            Rs5.MoveFirst()
            Do While Rs5.EOF <> True
                ' Only PNO 1 to 40 go into Rs1, at the slot equal to PNO.
                If Rs5.Fields("PNO").Value <= 40 Then
                    MfaBom.PATN = Rs5.Fields("PNO").Value
                    If MfaBom.PATN < 10 Then
                        MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                    Else
                        MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                    End If
                    MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                    MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                    MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                    MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                    Rs1.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                    Rs1.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                    Rs1.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                    Rs1.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                End If
                Rs5.MoveNext()
                MfaBom.PATN = MfaBom.PATN + 1
            Loop
            ' BOMCHK is recalculated on every run, so a line whose CHKOK was cleared removes the
            ' mark.
            If ChkSt = "Y" Then
                Rs1.Fields("BOMCHK").Value = "*"
            Else
                Rs1.Fields("BOMCHK").Value = ""
            End If
            ' This single Update saves both the refilled slots and the new BOMCHK value.
            Rs1.Update()
            ' An existing overflow row is refilled in place, and a missing one is created first.
            If Rs5.RecordCount > 40 Then
                Rs10.Requery()
                Rs10.Index = "PRONBR"
                Rs10.Seek(MfaBom.MPRN)
                If Rs10.EOF = False Then
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 40 And Rs5.Fields("PNO").Value <= 80 Then
                            ' This uses the same slot mapping as the first pass, PNO minus 40.
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 40
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs10.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs10.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs10.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs10.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs10.Update()
                Else
                    ' Seek found no overflow row for the product, so one is created with blank
                    ' defaults and then filled, as in the new-product branch.
                    Rs10.AddNew()
                    For MbI As Integer = 0 To Rs10.Fields.Count - 1
                        If Rs10.Fields(MbI).Type = 202 Then
                            Rs10.Fields(MbI).Value = ""
                        Else
                            Rs10.Fields(MbI).Value = 0
                        End If
                    Next
                    Rs10.Update()
                    Rs10.Fields("PRONBR").Value = MfaBom.MPRN
                    ' Rs1 is still on this product's row after the save above, so the overflow row
                    ' takes the NBR and OURNBR stored there and not ExpTableStru's.
                    Rs10.Fields("NBR").Value = Rs1.Fields("NBR").Value
                    Rs10.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                    Rs10.Update()
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 40 And Rs5.Fields("PNO").Value <= 80 Then
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 40
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs10.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs10.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs10.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs10.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs10.Update()
                End If
            End If
            If Rs5.RecordCount > 80 Then
                Rs11.Requery()
                Rs11.Index = "PRONBR"
                Rs11.Seek(MfaBom.MPRN)
                If Rs11.EOF = False Then
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 80 And Rs5.Fields("PNO").Value <= 120 Then
                            ' PNO 81 to 120 become slots 1 to 40. For example, PNO 100 gives slot
                            ' 20 and the P20 fields.
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 80
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs11.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs11.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs11.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs11.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs11.Update()
                Else
                    Rs11.AddNew()
                    For MbI As Integer = 0 To Rs11.Fields.Count - 1
                        If Rs11.Fields(MbI).Type = 202 Then
                            Rs11.Fields(MbI).Value = ""
                        Else
                            Rs11.Fields(MbI).Value = 0
                        End If
                    Next
                    Rs11.Update()
                    Rs11.Fields("PRONBR").Value = MfaBom.MPRN
                    ' As for Rs10, the header numbers of a new Rs11 row come from the current Rs1
                    ' row.
                    Rs11.Fields("NBR").Value = Rs1.Fields("NBR").Value
                    Rs11.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                    Rs11.Update()
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 80 And Rs5.Fields("PNO").Value <= 120 Then
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 80
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs11.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs11.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs11.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs11.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs11.Update()
                End If
            End If
            If Rs5.RecordCount > 120 Then
                Rs12.Requery()
                Rs12.Index = "PRONBR"
                Rs12.Seek(MfaBom.MPRN)
                If Rs12.EOF = False Then
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 120 And Rs5.Fields("PNO").Value <= 160 Then
                            ' PNO 121 to 160 become slots 1 to 40. For example, PNO 160 gives slot
                            ' 40, the P40 fields.
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 120
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs12.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs12.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs12.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs12.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs12.Update()
                Else
                    Rs12.AddNew()
                    For MbI As Integer = 0 To Rs12.Fields.Count - 1
                        If Rs12.Fields(MbI).Type = 202 Then
                            Rs12.Fields(MbI).Value = ""
                        Else
                            Rs12.Fields(MbI).Value = 0
                        End If
                    Next
                    Rs12.Update()
                    Rs12.Fields("PRONBR").Value = MfaBom.MPRN
                    Rs12.Fields("NBR").Value = Rs1.Fields("NBR").Value
                    Rs12.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                    Rs12.Update()
                    Rs5.MoveFirst()
                    Do While Rs5.EOF <> True
                        If Rs5.Fields("PNO").Value > 120 And Rs5.Fields("PNO").Value <= 160 Then
                            MfaBom.PATN = Rs5.Fields("PNO").Value - 120
                            If MfaBom.PATN < 10 Then
                                MfaBom.MPATN = "0" + Trim(Str(MfaBom.PATN))
                            Else
                                MfaBom.MPATN = Trim(Str(MfaBom.PATN))
                            End If
                            MfaBom.MMPAT = "P" + MfaBom.MPATN + "NBR"
                            MfaBom.MMGPN = "P" + MfaBom.MPATN + "GPN"
                            MfaBom.MMPNM = "P" + MfaBom.MPATN + "NME"
                            MfaBom.MMPAQ = "P" + MfaBom.MPATN + "AQ"
                            Rs12.Fields(MfaBom.MMPAT).Value = Rs5.Fields("MATNBR").Value
                            Rs12.Fields(MfaBom.MMGPN).Value = Rs5.Fields("MATGPN").Value
                            Rs12.Fields(MfaBom.MMPNM).Value = Rs5.Fields("MATDES").Value
                            Rs12.Fields(MfaBom.MMPAQ).Value = Rs5.Fields("AQ").Value
                        End If
                        Rs5.MoveNext()
                        MfaBom.PATN = MfaBom.PATN + 1
                    Loop
                    Rs12.Update()
                End If
            End If
        End If
        ' RsOp5 tracks whether Rs5 and Conn5 are open. Setting it to "N" keeps a later close from
        ' running again on the released objects.
        If RsOp5 = "Y" Then
            ' The recordset is closed before its connection, and both references are released.
            Rs5.Close()
            Rs5 = Nothing
            Conn5.Close()
            Conn5 = Nothing
            RsOp5 = "N"
            ' Dir returns an empty string when no file matches the .MDB path built from Mdb, and
            ' in that case the method exits here.
            If Trim(Dir("C:\TOPEXP\PROD\" + Mdb + ".MDB")) = "" Then Exit Sub
        End If
    End Sub

End Class
