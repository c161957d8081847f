' Looks up one record by number in Rs2, copies its values into form-level variables and text
' boxes, and then prints it. PiQtRcdSeek does the work in order: seek, copy fields, replace nulls
' in the row and save it, fill the dates and the ten pairs of mark boxes, then load the company
' header from Rs8. It calls PrtKind unless PRTFORM is "FALST". The click handlers keep the paired
' option buttons exclusive and set FSTPRT and PRTFORM. OptOmk1's handler reads MPUMK, so its
' result depends on the last seek.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Dim MODR As String
    Dim OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL As String

    Public Sub PiQtRcdSeek()

        If TxtR1Show = "ODQTRCD" Then
            ' Runs only when TxtR1Show is "ODQTRCD" and seeks the first row whose current index
            ' key equals TxtNbr0. An unmatched key leaves EOF set and ends the method after the
            ' message.
            Rs2.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)

            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
                Exit Sub
            End If
            PINO = Rs2.Fields("PINUMBER").Value

            MCSODR = Rs2.Fields("CSODR").Value 'PIQT1TBCSODR
            MODR = Rs2.Fields("ODRNBR").Value
            MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value
            MQDLR = (Rs2.Fields("QDLR").Value)
            MQRAT = (Rs2.Fields("RATE").Value)
            MQRAT = (Rs2.Fields("QRAT").Value)
            MPUMK = Rs2.Fields("PUMRK").Value
            MPTERM = (Rs2.Fields("PTERM").Value)
            MPFT = (Rs2.Fields("QPFT").Value)
            MDCI = (Rs2.Fields("AM").Value)
            MCAC = (Rs2.Fields("QCAC").Value)
            MFRT = (Rs2.Fields("FREIGHT").Value)

            ' Replaces every null column in the current row and writes it back: fields of type 202
            ' get an empty string, date fields get today, and all others get 0. The later reads of
            ' this row therefore see no nulls from stored data.
            For I As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adDate Then
                            Rs2.Fields(I).Value = Today
                        Else
                            Rs2.Fields(I).Value = 0
                        End If
                    End If
                End If
            Next

            Rs2.Update()
            ' Reads PUMRK again after the null pass, so MPUMK holds the value actually saved.
            If IsDBNull(Rs2.Fields("PUMRK").Value) Then
                MPUMK = ""
            Else
                MPUMK = Rs2.Fields("PUMRK").Value
            End If

            '--
            If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                ' A missing order date, or the zero date 12/30/1899, shows today instead.
                Text80.Text = Rs2.Fields("ODRDTE").Value
            Else
                Text80.Text = Today
            End If

            ' A missing or zero delivery date shows today plus 30 days, computed in OLE Automation
            ' day units.
            If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                Text81.Text = Rs2.Fields("DELDTE").Value
            Else
                Text81.Text = Date.FromOADate(Today.ToOADate + 30)
            End If

            ' An empty PUMRK takes the header marks from the Rs21 row keyed by PINO on index
            ' "SNME", when such a row exists. Otherwise all marks come from Rs2.
            If Trim(MPUMK) = "" Then
                Rs21.Requery()
                Rs21.Index = "SNME"
                Rs21.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)

                If Not Rs21.EOF Then
                    For I As Integer = 2 To 11
                        ' Builds column names from the loop counter: I = 2 gives SHMK1 and SDMK1,
                        ' and I = 11 gives SHMK10 and SDMK10.
                        SHMRK = "SHMK" + Format(I - 1, "##")
                        SDMRK = "SDMK" + Format(I - 1, "##")

                        If Not IsDBNull(Rs21.Fields(SHMRK).Value) Then
                            ' Because + binds tighter than &, I = 2 fills Text82 here and Text812
                            ' below. I = 11 fills Text811 and Text821.
                            Controls("Text8" & I).Text = Rs21.Fields(SHMRK).Value
                        Else
                            Controls("Text8" & I).Text = ""
                        End If

                        ' In this branch only the SHMK columns come from Rs21, while the SDMK
                        ' columns are still read from Rs2.
                        If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                            Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value
                        Else
                            Controls("Text8" & I + 10).Text = ""
                        End If

                    Next
                Else
                    For I As Integer = 2 To 11
                        SHMRK = "SHMK" + Format(I - 1, "##")
                        SDMRK = "SDMK" + Format(I - 1, "##")

                        If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                            Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                        Else
                            Controls("Text8" & I).Text = ""
                        End If

                        If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                            Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value
                        Else
                            Controls("Text8" & I + 10).Text = ""
                        End If

                    Next
                End If
            Else
                For I As Integer = 2 To 11
                    SHMRK = "SHMK" + Format(I - 1, "##")
                    SDMRK = "SDMK" + Format(I - 1, "##")

                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Controls("Text8" & I).Text = ""
                    End If

                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Controls("Text8" & I + 10).Text = ""
                    End If

                Next
            End If
            ' Finds the company record whose "CODE" index matches Text50. No match blanks all six
            ' header strings.
            OpenRs8()
            Rs8.Requery()
            Rs8.Index = "CODE"

            Rs8.Seek(Text50.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs8.EOF Then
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
                ' The TEL, FAX and E-MAIL prefixes are added only when a record is found, so a
                ' miss leaves these strings fully empty.
                OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
            End If

            ' With PRTFORM set to "FALST", the record loads into the form but nothing is printed.
            If PRTFORM = "FALST" Then
                Exit Sub
            End If

            PrtKind()
        End If

    End Sub
    Private Sub Optkind1_Click1(sender As Object, e As EventArgs) Handles OptKind1.Click
        OptKind1.Checked = True
        OptKind2.Checked = False
    End Sub

    Private Sub OptOkind2_Click1(sender As Object, e As EventArgs) Handles OptKind2.Click
        OptKind2.Checked = True
        OptKind1.Checked = False
    End Sub

    Private Sub OptOmk1_Click1(sender As Object, e As EventArgs) Handles OptOmk1.Click
        ' OptOmk1 stays selected only when the loaded PUMRK is "P". Any other value moves the
        ' selection back to OptOmk2.
        If MPUMK <> "P" Then
            OptOmk1.Checked = False
            OptOmk2.Checked = True
        Else
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If
    End Sub

    Private Sub OptOmk2_Click1(sender As Object, e As EventArgs) Handles OptOmk2.Click
        OptOmk2.Checked = True
        OptOmk1.Checked = False
    End Sub

    Private Sub Optacnt1_Click1(sender As Object, e As EventArgs) Handles OptAcnt1.Click
        OptAcnt1.Checked = True

    End Sub

    Private Sub Optacnt2_Click1(sender As Object, e As EventArgs) Handles OptAcnt2.Click
        OptAcnt2.Checked = True

    End Sub

    ''' <summary>
    ''' Only sets FSTPRT to "Y" when kind 0 or kind 1 is selected. This handler does not start
    ''' printing itself.
    ''' </summary>
    Private Sub CmdPrt_Click1(sender As Object, e As EventArgs) Handles CmdPrt.Click
        If OptKind0.Checked = True Then
            FSTPRT = "Y"
        End If

        If OptKind1.Checked = True Then
            FSTPRT = "Y"
        End If
    End Sub

    Private Sub CmdPrtA_Click1(sender As Object, e As EventArgs) Handles CmdPrtA.Click
        ' "PLODR" only sets FSTPRT. "MATODR" also forces PRTFORM to "ODPRNT" and prints at once
        ' through PrtKind.
        If Para2 = "PLODR" Then
            FSTPRT = "Y"
        End If
        If Para2 = "MATODR" Then
            FSTPRT = "Y"
            PRTFORM = "ODPRNT"
            PrtKind()
        End If
    End Sub

End Class
