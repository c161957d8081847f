' Totals the uninvoiced receivable amounts in Rs12 for each receivable number and writes one
' summary row per number into Rs15. ARBalance walks Rs12 in index order, adding each row's
' UNINVAMT to MAR01, while RS12out copies that row into the OM variables. When the next row's
' number differs, or the rows run out, it seeks or adds the matching Rs15 row, and RS15Save stamps
' MAR01 and the OM values onto it. MAR01, the OM variables and the NM variables are state shared
' by the three methods, so RS12out must run before the cursor moves on. A final pass deletes Rs15
' rows whose total is zero.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Sub ARBalance()
        If RsOp15 = "Y" Then
        Else
            OpenRS15()
        End If
        RS15delete()
        MAR01 = 0
        Rs12.Requery()
        ' Rows must arrive grouped by UNINVAMTARNO, because a group is closed as soon as the next
        ' row's number differs; a number seen in two separate runs would be sought again and its
        ' Rs15 row overwritten with the later subtotal alone.
        Rs12.Index = "UNIN"
        If Rs12.EOF = True And Rs12.BOF = True Then
        Else
            Rs12.MoveFirst()
        End If
        ' With Rs12 empty the user gets a message and no Rs15 rows are written.
        If Rs12.EOF = True Or Rs12.BOF = True Then
            MsgBox("無此客戶1211應收帳款")
        Else
            KeyDo = ""
            Do While KeyDo <> "N"
                ' Example: rows numbered A, A, B with 100, 50 and 30 give MAR01 = 150 when the
                ' second A sees B next; that 150 goes to A's Rs15 row and MAR01 restarts, then B's
                ' 30 is saved once the cursor passes the end.
                MAR01 = MAR01 + Rs12.Fields("UNINVAMT").Value
                ' The snapshot is taken before MoveNext so the OM variables still describe this
                ' row when its group is closed on the next step.
                RS12out()
                If Rs12.EOF = True And Rs12.BOF = True Then
                    KeyDo = "N"
                Else
                    Rs12.MoveNext()
                End If
                ' Reaching the end of Rs12 closes the final group and ends the loop.
                If Rs12.EOF = True Then
                    Rs15.Requery()
                    Rs15.Index = "ACCT4"
                    ' Seek on the ACCT4 index by account "1211", MADOPIMORETLE and the receivable
                    ' number; no match leaves EOF true, so a new row is added.
                    Rs15.Seek(New Object() {"1211", MADOPIMORETLE, NMAdoOdrAcntARCUNINVAMTARNO}, SeekEnum.adSeekFirstEQ)
                    If Rs15.EOF Then
                        Rs15.AddNew()
                        ' Every column of the new row is preset, type 202 (adVarWChar) text
                        ' columns to an empty string and the rest to zero, before RS15Save fills
                        ' the ones it knows.
                        For AS1 As Integer = 0 To Rs15.Fields.Count - 1
                            If Rs15.Fields(AS1).Type = 202 Then
                                Rs15.Fields(AS1).Value = ""
                            Else
                                Rs15.Fields(AS1).Value = 0
                            End If
                        Next
                        RS15Save()
                        MAR01 = 0 : KeyDo = "N"
                    Else
                        ' A matched row is overwritten with the current total, not added to.
                        RS15Save()
                        MAR01 = 0 : KeyDo = "N"
                    End If
                Else
                    NMAdoOdrAcntARCCODE = Rs12.Fields("CODE").Value
                    NMAdoOdrAcntARCUNINVAMTARNO = Rs12.Fields("UNINVAMTARNO").Value
                    ' Same number as the row just read, so the loop keeps adding to MAR01.
                    If OMAdoOdrAcntARCUNINVAMTARNO = NMAdoOdrAcntARCUNINVAMTARNO Then
                        KeyDo = ""
                    Else
                        Rs15.Requery()
                        Rs15.Index = "ACCT4"
                        ' The lookup uses the OM number, the group just finished, not the NM
                        ' number of the row about to be counted.
                        Rs15.Seek(New Object() {"1211", MADOPIMORETLE, OMAdoOdrAcntARCUNINVAMTARNO}, SeekEnum.adSeekFirstEQ)
                        If Rs15.EOF Then
                            Rs15.AddNew()
                            For AS1 As Integer = 0 To Rs15.Fields.Count - 1
                                If Rs15.Fields(AS1).Type = 202 Then
                                    Rs15.Fields(AS1).Value = ""
                                Else
                                    Rs15.Fields(AS1).Value = 0
                                End If
                            Next
                            RS15Save()
                            MAR01 = 0 : KeyDo = ""
                        Else
                            RS15Save()
                            MAR01 = 0 : KeyDo = ""
                        End If
                    End If
                End If
            Loop
            Rs15.Requery()
            Rs15.Index = "ACCT4"
            If Rs15.EOF = True And Rs15.BOF = True Then
            Else
                Rs15.MoveFirst()
            End If
            KeyDo = ""
            Do While KeyDo <> "N"
                ' Groups whose amounts net to zero are removed, so Rs15 keeps only nonzero totals.
                If Rs15.Fields("UNINVAMTAR").Value = 0 Then
                    Rs15.Delete(AffectEnum.adAffectCurrent)
                    Rs15.Update()
                Else
                End If
                If Rs15.EOF = True And Rs15.BOF = True Then
                Else
                    ' After a delete the cursor still sits on the removed row, so MoveNext reaches
                    ' the next one; the loop ends once it runs past either end.
                    Rs15.MoveNext()
                    If Rs15.EOF = True Or Rs15.BOF = True Then
                        KeyDo = "N"
                    End If
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Writes MAR01 and the OM snapshot onto whichever Rs15 row is current, a new row or a sought
    ''' match, and commits it with Update.
    ''' </summary>
    Sub RS15Save()
        Rs15.Fields("UNINVAMTAR").Value = MAR01
        Rs15.Fields("CODE").Value = OMAdoOdrAcntARCCODE
        Rs15.Fields("ACCT4").Value = OMAdoOdrAcntARCACCT4
        ' Characters 9 to 12 of the receivable number fill this field; a number shorter than 9
        ' characters gives an empty string.
        Rs15.Fields("UNINVAMTARFOUR").Value = Mid(OMAdoOdrAcntARCUNINVAMTARNO, 9, 4)
        Rs15.Fields("UNINVAMTARNO").Value = OMAdoOdrAcntARCUNINVAMTARNO
        Rs15.Fields("ARDATE").Value = OMAdoOdrAcntARCARDATE
        Rs15.Fields("ARDATEPOSI").Value = Mid(OMAdoOdrAcntARCUNINVAMTARNO, 9, 4)
        Rs15.Fields("ARDATEPOSINO").Value = OMAdoOdrAcntARCUNINVAMTARNO
        Rs15.Fields("ARDATEPOSILI").Value = OMAdoOdrAcntARCARDATEPOSILI
        Rs15.Fields("ARDATEP").Value = OMAdoOdrAcntARCARDATEP
        Rs15.Fields("ARDATEA").Value = OMAdoOdrAcntARCARDATEA
        Rs15.Fields("NRNO").Value = OMAdoOdrAcntARCNRNO
        Rs15.Fields("CODE").Value = OMAdoOdrAcntARCCODE
        Rs15.Fields("SNME").Value = OMAdoOdrAcntARCSNME
        Rs15.Fields("PINUMBER").Value = OMAdoOdrAcntARCPINUMBER
        Rs15.Fields("ODRNBR").Value = OMAdoOdrAcntARCODRNBR
        Rs15.Fields("PKNO").Value = OMAdoOdrAcntARCPKNO
        Rs15.Fields("ITMREC").Value = OMAdoOdrAcntARITMREC
        Rs15.Fields("WATERNO").Value = OMAdoOdrAcntARWATERNO
        Rs15.Fields("WATERNO8").Value = OMAdoOdrAcntARWATERNO8
        Rs15.Fields("WATERITMREC").Value = OMAdoOdrAcntARWATERITMREC
        Rs15.Update()
    End Sub
    ''' <summary>
    ''' Copies each column RS15Save needs from the current Rs12 row into the OM variables, so it
    ''' must run while Rs12 is on a row, not at EOF.
    ''' </summary>
    Sub RS12out()
        OMAdoOdrAcntARCCODE = Rs12.Fields("CODE").Value
        OMAdoOdrAcntARCACCT4 = Rs12.Fields("ACCT4").Value

        OMAdoOdrAcntARCUNINVAMTARFOUR = Mid(Rs12.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntARCUNINVAMTARNO = Rs12.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntARCARDATE = Rs12.Fields("ARDATE").Value
        OMAdoOdrAcntARCARDATEPOSI = Mid(Rs12.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntARCARDATEPOSINO = Rs12.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntARCARDATEPOSILI = Rs12.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntARCARDATEP = Rs12.Fields("ARDATEP").Value
        OMAdoOdrAcntARCARDATEA = Rs12.Fields("ARDATEA").Value
        OMAdoOdrAcntARCNRNO = Rs12.Fields("NRNO").Value
        OMAdoOdrAcntARCCODE = Rs12.Fields("CODE").Value
        OMAdoOdrAcntARCSNME = Rs12.Fields("SNME").Value
        OMAdoOdrAcntARCPINUMBER = Rs12.Fields("PINUMBER").Value
        OMAdoOdrAcntARCODRNBR = Rs12.Fields("ODRNBR").Value
        OMAdoOdrAcntARCPKNO = Rs12.Fields("PKNO").Value
        OMAdoOdrAcntARITMREC = Rs12.Fields("ITMREC").Value
        OMAdoOdrAcntARWATERNO = Rs12.Fields("WATERNO").Value
        OMAdoOdrAcntARWATERNO8 = Rs12.Fields("WATERNO8").Value
        OMAdoOdrAcntARWATERITMREC = Rs12.Fields("WATERITMREC").Value
    End Sub
End Class
