' Builds letterhead text from the company table Rs8 and loads a quote record from Rs2 into form
' state. OurNameChk fills two sets of strings: the OUR* fields for the code typed in Text5(0), and
' the M* fields for the code in MCSTM, each cleared when its lookup finds nothing. LodQtRcdSeek
' finds the record keyed by Text1(0), copies its fields into form variables (including MCSTM from
' TLE), writes a default into every null field and saves the row, fills the order and delivery
' date boxes, then calls PkBthChoose.
Imports ADODB
Imports System.Drawing.Printing
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form
    Sub OurNameChk()
        If Trim(Text5(0).Text) <> "" Then
            ' RsOp8 = "Y" marks Rs8 as open, so it is opened only when needed; Requery refreshes
            ' it and the CODE index is set before Seek uses it.
            If RsOp8 <> "Y" Then OpenRs8()
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(Text5(0).Text))
            If Not Rs8.EOF Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then OURCO = Trim(Rs8.Fields("NAME").Value) Else OURCO = ""
                ' ADD1 and ADD2 are joined with no separator, and only when ADD1 is not blank;
                ' e.g. TEL1 "123" likewise gives OURTEL "TEL: 123".
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value) Else OURADD1 = ""
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value) Else OURTEL = ""
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value) Else OURFAX = ""
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value) Else OUREMAIL = ""
            Else
                OURCO = ""
                OURADD1 = ""
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
        Else
            ' A blank code clears both sets, but the second lookup below still runs and refills
            ' the M* strings from MCSTM.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MMAIL = ""
        End If
        ' This second lookup runs whatever the outcome of the first, reopening Rs8 if needed.
        If RsOp8 <> "Y" Then OpenRs8()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MCSTM)
        If Not Rs8.EOF Then
            ' The customer name has MAILCODE appended after a single space.
            If Trim(Rs8.Fields("NAME").Value) <> "" Then MNAME = Trim(Rs8.Fields("NAME").Value) & " " & Trim(Rs8.Fields("MAILCODE").Value) Else MNAME = ""
            If Trim(Rs8.Fields("ADD1").Value) <> "" Then MADD = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value) Else MADD = ""
            If Trim(Rs8.Fields("TEL1").Value) <> "" Then MTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value) Else MTEL = ""
            If Trim(Rs8.Fields("FAX1").Value) <> "" Then MFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value) Else MFAX = ""
            If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then MMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value) Else MMAIL = ""
            ' MUNI is cleared only when this lookup fails, not by the blank-code branch above.
            If Trim(Rs8.Fields("UNINBR").Value) <> "" Then MUNI = "統編: " & Trim(Rs8.Fields("UNINBR").Value) Else MUNI = ""
        Else
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MUNI = ""
            MMAIL = ""
        End If
        ' Rs8 is always closed here, and Conn8 too unless GoVer is LOCAL or AZURE; RsOp8 = "N"
        ' makes the next call reopen it.
        Rs8.Close()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
        RsOp8 = "N"
    End Sub
    Sub LodQtRcdSeek()
        ' Nothing happens unless TxtR1Show is "ODQTRCD".
        If TxtR1Show = "ODQTRCD" Then
            ' The untrimmed text is used as the key on Rs2's current index.
            Rs2.Seek(Text1(0).Text)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
                Exit Sub
            End If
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
            ' Each null field gets a type default: "" for adVarWChar, today for adDate, 0 for
            ' anything else; Update then saves these into the record.
            For L As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(L).Value) Then
                    If Rs2.Fields(L).Type = DataTypeEnum.adVarWChar Then
                        Rs2.Fields(L).Value = ""
                    Else
                        If Rs2.Fields(L).Type = DataTypeEnum.adDate Then
                            Rs2.Fields(L).Value = Today
                        Else
                            Rs2.Fields(L).Value = 0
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
            ' A stored date of 1/1/1900 counts as no date, so the order date falls back to today.
            If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #1/1/1900# Then
                Text80.Text = Rs2.Fields("ODRDTE").Value
                AA = Rs2.Fields("ODRDTE").Value
            Else
                Text80.Text = Today
                AA = Today
            End If
            If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #1/1/1900# Then
                Text81.Text = Rs2.Fields("DELDTE").Value
            Else
                ' The delivery date defaults to 30 days after today through OLE Automation date
                ' arithmetic, e.g. 1 March becomes 31 March.
                Text81.Text = Date.FromOADate(Today.ToOADate + 30)
            End If
            For DG As Integer = 2 To 11
                ' Format(DG - 1, "##") gives field names SHMK1 to SHMK10 and SDMK1 to SDMK10.
                SHMRK = "SHMK" & Format(DG - 1, "##")
                SDMRK = "SDMK" & Format(DG - 1, "##")
                If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                Else
                End If
                If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                Else
                End If
            Next
            ' These customer strings, and MCNTY loaded from COUNTRY above, are cleared before
            ' PkBthChoose runs.
            MADD = ""
            MTEL = ""
            MFAX = ""
            MMAIL = ""
            MCNTY = ""
            PkBthChoose()
        End If
    End Sub
End Class
