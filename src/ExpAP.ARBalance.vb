' Sums unbilled amounts from the Rs32 recordset into one Rs35 row per run of consecutive rows that
' share a UNINVAMTARNO. Rows with a zero total are then deleted from Rs35. ARBalance walks Rs32
' and keeps a running total in MAR01. Rs32out copies the current row into the shared OM*
' variables, and Rs35Save writes MAR01 plus those variables into the current Rs35 record. Rs32out
' must run before the cursor moves, because Rs35Save runs after the next row has been read.
Imports ADODB
Imports System
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub ARBalance()
        If RsOp35 = "Y" Then Else OpenRs35()
        ' Rs35 is opened if needed and then cleared, so every Rs35 row written below comes from
        ' this run.
        Rs35delete()

        MAR01 = 0
        Rs32.Requery()
        Rs32.Index = "UNIN"
        ' A recordset with both EOF and BOF set is empty, and MoveFirst would fail on it.
        If Rs32.EOF And Rs32.BOF Then Else Rs32.MoveFirst()
        If Rs32.EOF Or Rs32.BOF Then
            MsgBox("無此工廠2211應付帳款")
        Else
            KeyDo = ""

            Do While KeyDo <> "N"
                ' This is a control-break total. For rows with UNINVAMTARNO values A, A, B and
                ' amounts 100, 50, 30, A is saved with 150 when B is reached, and B is saved with
                ' 30 at EOF.
                MAR01 = MAR01 + Rs32.Fields("UNINVAMT").Value

                Rs32out()

                If Rs32.EOF And Rs32.BOF Then
                    KeyDo = "N"
                Else
                    Rs32.MoveNext()
                End If
                ' At EOF the last group is flushed. The seek key ends with
                ' NMAdoOdrAcntAPCUNINVAMTARNO, which still holds the number read from the last
                ' row.
                If Rs32.EOF Then
                    Rs35.Requery()
                    Rs35.Index = "ACCT4"
                    Rs35.Seek(New Object() {"2211", OMAdoOdrAcntAPCCODE, NMAdoOdrAcntAPCUNINVAMTARNO})
                    If Rs35.EOF Then
                        ' A new record gets every adVarWChar field set to "" and every other field
                        ' set to 0. Rs35Save then overwrites its named fields.
                        Rs35.AddNew()
                        For as1 As Integer = 0 To Rs35.Fields.Count - 1
                            If Rs35.Fields(as1).Type = DataTypeEnum.adVarWChar Then
                                Rs35.Fields(as1).Value = ""
                            Else
                                Rs35.Fields(as1).Value = 0
                            End If
                        Next
                        Rs35Save()
                        MAR01 = 0
                        KeyDo = "N"
                    Else
                        Rs35Save()
                        MAR01 = 0
                        KeyDo = "N"
                    End If
                Else
                    NMAdoOdrAcntAPCCODE = Rs32.Fields("CODE").Value
                    NMAdoOdrAcntAPCUNINVAMTARNO = Rs32.Fields("UNINVAMTARNO").Value

                    ' Only UNINVAMTARNO decides the group break. A change in CODE alone does not
                    ' start a new total.
                    If OMAdoOdrAcntAPCUNINVAMTARNO = NMAdoOdrAcntAPCUNINVAMTARNO Then
                        KeyDo = ""
                    Else
                        Rs35.Requery()
                        Rs35.Index = "ACCT4"
                        Rs35.Seek(New Object() {"2211", OMAdoOdrAcntAPCCODE, OMAdoOdrAcntAPCUNINVAMTARNO})
                        If Rs35.EOF Then
                            Rs35.AddNew()
                            For as1 As Integer = 0 To Rs35.Fields.Count - 1
                                If Rs35.Fields(as1).Type = DataTypeEnum.adVarWChar Then
                                    Rs35.Fields(as1).Value = ""
                                Else
                                    Rs35.Fields(as1).Value = 0
                                End If
                            Next
                            Rs35Save()
                            ' MAR01 is reset after each save, so the next group starts from zero.
                            MAR01 = 0
                            KeyDo = ""
                        Else
                            Rs35Save()
                            MAR01 = 0
                            KeyDo = ""
                        End If
                    End If
                End If
            Loop

            Rs35.Requery()
            Rs35.Index = "ACCT4"

            If Rs35.EOF And Rs35.BOF Then Else Rs35.MoveFirst()
            KeyDo = ""
            Do While KeyDo <> "N"
                ' After Delete, MoveNext steps past the deleted record. The loop ends when
                ' MoveNext reaches EOF.
                If Rs35.Fields("UNINVAMTAR").Value = 0 Then
                    Rs35.Delete()
                    Rs35.Update()
                Else

                End If

                If Rs35.EOF And Rs35.BOF Then
                Else
                    Rs35.MoveNext()
                    If Rs35.EOF Or Rs35.BOF Then KeyDo = "N"
                End If
            Loop
        End If

    End Sub
    ''' <summary>
    ''' Reads MAR01 and the OM* values, so Rs32out must have filled them from the group's last row.
    ''' Update commits the record whether it came from AddNew or Seek.
    ''' </summary>
    Public Sub Rs35Save()
        Rs35.Fields("UNINVAMTAR").Value = MAR01
        Rs35.Fields("CODE").Value = OMAdoOdrAcntAPCCODE
        Rs35.Fields("ACCT4").Value = OMAdoOdrAcntAPCACCT4
        ' Mid is 1-based, so this takes characters 9 through 12. For a 12-character number that is
        ' its last four characters. A shorter value gives fewer characters or "".
        Rs35.Fields("UNINVAMTARFOUR").Value = Mid(OMAdoOdrAcntAPCUNINVAMTARNO, 9, 4)
        Rs35.Fields("UNINVAMTARNO").Value = OMAdoOdrAcntAPCUNINVAMTARNO
        Rs35.Fields("ARDATE").Value = OMAdoOdrAcntAPCARDATE
        ' ARDATEPOSI is taken from the UNINVAMTARNO slice here, while Rs32out takes it from
        ' ARDATEPOSINO.
        Rs35.Fields("ARDATEPOSI").Value = Mid(OMAdoOdrAcntAPCUNINVAMTARNO, 9, 4)
        Rs35.Fields("ARDATEPOSINO").Value = OMAdoOdrAcntAPCUNINVAMTARNO
        Rs35.Fields("ARDATEPOSILI").Value = OMAdoOdrAcntAPCARDATEPOSILI
        Rs35.Fields("ARDATEP").Value = OMAdoOdrAcntAPCARDATEP
        Rs35.Fields("ARDATEA").Value = OMAdoOdrAcntAPCARDATEA
        Rs35.Fields("NRNO").Value = OMAdoOdrAcntAPCNRNO
        Rs35.Fields("CODE").Value = OMAdoOdrAcntAPCCODE
        Rs35.Fields("SNME").Value = OMAdoOdrAcntAPCSNME
        Rs35.Fields("PINUMBER").Value = OMAdoOdrAcntAPCPINUMBER
        Rs35.Fields("ODRNBR").Value = OMAdoOdrAcntAPCODRNBR
        Rs35.Fields("PKNO").Value = OMAdoOdrAcntAPCPKNO
        Rs35.Fields("ITMREC").Value = OMAdoOdrAcntAPITMREC
        Rs35.Fields("WATERNO").Value = OMAdoOdrAcntAPWATERNO
        Rs35.Fields("WATERNO8").Value = OMAdoOdrAcntAPWATERNO8
        Rs35.Fields("WATERITMREC").Value = OMAdoOdrAcntAPWATERITMREC
        Rs35.Update()
    End Sub

    ''' <summary>
    ''' Copies the current Rs32 row into the module-level OM* variables. These values survive the
    ''' cursor moving on, and Rs35Save later writes them out.
    ''' </summary>
    Public Sub Rs32out()
        OMAdoOdrAcntAPCCODE = Rs32.Fields("CODE").Value
        OMAdoOdrAcntAPCACCT4 = Rs32.Fields("ACCT4").Value
        OMAdoOdrAcntAPCUNINVAMTARFOUR = Mid(Rs32.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntAPCUNINVAMTARNO = Rs32.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntAPCARDATE = Rs32.Fields("ARDATE").Value
        OMAdoOdrAcntAPCARDATEPOSI = Mid(Rs32.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntAPCARDATEPOSINO = Rs32.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntAPCARDATEPOSILI = Rs32.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntAPCARDATEP = Rs32.Fields("ARDATEP").Value
        OMAdoOdrAcntAPCARDATEA = Rs32.Fields("ARDATEA").Value
        OMAdoOdrAcntAPCNRNO = Rs32.Fields("NRNO").Value
        OMAdoOdrAcntAPCCODE = Rs32.Fields("CODE").Value
        OMAdoOdrAcntAPCSNME = Rs32.Fields("SNME").Value
        OMAdoOdrAcntAPCPINUMBER = Rs32.Fields("PINUMBER").Value
        OMAdoOdrAcntAPCODRNBR = Rs32.Fields("ODRNBR").Value
        OMAdoOdrAcntAPCPKNO = Rs32.Fields("PKNO").Value
        OMAdoOdrAcntAPITMREC = Rs32.Fields("ITMREC").Value
        OMAdoOdrAcntAPWATERNO = Rs32.Fields("WATERNO").Value
        OMAdoOdrAcntAPWATERNO8 = Rs32.Fields("WATERNO8").Value
        OMAdoOdrAcntAPWATERITMREC = Rs32.Fields("WATERITMREC").Value
    End Sub



End Class
