' Loads one quotation record into the order-print form and then hands off to the selected print
' path. When TxtR1Show is "ODQTRCD", PiQtRcdSeek seeks Rs2 on the number in TxtNbr0 and copies
' header values into module variables. It then fills nulls in the record and saves it, and loads
' the date and mark text boxes. Next it looks up company header details in Rs8 using the code in
' Text50. Finally, PRTFORM decides whether the order list, the item display or PrtKind runs.
Imports ADODB
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Company header text set by the Rs8 lookup below; all six are empty when the code is not
    ''' found, and the phone, fax and email values carry label prefixes.
    ''' </summary>
    Dim OURCO As String
    Dim OURADD1 As String
    Dim OURADD2 As String
    Dim OURTEL As String
    Dim OURFAX As String
    Dim OUREMAIL As String

    Sub PiQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            With Rs2
                ' Seek uses whatever index Rs2 currently has; EOF means no match, so the user is
                ' told and nothing on the form changes.
                .Seek(TxtNbr0.Text)
                If .EOF Then
                    MsgBox("NOT FOUND !!")
                    Exit Sub
                End If
            End With
            With Rs2
                PINO = .Fields("PINUMBER").Value
                MCSODR = .Fields("CSODR").Value
                MCSTM = .Fields("TLE").Value
                MCNTY = .Fields("COUNTRY").Value
                MQDLR = .Fields("QDLR").Value
                MQRAT = .Fields("RATE").Value
                MQRAT = .Fields("QRAT").Value
                If IsDBNull(.Fields("PUMRK").Value) = False Then
                    MPUMK = .Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If
                MPTERM = .Fields("PTERM").Value
                MPFT = .Fields("QPFT").Value
                MDCI = .Fields("AM").Value
                MCAC = .Fields("QCAC").Value
                MFRT = .Fields("FREIGHT").Value
            End With
            With Rs2
                ' Each null field is replaced by type code: 202 gets an empty string, 7 gets
                ' today's date, and any other type gets zero. Update then writes these defaults
                ' back to the record.
                For HH As Integer = 0 To .Fields.Count - 1
                    If IsDBNull(.Fields(HH).Value) = True Then
                        If .Fields(HH).Type = 202 Then
                            .Fields(HH).Value = ""
                        Else
                            If .Fields(HH).Type = 7 Then
                                .Fields(HH).Value = Today
                            Else
                                .Fields(HH).Value = 0
                            End If
                        End If
                    End If
                Next
                .Update()
            End With
            If IsDBNull(Rs2.Fields("PUMRK").Value) = False Then
                MPUMK = Rs2.Fields("PUMRK").Value
            Else
                MPUMK = ""
            End If
            ' A null or 12/30/1899 (OLE date zero) counts as no order date, so the form shows
            ' today.
            If IsDBNull(Rs2.Fields("ODRDTE").Value) = False And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                Text80.Text = Rs2.Fields("ODRDTE").Value
            Else
                Text80.Text = Today
            End If
            If IsDBNull(Rs2.Fields("DELDTE").Value) = False And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                Text81.Text = Rs2.Fields("DELDTE").Value
            Else
                ' With no delivery date, the default is 30 days after today, computed by adding 30
                ' to the OLE date number.
                Text81.Text = System.DateTime.FromOADate(Today.ToOADate() + 30)
            End If
            ' The loop runs from 2 to 11, so mark index HHH-1 goes from 1 to 10. For example,
            ' HHH=2 puts SHMK1 in Text82 and SDMK1 in Text812, and HHH=11 puts SHMK10 in Text811
            ' and SDMK10 in Text821.
            For HHH As Integer = 2 To 11
                SHMRK = "SHMK" + Format(HHH - 1, "##")
                SDMRK = "SDMK" + Format(HHH - 1, "##")
                If IsDBNull(Rs2.Fields(SHMRK).Value) = False Then
                    Controls("Text8" & HHH).Text = Rs2.Fields(SHMRK).Value
                Else
                    Controls("Text8" & HHH).Text = ""
                End If
                If IsDBNull(Rs2.Fields(SDMRK).Value) = False Then
                    Controls("Text8" & (HHH + 10)).Text = Rs2.Fields(SDMRK).Value
                Else
                    Controls("Text8" & (HHH + 10)).Text = ""
                End If
            Next HHH

            OpenRs8()
            With Rs8
                ' Requery refreshes Rs8 before seeking on the CODE index.
                .Requery()
                .Index = "CODE"
                .Seek(Text50.Text)
                If .EOF Then
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                Else
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value)
                    OURADD2 = Trim(Rs8.Fields("ADD2").Value)
                    OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                    OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                    OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                End If
            End With

            If PRTFORM = "FALST" Then
                OdrFalist()
            Else
                ' For "CHOITEM", Rs1 is opened and the show variables are set before PiItemShow is
                ' called.
                If PRTFORM = "CHOITEM" Then
                    Call OpenRs1()
                    TxtR1Show = "ODITEM"
                    Para2 = "ODITEM"
                    ShowColum = 6
                    BeginShow = "Y"
                    PiItemShow()
                Else
                    Call PrtKind()
                End If
            End If
        End If
    End Sub

End Class
