' Builds summary tables of unbilled amounts from detail recordsets and pages through one of them.
' ARBalanceCodeBAL walks Rs38 in ACCT4 order and keeps a running total in MAR02. Each time CODE
' changes, it writes one Rs39 row, then deletes zero-total rows. Rs38out copies the current Rs38
' row into the shared OM* variables, and Rs39Save writes them with MAR02. APBalance does the same
' from Rs32 into Rs35 with MAR01, grouping on UNINVAMTARNO. The two button handlers move
' PageBeginItemCodeBal through Rs39 and redraw the grid through DgdARCodeBALIn.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpAP
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens Rs38 and Rs39 only when their RsOp flags are not "Y", and clears Rs39 through
    ''' Rs39delete before totals are rebuilt. Rs38 must be ordered so rows with the same CODE are
    ''' adjacent, because a group closes the first time the next row's CODE differs.
    ''' </summary>
    Sub ARBalanceCodeBAL()
        If RsOp38 = "Y" Then
        Else
            Call OpenRs38()
        End If
        If RsOp39 = "Y" Then
        Else
            Call OpenRS39()
        End If
        Call Rs39delete()
        MAR02 = 0
        Rs38.Requery()
        Rs38.Index = "ACCT4"
        ' MADOPIMORETLE holds the CODE of the group being summed, seeded from the first row.
        If Rs38.EOF And Rs38.BOF Then
        Else
            Rs38.MoveFirst()
            MADOPIMORETLE = Rs38.Fields("CODE").Value
        End If
        ' With no Rs38 rows a message is shown and Rs39 is left empty.
        If Rs38.EOF Or Rs38.BOF Then
            MsgBox("無此工廠2211應付帳款")
        Else
            KeyDo = ""
            ' Worked example with rows A 100, A 50, B 30. Pass 1 gives MAR02 = 100, and the next
            ' CODE is A, so it continues. Pass 2 gives 150, and the next CODE is B, so it saves
            ' 150 for A, resets to 0 and switches to B. Pass 3 gives 30, reaches EOF and saves 30
            ' for B.
            Do While KeyDo <> "N"
                MAR02 = MAR02 + Rs38.Fields("UNINVAMTAR").Value
                ' Rs38out runs before MoveNext, so the OM* values always describe the last row of
                ' the current group. The summary row therefore carries that row's detail fields.
                Call Rs38out()
                ' Rs38 is known to be non-empty here, so this only guards the MoveNext.
                If Rs38.EOF And Rs38.BOF Then
                    KeyDo = "N"
                Else
                    Rs38.MoveNext()
                End If
                ' Reaching EOF closes the final group and ends the loop.
                If Rs38.EOF Then
                    Rs39.Requery()
                    Rs39.Index = "ACCT4"
                    ' Looks for an existing Rs39 row under the ACCT4 index for key "2211" and the
                    ' group's CODE. If one is found, Rs39Save overwrites it in place instead of
                    ' adding a row.
                    Rs39.Seek(New Object() {"2211", MADOPIMORETLE}, SeekEnum.adSeekFirstEQ)
                    If Rs39.EOF Then
                        Rs39.AddNew()
                        ' A new row gets every adVarChar field set to "" and every other field set
                        ' to 0 before the real values are written. This leaves no field null.
                        For i As Integer = 0 To (Rs39.Fields.Count - 1)
                            If Rs39.Fields(i).Type = DataTypeEnum.adVarChar Then
                                Rs39.Fields(i).Value = ""
                            Else
                                Rs39.Fields(i).Value = 0
                            End If
                        Next i
                        Call Rs39Save()
                        MAR02 = 0
                        KeyDo = "N"
                    Else
                        Call Rs39Save()
                        MAR02 = 0
                        KeyDo = "N"
                    End If
                Else
                    ' Peeks at the row just moved to. Its amount is not added until the next pass,
                    ' which is why MAR02 can be reset here.
                    NMAdoOdrAcntAPCCODE = Rs38.Fields("CODE").Value
                    NMAdoOdrAcntAPCUNINVAMTARNO = Rs38.Fields("UNINVAMTARNO").Value
                    If MADOPIMORETLE = NMAdoOdrAcntAPCCODE Then
                        KeyDo = ""
                    Else
                        Rs39.Requery()
                        Rs39.Index = "ACCT4"
                        Rs39.Seek(New Object() {"2211", MADOPIMORETLE}, SeekEnum.adSeekFirstEQ)
                        If Rs39.EOF Then
                            Rs39.AddNew()
                            For i As Integer = 0 To (Rs39.Fields.Count - 1)
                                If Rs39.Fields(i).Type = DataTypeEnum.adVarChar Then
                                    Rs39.Fields(i).Value = ""
                                Else
                                    Rs39.Fields(i).Value = 0
                                End If
                            Next i
                            Call Rs39Save()
                            MAR02 = 0
                            ' Starts the next group from the row now current.
                            MADOPIMORETLE = Rs38.Fields("CODE").Value
                            KeyDo = ""
                        Else
                            Call Rs39Save()
                            MAR02 = 0
                            MADOPIMORETLE = Rs38.Fields("CODE").Value
                            KeyDo = ""
                        End If
                    End If
                End If
            Loop

            ' Second pass removes summary rows whose total came to zero.
            Rs39.Requery()
            Rs39.Index = "ACCT4"

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MoveFirst()
            End If
            KeyDo = ""
            ' The loop ends once MoveNext leaves the recordset. After a Delete, MoveNext steps off
            ' the deleted row to the following one.
            Do While KeyDo <> "N"
                If CDbl(Rs39.Fields("UNINVAMTAR").Value) = 0 Then
                    Rs39.Delete(AffectEnum.adAffectCurrent)
                    Rs39.Update()
                Else
                End If
                If Rs39.EOF And Rs39.BOF Then
                Else
                    Rs39.MoveNext()
                    If Rs39.EOF Or Rs39.BOF Then
                        KeyDo = "N"
                    End If
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Snapshots the current Rs38 row into module-level OM* variables so they survive the cursor
    ''' moving on. The FOUR and POSI values are characters 9 to 12 of the matching number field.
    ''' </summary>
    Sub Rs38out()
        OMAdoOdrAcntAPCCODE = Rs38.Fields("CODE").Value
        OMAdoOdrAcntAPCACCT4 = Rs38.Fields("ACCT4").Value
        OMAdoOdrAcntAPCUNINVAMTARFOUR = Mid(Rs38.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntAPCUNINVAMTARNO = Rs38.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntAPCARDATE = Rs38.Fields("ARDATE").Value
        OMAdoOdrAcntAPCARDATEPOSI = Mid(Rs38.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntAPCARDATEPOSINO = Rs38.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntAPCARDATEPOSILI = Rs38.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntAPCARDATEP = Rs38.Fields("ARDATEP").Value
        OMAdoOdrAcntAPCARDATEA = Rs38.Fields("ARDATEA").Value
        OMAdoOdrAcntAPCNRNO = Rs38.Fields("NRNO").Value
        OMAdoOdrAcntAPCCODE = Rs38.Fields("CODE").Value
        OMAdoOdrAcntAPCSNME = Rs38.Fields("SNME").Value
        OMAdoOdrAcntAPCPINUMBER = Rs38.Fields("PINUMBER").Value
        OMAdoOdrAcntAPCODRNBR = Rs38.Fields("ODRNBR").Value
        OMAdoOdrAcntAPCPKNO = Rs38.Fields("PKNO").Value
        OMAdoOdrAcntAPITMREC = Rs38.Fields("ITMREC").Value
        OMAdoOdrAcntAPWATERNO = Rs38.Fields("WATERNO").Value
        OMAdoOdrAcntAPWATERNO8 = Rs38.Fields("WATERNO8").Value
        OMAdoOdrAcntAPWATERITMREC = Rs38.Fields("WATERITMREC").Value
    End Sub
    ''' <summary>
    ''' Writes MAR02 and the OM* snapshot into the current Rs39 row and commits it with Update. It
    ''' must be called with Rs39 positioned on a found row or on one just added.
    ''' </summary>
    Sub Rs39Save()
        Rs39.Fields("UNINVAMTAR").Value = MAR02
        Rs39.Fields("CODE").Value = OMAdoOdrAcntAPCCODE
        Rs39.Fields("ACCT4").Value = OMAdoOdrAcntAPCACCT4
        ' UNINVAMTARFOUR, ARDATEPOSI and ARDATEPOSINO are all filled from the UNINVAMTARNO
        ' snapshot.
        Rs39.Fields("UNINVAMTARFOUR").Value = Mid(OMAdoOdrAcntAPCUNINVAMTARNO, 9, 4)
        Rs39.Fields("UNINVAMTARNO").Value = OMAdoOdrAcntAPCUNINVAMTARNO
        Rs39.Fields("ARDATE").Value = OMAdoOdrAcntAPCARDATE
        Rs39.Fields("ARDATEPOSI").Value = Mid(OMAdoOdrAcntAPCUNINVAMTARNO, 9, 4)
        Rs39.Fields("ARDATEPOSINO").Value = OMAdoOdrAcntAPCUNINVAMTARNO
        Rs39.Fields("ARDATEPOSILI").Value = OMAdoOdrAcntAPCARDATEPOSILI
        Rs39.Fields("ARDATEP").Value = OMAdoOdrAcntAPCARDATEP
        Rs39.Fields("ARDATEA").Value = OMAdoOdrAcntAPCARDATEA
        Rs39.Fields("NRNO").Value = OMAdoOdrAcntAPCNRNO
        Rs39.Fields("CODE").Value = OMAdoOdrAcntAPCCODE
        Rs39.Fields("SNME").Value = OMAdoOdrAcntAPCSNME
        Rs39.Fields("PINUMBER").Value = OMAdoOdrAcntAPCPINUMBER
        Rs39.Fields("ODRNBR").Value = OMAdoOdrAcntAPCODRNBR
        Rs39.Fields("PKNO").Value = OMAdoOdrAcntAPCPKNO
        Rs39.Fields("ITMREC").Value = OMAdoOdrAcntAPITMREC
        Rs39.Fields("WATERNO").Value = OMAdoOdrAcntAPWATERNO
        Rs39.Fields("WATERNO8").Value = OMAdoOdrAcntAPWATERNO8
        Rs39.Fields("WATERITMREC").Value = OMAdoOdrAcntAPWATERITMREC
        Rs39.Update()
    End Sub

    ''' <summary>
    ''' Moves the page start back by up to 15 Rs39 rows and reloads the grid. It does nothing when
    ''' the grid is empty.
    ''' </summary>
    Private Sub CmdARBALL06_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL06.MouseClick

        If DgdARBALL02.Rows.Count = 0 Then
        Else
            Rs39.Requery()
            Rs39.Index = "ACCT4"
            ' The current page start must still exist in Rs39. If it does not, the start is kept
            ' and a message is shown.
            Rs39.Seek(New Object() {"2211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)
            If Rs39.EOF = False Then
                DD = 1
                ' DD counts from 1 to 15, allowing 15 steps back. Example: from the 20th row the
                ' new start is the 5th. From the 3rd row, two steps reach the 1st, the third step
                ' hits BOF, and MoveNext returns to the 1st row.
                Do While DD <= 15
                    Rs39.MovePrevious()
                    If Rs39.BOF = False Then
                        PageBeginItemCodeBal = Rs39.Fields("CODE").Value
                        DD = DD + 1
                    Else
                        Rs39.MoveNext()
                        PageBeginItemCodeBal = Rs39.Fields("CODE").Value
                        DD = 16
                        Exit Do
                    End If
                Loop

            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItemCodeBal = PageBeginItemCodeBal
            End If
            Call DgdARCodeBALIn()
        End If
    End Sub
    ''' <summary>
    ''' Advances the page by making the page start equal to PageEndItemCodeBal, but only when the
    ''' current start is still found in Rs39. The grid is reloaded either way.
    ''' </summary>
    Private Sub CmdARBALL07_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL07.MouseClick

        If DgdARBALL02.Rows.Count = 0 Then
        Else
            Rs39.Requery()
            Rs39.Index = "ACCT4"
            Rs39.Seek(New Object() {"2211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)
            If Rs39.EOF = False Then
                PageBeginItemCodeBal = PageEndItemCodeBal
            Else
                PageBeginItemCodeBal = PageBeginItemCodeBal
            End If
            Call DgdARCodeBALIn()
        End If
    End Sub
    ''' <summary>
    ''' Same total-and-save pattern as ARBalanceCodeBAL, reading Rs32 in UNIN index order and
    ''' writing Rs35 with MAR01. Only Rs35 is opened conditionally here.
    ''' </summary>
    Sub APBalance()
        If RsOp35 = "Y" Then
        Else
            Call OpenRs35()
        End If
        Call Rs35delete()
        MAR01 = 0
        Rs32.Requery()
        Rs32.Index = "UNIN"
        If Rs32.EOF And Rs32.BOF Then
        Else
            Rs32.MoveFirst()
        End If
        ' With no Rs32 rows a message is shown and Rs35 stays empty.
        If Rs32.EOF Or Rs32.BOF Then
            MsgBox("無此工廠2211應付帳款")
        Else
            KeyDo = ""
            Do While KeyDo <> "N"
                ' Adds UNINVAMT from Rs32 to MAR01, and Rs32out is called before the cursor moves.
                MAR01 = MAR01 + Rs32.Fields("UNINVAMT").Value
                Call Rs32out()
                If Rs32.EOF And Rs32.BOF Then
                    KeyDo = "N"
                Else
                    Rs32.MoveNext()
                End If
                If Rs32.EOF Then
                    Rs35.Requery()
                    Rs35.Index = "ACCT4"
                    ' The Rs35 lookup key has three parts: "2211", the CODE and an UNINVAMTARNO.
                    Rs35.Seek(New Object() {"2211", OMAdoOdrAcntAPCCODE, NMAdoOdrAcntAPCUNINVAMTARNO}, SeekEnum.adSeekFirstEQ)
                    If Rs35.EOF Then
                        Rs35.AddNew()
                        For i As Integer = 0 To (Rs35.Fields.Count - 1)
                            If Rs35.Fields(i).Type = DataTypeEnum.adVarChar Then
                                Rs35.Fields(i).Value = ""
                            Else
                                Rs35.Fields(i).Value = 0
                            End If
                        Next i
                        Call Rs35Save()
                        MAR01 = 0
                        KeyDo = "N"
                    Else
                        Call Rs35Save()
                        MAR01 = 0
                        KeyDo = "N"
                    End If
                Else
                    NMAdoOdrAcntAPCCODE = Rs32.Fields("CODE").Value
                    NMAdoOdrAcntAPCUNINVAMTARNO = Rs32.Fields("UNINVAMTARNO").Value
                    ' Groups break on UNINVAMTARNO, comparing the value held in
                    ' OMAdoOdrAcntAPCUNINVAMTARNO with the next row's value. A CODE change alone
                    ' does not close a group.
                    If OMAdoOdrAcntAPCUNINVAMTARNO = NMAdoOdrAcntAPCUNINVAMTARNO Then
                        KeyDo = ""
                    Else
                        Rs35.Requery()
                        Rs35.Index = "ACCT4"
                        ' The closing group is looked up by its own CODE and number from the OM*
                        ' variables. If no row exists, a new row is added with "" and 0 defaults.
                        Rs35.Seek(New Object() {"2211", OMAdoOdrAcntAPCCODE, OMAdoOdrAcntAPCUNINVAMTARNO}, SeekEnum.adSeekFirstEQ)
                        If Rs35.EOF Then
                            Rs35.AddNew()
                            For i As Integer = 0 To (Rs35.Fields.Count - 1)
                                If Rs35.Fields(i).Type = DataTypeEnum.adVarChar Then
                                    Rs35.Fields(i).Value = ""
                                Else
                                    Rs35.Fields(i).Value = 0
                                End If
                            Next i
                            Call Rs35Save()
                            MAR01 = 0
                            ' Unlike the EOF branch, KeyDo stays "" so the walk continues with the
                            ' row now current.
                            KeyDo = ""
                        Else
                            Call Rs35Save()
                            MAR01 = 0
                            KeyDo = ""
                        End If
                    End If
                End If
            Loop

            ' Deletes Rs35 rows whose UNINVAMTAR is 0, using the same walk as the Rs39 cleanup.
            Rs35.Requery()
            Rs35.Index = "ACCT4"

            If Rs35.EOF And Rs35.BOF Then
            Else
                Rs35.MoveFirst()
            End If
            KeyDo = ""
            Do While KeyDo <> "N"
                If CDbl(Rs35.Fields("UNINVAMTAR").Value) = 0 Then
                    Rs35.Delete(AffectEnum.adAffectCurrent)
                    Rs35.Update()
                Else
                End If
                If Rs35.EOF And Rs35.BOF Then
                Else
                    Rs35.MoveNext()
                    If Rs35.EOF Or Rs35.BOF Then
                        KeyDo = "N"
                    End If
                End If
            Loop
        End If
    End Sub
End Class
