' Loads one quotation or order record into the form's module-level variables and the ExpModule1
' text boxes, keyed by the number typed in TxtNbr(0). TxtR1Show picks the path. "ODQTRCD" seeks
' Rs2 and then calls PkBthChoose. "CMBRCRD" seeks Rs2 and, when Para is "CMB", also seeks Rs27 on
' a two-part key before calling PkBthChoose. On either path, null fields in the found Rs2 row are
' overwritten with defaults and saved, so loading a record also changes it.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports ADODB

Imports System.Data.Odbc


Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

#Disable Warning
#Enable Warning

    ''' <summary>
    ''' Callers must set TxtR1Show, and Para for the combined path, and must have Rs2 open with an
    ''' index set, because ADO's Seek works only on an indexed recordset. Any other TxtR1Show value
    ''' makes this method do nothing.
    ''' </summary>
    Public Sub LodQtRcdSeek()

        If TxtR1Show = "ODQTRCD" Then

            ' Seeks the first row whose index key equals the typed number. A miss leaves Rs2 at
            ' EOF, which is reported and ends the method.
            Rs2.Seek((ExpModule1.TxtNbr(0).Text), SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !! ")
                Exit Sub
            Else
                PINO = Trim(Rs2.Fields("PINUMBER").Value)
                OPINO = Trim(PINO) : OPINO2 = Trim(PINO) : PPINO = Trim(PINO) : MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = Rs2.Fields("CSODR").Value : MCSTM = Rs2.Fields("TLE").Value : MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value : MQRAT = Rs2.Fields("RATE").Value : MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value : MPTERM = Rs2.Fields("PTERM").Value : MPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value : MCAC = Rs2.Fields("QCAC").Value : MFRT = Rs2.Fields("FREIGHT").Value

                ' Replaces each null field with a default chosen by its type: type 202 gets an
                ' empty string, adDate gets today's date, and any other type gets 0. The Update
                ' that follows writes these defaults back to the table.
                For II = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(II)) Then
                        If Rs2.Fields(II).Type = 202 Then
                            Rs2.Fields(II).Value = ""
                        Else
                            If Rs2.Fields(II).Type = DataTypeEnum.adDate Then
                                Rs2.Fields(II).Value = Today
                            Else
                                Rs2.Fields(II).Value = 0
                            End If
                        End If
                    End If
                Next

                Rs2.Update()
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else : MPUMK = ""
                End If 'IsDBNull

                ' A stored date of 01/01/1900 is treated like a missing one, and the box then
                ' falls back to today. AA keeps the stored order date only when it is a real date.
                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) AndAlso (Rs2.Fields("ODRDTE").Value <> CDate("01/01/1900")) Then
                    ExpModule1.Text8(0).Text = Rs2.Fields("ODRDTE").Value
                    AA = Rs2.Fields("ODRDTE").Value
                Else
                    ExpModule1.Text8(0).Text = Today()
                End If

                ' A missing delivery date defaults to one month from now.
                If Not IsDBNull(Rs2.Fields("DELDTE").Value) AndAlso (Rs2.Fields("DELDTE").Value <> CDate("01/01/1900")) Then
                    ExpModule1.Text8(1).Text = Rs2.Fields("DELDTE").Value
                Else
                    ExpModule1.Text8(1).Text = Now.AddMonths(1)
                End If

                ' Maps ten mark pairs onto boxes. With H = 2, Format gives "1", so SHMK1 fills
                ' Text8(2) and SDMK1 fills Text8(12). With H = 11, SHMK10 fills Text8(11) and
                ' SDMK10 fills Text8(21).
                For H = 2 To 11
                    SHMRK = "SHMK" & Format((H - 1), "##")
                    SDMRK = "SDMK" & Format((H - 1), "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        ExpModule1.Text8(H).Text = Rs2.Fields(SHMRK).Value
                    Else : ExpModule1.Text8(H).Text = ""
                    End If 'IsDBNull(!SHMRK)
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        ExpModule1.Text8(H + 10).Text = Rs2.Fields(SDMRK).Value
                    Else : ExpModule1.Text8(H + 10).Text = ""
                    End If 'IsDBNull(!SDMRK)
                Next H

                ' The contact fields are blanked before PkBthChoose runs.
                MADD = "" : MTEL = "" : MFAX = "" : MMAIL = "" : MCNTY = ""
                Call PkBthChoose()
            End If

        End If 'ODQTRCD


        ' Repeats the load above, except that a miss does not exit, so the combined-record lookup
        ' below still runs, and PkBthChoose is not called in this block.
        If TxtR1Show = "CMBRCRD" Then


            Rs2.Seek((ExpModule1.TxtNbr(0).Text), SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !! ")
            Else
                PINO = Trim(Rs2.Fields("PINUMBER").Value)
                OPINO = Trim(PINO) : OPINO2 = Trim(PINO) : PPINO = Trim(PINO) : MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = Rs2.Fields("CSODR").Value : MCSTM = Rs2.Fields("TLE").Value : MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value : MQRAT = Rs2.Fields("RATE").Value : MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value : MPTERM = Rs2.Fields("PTERM").Value : MPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value : MCAC = Rs2.Fields("QCAC").Value : MFRT = Rs2.Fields("FREIGHT").Value

                For II = 0 To (Rs2.Fields.Count - 1)
                    If IsDBNull(Rs2.Fields(II).Value) Then
                        If CInt(Rs2.Fields(II).Type) = 202 Then
                            Rs2.Fields(II).Value = ""
                        ElseIf Rs2.Fields(II).Type = DataTypeEnum.adDate Then
                            Rs2.Fields(II).Value = Today
                        Else
                            Rs2.Fields(II).Value = 0
                        End If
                    End If
                Next II

                Rs2.Update()
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else : MPUMK = ""
                End If

                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And (Rs2.Fields("ODRDTE").Value <> CDate("01/01/1900")) Then
                    ExpModule1.Text8(0).Text = Rs2.Fields("ODRDTE").Value
                Else
                    ExpModule1.Text8(0).Text = Today()
                End If

                If Not IsDBNull(Rs2.Fields("DELDTE").Value) And (Rs2.Fields("DELDTE").Value <> CDate("01/01/1900")) Then
                    ExpModule1.Text8(1).Text = Rs2.Fields("DELDTE").Value
                Else
                    ExpModule1.Text8(1).Text = Now.AddMonths(1)
                End If

                For H = 2 To 11
                    SHMRK = "SHMK" & Format((H - 1), "##")
                    SDMRK = "SDMK" & Format((H - 1), "##")

                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        ExpModule1.Text8(H).Text = Rs2.Fields(SHMRK).Value
                    Else : ExpModule1.Text8(H).Text = ""
                    End If

                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        ExpModule1.Text8(H + 10).Text = Rs2.Fields(SDMRK).Value
                    Else : ExpModule1.Text8(H + 10).Text = ""
                    End If
                Next H

                MADD = "" : MTEL = "" : MFAX = "" : MMAIL = "" : MCNTY = ""

            End If 'Rs2.EOF

        End If 'TxtR1Show = "CMBRCRD"

        'CMB
        If TxtR1Show = "CMBRCRD" Then
            ' Runs only for Para "CMB". Requery refreshes Rs27, and the PINOBTH index is set after
            ' it and before Seek. The key is the pair of TxtNbr(0) and TxtNbr(1).
            If Para = "CMB" Then
                Rs27.Requery()
                Rs27.Index = "PINOBTH"
                Rs27.Seek(New Object() {ExpModule1.TxtNbr(0).Text, ExpModule1.TxtNbr(1).Text}, SeekEnum.adSeekFirstEQ)
                If Not Rs27.EOF Then
                    ' PKNO joins the trimmed BTH01 with the untrimmed PI01. For example, BTH01 "B2
                    ' " and PI01 "P100" give "B2P100". PkBthChoose then works from these values.
                    PINO = Rs27.Fields("PI01").Value : OPINO2 = PINO : PKNO = Trim(Rs27.Fields("BTH01").Value) & PINO : PKTRN = Trim(Rs27.Fields("BTH01").Value)
                    Call PkBthChoose()
                Else : MsgBox("NOT FOUND ! ")
                End If

            End If
        End If 'TxtR1Show = "CMBRCRD"

    End Sub

End Class
