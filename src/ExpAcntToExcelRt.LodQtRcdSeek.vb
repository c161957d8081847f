' Loads one order record into the form's working variables and text boxes, found by the number
' typed in TxtNbr(0). The lookup uses ADO Seek on Rs2, which must already be open on an indexed
' table with its Index set before this runs. Any null fields in the found record are replaced with
' type-based defaults and saved with Update before the display values are read. In "CMBRCRD" mode
' a second keyed Seek on Rs27 can then override PINO and set PKNO and PKTRN before PkBthChoose is
' called.
Imports ADODB
Imports DataTypeEnum = ADODB.DataTypeEnum
Imports ADOX
Imports JRO
Imports System.Math
Imports Microsoft.Office.Interop
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

#Region "  LODQTRCD SEEK SECTION    "
    ''' <summary>
    ''' Picks its behaviour from TxtR1Show; any value other than the two handled strings makes the
    ''' call do nothing.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            ' Seek leaves the cursor at EOF when no index key matches, so EOF is the not-found
            ' test.
            Rs2.Seek(TxtNbr(0).Text)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !! ")
            Else
                ' The trimmed PI number is copied into four separate variables so that later code
                ' can change one without losing the others.
                PINO = Trim(Rs2.Fields("PINUMBER").Value)
                OPINO = Trim(PINO)
                OPINO2 = Trim(PINO)
                PPINO = Trim(PINO)
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = Rs2.Fields("CSODR").Value
                MCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MQRAT = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value

                MPTERM = Rs2.Fields("PTERM").Value
                MPFT = Rs2.Fields("QPFT").Value

                MDCI = Rs2.Fields("AM").Value
                MCAC = Rs2.Fields("QCAC").Value
                MFRT = Rs2.Fields("FREIGHT").Value

                ' Defaults every null field so the record never saves a null: type 202
                ' (adVarWChar) becomes an empty string, adDate becomes today, and every other type
                ' becomes 0.
                For h = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(h).Value) Then
                        If Rs2.Fields(h).Type = 202 Then
                            Rs2.Fields(h).Value = ""
                        Else
                            If Rs2.Fields(h).Type = DataTypeEnum.adDate Then
                                Rs2.Fields(h).Value = Today
                            Else
                                Rs2.Fields(h).Value = 0
                            End If
                        End If
                    End If
                Next

                ' Writes the defaults back to the table, so this load also modifies the stored
                ' record.
                Rs2.Update()

                ' PUMRK is read again here because the earlier copy could have been null before
                ' the defaulting loop.
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If

                ' 12/30/1899 is the zero date in OLE Automation, so a blank date stored as zero
                ' also falls back to today. When a real date is present it is also kept in AA.
                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    Text8(0).Text = Rs2.Fields("ODRDTE").Value
                    AA = Rs2.Fields("ODRDTE").Value
                Else
                    Text8(0).Text = Today
                End If

                If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                    Text8(1).Text = Rs2.Fields("DELDTE").Value
                Else
                    ' Delivery defaults to one month ahead, and AddMonths clamps to the month's
                    ' end: from January 31 it gives the last day of February.
                    Text8(1).Text = Now.AddMonths(1)
                End If

                ' Maps numbered fields to text boxes in pairs. For example, i = 2 reads SHMK1 into
                ' Text8(2) and SDMK1 into Text8(12), and i = 11 reads SHMK10 into Text8(11) and
                ' SDMK10 into Text8(21).
                For i = 2 To 11
                    SHMRK = "SHMK" & Format$(i - 1, "##")
                    SDMRK = "SDMK" & Format$(i - 1, "##")

                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        Text8(i).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Text8(i).Text = ""
                    End If

                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        Text8(i + 10).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Text8(i + 10).Text = ""
                    End If
                Next i

                ' Contact and country values are cleared before PkBthChoose runs; MCNTY loses the
                ' COUNTRY value read above.
                MADD = ""
                MTEL = ""
                MFAX = ""
                MMAIL = ""
                MCNTY = ""
                PkBthChoose()
            End If
        End If
        ' Same load steps as the branch above, except AA is not set and PkBthChoose is not called
        ' here; it runs only after a successful Rs27 lookup.
        If TxtR1Show = "CMBRCRD" Then
            Rs2.Seek(TxtNbr(0).Text)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !! ")
            Else
                PINO = Trim(Rs2.Fields("PINUMBER").Value)
                OPINO = Trim(PINO)
                OPINO2 = Trim(PINO)
                PPINO = Trim(PINO)
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = Rs2.Fields("CSODR").Value
                MCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MQRAT = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value

                MPTERM = Rs2.Fields("PTERM").Value
                MPFT = Rs2.Fields("QPFT").Value

                MDCI = Rs2.Fields("AM").Value
                MCAC = Rs2.Fields("QCAC").Value
                MFRT = Rs2.Fields("FREIGHT").Value

                For j = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(j).Value) Then
                        If Rs2.Fields(j).Type = 202 Then
                            Rs2.Fields(j).Value = ""
                        Else
                            If Rs2.Fields(j).Type = DataTypeEnum.adDate Then
                                Rs2.Fields(j).Value = Today
                            Else
                                Rs2.Fields(j).Value = 0
                            End If
                        End If
                    End If
                Next

                Rs2.Update()

                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If

                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    Text8(0).Text = Rs2.Fields("ODRDTE").Value
                Else
                    Text8(0).Text = Today
                End If

                If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                    Text8(1).Text = Rs2.Fields("DELDTE").Value
                Else
                    Text8(1).Text = Now.AddMonths(1)
                End If

                For i = 2 To 11
                    SHMRK = "SHMK" & Format$(i - 1, "##")
                    SDMRK = "SDMK" & Format$(i - 1, "##")

                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        Text8(i).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Text8(i).Text = ""
                    End If

                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        Text8(i + 10).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Text8(i + 10).Text = ""
                    End If
                Next i

                MADD = ""
                MTEL = ""
                MFAX = ""
                MMAIL = ""
                MCNTY = ""
            End If
            ' The Rs27 lookup runs even when the Rs2 Seek found nothing.
            If Para = "CMB" Then
                ' Requery refreshes Rs27 so that records changed since it was opened are seen
                ' before the index is set and the Seek runs.
                Rs27.Requery()
                Rs27.Index = "PINOBTH"
                ' The PINOBTH index takes a two-part key, built from TxtNbr(0) and TxtNbr(1) in
                ' that order.
                Rs27.Seek(New Object() {TxtNbr(0).Text, TxtNbr(1).Text})

                If Rs27.EOF = False Then

                    PINO = Rs27.Fields("PI01").Value
                    OPINO2 = PINO

                    ' PI01 is used untrimmed, and BTH01 is trimmed before the two are joined. For
                    ' example, BTH01 " B1 " and PI01 "P100" give PKNO "B1P100" and PKTRN "B1".
                    PKNO = Trim(Rs27.Fields("BTH01").Value) & PINO
                    PKTRN = Trim(Rs27.Fields("BTH01").Value)

                    PkBthChoose()

                Else
                    ' On a miss, PINO and PKNO keep whatever values they held before this lookup.
                    MsgBox("NOT FOUND ! ")
                End If

            End If
        End If
    End Sub
#End Region

End Class
