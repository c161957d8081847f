' Two lookups fill display strings: OurNameChk uses the Rs8 CODE index to load our company's
' details and the customer's details, and LodQtRcdSeek loads a quote record from Rs2 into form
' variables and text boxes. OurNameChk's second lookup is keyed on MCSTM, which LodQtRcdSeek sets
' from the quote's TLE field. LodQtRcdSeek also writes defaults over null fields of the found
' record before reading dates, then hands off to PkBthChoose.
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the OUR* strings from the code in Text5(0) and the M* strings from MCSTM, each set to
    ''' empty when its lookup finds no match; Rs8 is opened on demand and closed at the end, so each
    ''' call starts fresh.
    ''' </summary>
    Sub OurNameChk()
        If Trim(Text5(0).Text) <> "" Then
            ' RsOp8 "Y" marks Rs8 as open; Requery refreshes its rows so recent edits are seen,
            ' and the CODE index must be set before Seek.
            If RsOp8 <> "Y" Then Call OpenRs8()
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(Text5(0).Text), SeekEnum.adSeekFirstEQ)
            If Rs8.EOF = False Then
                ' A field that trims to blank yields an empty string; otherwise contact values get
                ' a label such as "TEL: ", and ADD1 and ADD2 are joined with no separator, so "12
                ' Main St" and "Suite 3" give "12 Main StSuite 3".
                If Not Trim(Rs8.Fields("NAME").Value) = "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Not Trim(Rs8.Fields("ADD1").Value) = "" Then
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                Else
                    OURADD1 = ""
                End If
                If Not Trim(Rs8.Fields("TEL1").Value) = "" Then
                    OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                Else
                    OURTEL = ""
                End If
                If Not Trim(Rs8.Fields("FAX1").Value) = "" Then
                    OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                Else
                    OURFAX = ""
                End If
                If Not Trim(Rs8.Fields("EMAIL1").Value) = "" Then
                    OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    OUREMAIL = ""
                End If
            Else
                OURCO = ""
                OURADD1 = ""
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
        Else
            ' A blank code clears both our strings and the customer strings; the customer strings
            ' are refilled by the second seek below.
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
        ' The second lookup runs whatever the first found; Rs8 is still open here, so the open
        ' check normally does nothing.
        If RsOp8 <> "Y" Then Call OpenRs8()
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MCSTM, SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            If Not Trim(Rs8.Fields("NAME").Value) = "" Then
                ' The customer name is followed by a space and MAILCODE.
                MNAME = Trim(Rs8.Fields("NAME").Value) + " " + Trim(Rs8.Fields("MAILCODE").Value)
            Else
                MNAME = ""
            End If
            If Not Trim(Rs8.Fields("ADD1").Value) = "" Then
                MADD = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
            Else
                MADD = ""
            End If
            If Not Trim(Rs8.Fields("TEL1").Value) = "" Then
                MTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
            Else
                MTEL = ""
            End If
            If Not Trim(Rs8.Fields("FAX1").Value) = "" Then
                MFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
            Else
                MFAX = ""
            End If
            If Not Trim(Rs8.Fields("EMAIL1").Value) = "" Then
                MMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
            Else
                MMAIL = ""
            End If
            ' Only the customer lookup reads UNINBR, labelled "統編: ".
            If Not Trim(Rs8.Fields("UNINBR").Value) = "" Then
                MUNI = "統編: " + Trim(Rs8.Fields("UNINBR").Value)
            Else
                MUNI = ""
            End If
        Else
            MNAME = ""
            MADD = ""
            MTEL = ""
            MFAX = ""
            MUNI = ""
            MMAIL = ""
        End If
        ' Conn8 is closed only when GoVer is neither LOCAL nor AZURE; setting RsOp8 to "N" makes
        ' the next call reopen Rs8.
        Rs8.Close()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn8.Close()
        RsOp8 = "N"

    End Sub

    ''' <summary>
    ''' Acts only in ODQTRCD mode; it seeks Rs2 on its current index with the untrimmed text of
    ''' Text1(0) and shows NOT FOUND on a miss.
    ''' </summary>
    Sub LodQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                ' The trimmed PI number is copied into three more PI variables.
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

                ' Each null field gets a default by type: 202 (adVarWChar) gets "", adDate gets
                ' today and any other type gets 0, then Update saves them; the values copied above
                ' were read before this step.
                For i As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(i).Value) Then
                        If Rs2.Fields(i).Type = 202 Then
                            Rs2.Fields(i).Value = ""
                        Else
                            If Rs2.Fields(i).Type = DataTypeEnum.adDate Then
                                Rs2.Fields(i).Value = Today
                            Else
                                Rs2.Fields(i).Value = 0
                            End If
                        End If
                    End If
                Next
                Rs2.Update()

                ' PUMRK is read again after the null cleanup.
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If

                ' 12/30/1899 is the OLE Automation zero date, so it counts as no date; the order
                ' date then falls back to today, and AA always matches Text80.
                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    Text80.Text = Rs2.Fields("ODRDTE").Value
                    AA = Rs2.Fields("ODRDTE").Value
                Else
                    Text80.Text = Today
                    AA = Today
                End If
                ' A missing delivery date becomes today plus 30 days.
                If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                    Text81.Text = Rs2.Fields("DELDTE").Value
                Else
                    Text81.Text = Today.AddDays(30)
                End If

                For xy As Integer = 2 To 11
                    SHMRK = "SHMK" & Format(xy - 1, "##")
                    SDMRK = "SDMK" & Format(xy - 1, "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                    Else
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                    Else
                    End If
                Next
                ' The customer contact strings and MCNTY are cleared before PkBthChoose runs.
                MADD = "" : MTEL = "" : MFAX = "" : MMAIL = "" : MCNTY = ""
                PkBthChoose()
            End If
        End If


    End Sub

End Class
