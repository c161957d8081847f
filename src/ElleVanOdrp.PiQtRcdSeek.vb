' Looks up one order record by the number typed in TxtNbr0, loads its values into module fields
' and form text boxes, and prepares letterhead strings before handing off to printing. The search
' seeks in Rs2, writes defaults into null columns and saves them, then loads ten pairs of mark
' lines, taking the first line of each pair from Rs21 (found by PI number) when PUMRK is blank.
' Rs8 is then sought by the customer code in Text50 to fill the company fields. Radio handlers
' keep option pairs exclusive, and the print buttons set FSTPRT, and for one parameter PRTFORM,
' before PrtKind.
Imports ADODB

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Dim FSTPRT As Object
    ''' <summary>
    ''' Holds ODRNBR of the record last found by PiQtRcdSeek.
    ''' </summary>
    Dim MODR As String
    ''' <summary>
    ''' Company header strings from Rs8: all empty when the code in Text50 has no match, otherwise
    ''' TEL, FAX and E-MAIL carry their label prefixes.
    ''' </summary>
    Dim OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL As String

    Sub PiQtRcdSeek()                            '指定搜尋
        ' Does nothing unless TxtR1Show is "ODQTRCD".
        If TxtR1Show = "ODQTRCD" Then
            ' Seek uses the index Rs2 already has; adSeekFirstEQ stops on the first matching row
            ' and leaves EOF true when none matches.
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                PINO = Rs2.Fields("PINUMBER").Value
                MCSODR = Rs2.Fields("CSODR").Value
                MODR = Rs2.Fields("ODRNBR").Value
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
                ' ADO type 202 is variable-length Unicode text and 7 is a date, so each null
                ' becomes "", today, or 0.
                For i = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(i).Value) Then
                        If Rs2.Fields(i).Type = 202 Then          'string
                            Rs2.Fields(i).Value = ""
                        Else
                            If Rs2.Fields(i).Type = 7 Then           'date/time
                                Rs2.Fields(i).Value = Today
                            Else
                                Rs2.Fields(i).Value = 0                 'integer/double
                            End If
                        End If
                    End If
                Next
                ' Update writes these defaults into the table, so every later read of this row,
                ' including the IsDBNull checks below, sees filled values.
                Rs2.Update()
                ' 舊有資料增加欄位  update 成有內容值 
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If

                ' 12/30/1899 is the zero point of the OLE date type, so a date stored as zero is
                ' treated like a null and replaced by today.
                If IsDBNull(Rs2.Fields("ODRDTE").Value) = False And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    Text80.Text = Rs2.Fields("ODRDTE").Value
                Else
                    Text80.Text = Today
                End If
                If IsDBNull(Rs2.Fields("DELDTE").Value) = False And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                    Text81.Text = Rs2.Fields("DELDTE").Value
                Else
                    ' With no valid delivery date the default is 30 days after today.
                    Text81.Text = Today().AddDays(30)
                End If


                ' Blank PUMRK sends the mark lines through Rs21; the Requery comes before setting
                ' the index and seeking so the seek sees current rows.
                If Trim(MPUMK) = "" Then
                    Rs21.Requery()
                    Rs21.Index = "SNME"                       '由索引找資料
                    Rs21.Seek(PINO, SeekEnum.adSeekFirstEQ)       '以單號查資料

                    If Rs21.EOF = False Then
                        ' i runs 2 to 11, so Format(i - 1, "##") gives suffixes 1 to 10; e.g. i =
                        ' 3 puts SHMK2 into Text83 and SDMK2 into Text813.
                        For i = 2 To 11
                            SHMRK = "SHMK" & Format(i - 1, "##")
                            SDMRK = "SDMK" & Format(i - 1, "##")
                            If Not IsDBNull(Rs21.Fields(SHMRK).Value) Then
                                Me.Controls("Text8" & i).Text = Rs21.Fields(SHMRK).Value
                            Else
                                Me.Controls("Text8" & i).Text = ""
                            End If
                            If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                                Me.Controls("Text8" & i + 10).Text = Rs2.Fields(SDMRK).Value
                            Else
                                Me.Controls("Text8" & i + 10).Text = ""
                            End If
                        Next
                    Else
                        ' No Rs21 row for PINO: both mark sets come from the order record itself.
                        For i = 2 To 11
                            SHMRK = "SHMK" & Format(i - 1, "##")
                            SDMRK = "SDMK" & Format(i - 1, "##")
                            If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                                Me.Controls("Text8" & i).Text = Rs2.Fields(SHMRK).Value
                            Else
                                Me.Controls("Text8" & i).Text = ""
                            End If
                            If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                                Me.Controls("Text8" & i + 10).Text = Rs2.Fields(SDMRK).Value
                            Else
                                Me.Controls("Text8" & i + 10).Text = ""
                            End If
                        Next
                    End If
                Else
                    For i = 2 To 11
                        SHMRK = "SHMK" & Format(i - 1, "##")
                        SDMRK = "SDMK" & Format(i - 1, "##")
                        If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                            Me.Controls("Text8" & i).Text = Rs2.Fields(SHMRK).Value
                        Else
                            Me.Controls("Text8" & i).Text = ""
                        End If
                        If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                            Me.Controls("Text8" & i + 10).Text = Rs2.Fields(SDMRK).Value
                        Else
                            Me.Controls("Text8" & i + 10).Text = ""
                        End If
                    Next
                End If

                ' The recordset is opened and requeried before Index is set, because Seek needs
                ' both an open recordset and an index.
                OpenRs8()
                Rs8.Requery()
                Rs8.Index = "CODE" ' 由索引找資料
                Rs8.Seek(Text50.Text, SeekEnum.adSeekFirstEQ) '以客戶代號找公司名
                If Rs8.EOF = True Then
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                Else
                    ' Trim strips the padding of fixed-width columns before the text goes into
                    ' header lines.
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value)
                    OURADD2 = Trim(Rs8.Fields("ADD2").Value)
                    OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                    OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                    OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                End If
                ' "FALST" leaves printing out; any other PRTFORM value goes to PrtKind.
                If PRTFORM = "FALST" Then               '報表

                Else
                    PrtKind()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The two kind options are kept exclusive by hand: each click checks one and clears the other.
    ''' </summary>
    Private Sub Optkind1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind1.Click
        OptKind1.Checked = True
        OptKind2.Checked = False
    End Sub

    Private Sub OptOkind2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind2.Click
        OptKind2.Checked = True
        OptKind1.Checked = False
    End Sub

    ''' <summary>
    ''' OptOmk1 stays selected only when the last searched record has PUMRK "P"; any other value
    ''' flips the choice back to OptOmk2.
    ''' </summary>
    Private Sub OptOmk1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk1.Click
        If MPUMK <> "P" Then
            OptOmk1.Checked = False
            OptOmk2.Checked = True
        Else
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If
    End Sub

    Private Sub OptOmk2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk2.Click
        OptOmk2.Checked = True
        OptOmk1.Checked = False
    End Sub

    ''' <summary>
    ''' Only sets its own button; the partner option is not cleared here.
    ''' </summary>
    Private Sub Optacnt1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt1.Click
        OptAcnt1.Checked = True
    End Sub
    Private Sub Optacnt2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt2.Click
        OptAcnt2.Checked = True
    End Sub

    Private Sub CmdPrt_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrt.Click
        ' FSTPRT becomes "Y" when kind 0 or kind 1 is checked; otherwise it keeps its earlier
        ' value.
        If OptKind0.Checked Then FSTPRT = "Y"
        If OptKind1.Checked Then FSTPRT = "Y"
    End Sub

    Private Sub CmdPrtA_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtA.Click
        If Para2 = "PLODR" Then FSTPRT = "Y"
        ' For "MATODR", PRTFORM is set to "ODPRNT" first so that PrtKind runs with that form
        ' value; "PLODR" only sets the flag.
        If Para2 = "MATODR" Then
            FSTPRT = "Y"
            PRTFORM = "ODPRNT"

            PrtKind()
        End If


    End Sub
End Class
