' Builds a payables balance table from one recordset and shows its rows one record at a time in
' text boxes, with paging buttons for a grid. ARBalanceBALL walks Rs33 in "UNIN" index order and
' totals UNINVAMT over each run of consecutive rows that share an UNINVAMTARNO. Rs33out snapshots
' each row into the OMAdoOdrAcntAP* variables, and Rs38Save writes that snapshot and the running
' total MAR01 into Rs38. Zero-total rows are then removed. FieldValueAdd13 loads or clears the
' text boxes from the current Rs38 record, and the two Cmd handlers move PageBeginItem before
' calling DgdARBALLIn.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recreates Txt0 to Txt16 on every call, then fills them from the current Rs38 record when GG
    ''' is "1" or blanks them when GG is "0". Font size and height scale with FontRate and ScrRate,
    ''' so a FontRate of 1.5 gives a 13.5 point font.
    ''' </summary>
    Public Sub FieldValueAdd13()
        Txt0 = New System.Windows.Forms.TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate
        Txt1 = New System.Windows.Forms.TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate
        Txt2 = New System.Windows.Forms.TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate
        Txt3 = New System.Windows.Forms.TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate
        Txt4 = New System.Windows.Forms.TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate
        Txt5 = New System.Windows.Forms.TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate
        Txt6 = New System.Windows.Forms.TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate
        Txt7 = New System.Windows.Forms.TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate
        Txt8 = New System.Windows.Forms.TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate
        Txt9 = New System.Windows.Forms.TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate
        Txt10 = New System.Windows.Forms.TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate
        Txt11 = New System.Windows.Forms.TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate
        Txt12 = New System.Windows.Forms.TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate
        Txt13 = New System.Windows.Forms.TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate
        Txt14 = New System.Windows.Forms.TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate
        Txt15 = New System.Windows.Forms.TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate
        Txt16 = New System.Windows.Forms.TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate
        ' Only ACCT4 and ARDATEPOSINO are checked for DBNull here. The other fields are assigned
        ' directly, so the caller must have Rs38 positioned on a valid record.
        If GG = "1" Then
            If Not IsDBNull(Rs38.Fields("ACCT4").Value) = True Then Txt1.Text = Rs38.Fields("ACCT4").Value Else Txt1.Text = ""
            If Not IsDBNull(Rs38.Fields("ARDATEPOSINO").Value) = True Then Txt0.Text = Rs38.Fields("ARDATEPOSINO").Value Else Txt0.Text = ""
            Txt10.Text = Rs38.Fields("ARDATE").Value
            ' The category label comes from the first two characters of ACCT4. For example, "2211"
            ' gives "22" and the payables label. Any other prefix leaves Txt2 with the empty text
            ' of the box just created.
            If Mid(Rs38.Fields("ACCT4").Value, 1, 2) = "12" Then Txt2.Text = "應收帳款"
            If Mid(Rs38.Fields("ACCT4").Value, 1, 2) = "11" Then Txt2.Text = "銀行存款"
            If Mid(Rs38.Fields("ACCT4").Value, 1, 2) = "22" Then Txt2.Text = "應付帳款"
            Txt9.Text = Rs38.Fields("ARDATEP").Value
            Txt8.Text = Rs38.Fields("ARDATEA").Value
            Txt3.Text = Rs38.Fields("CODE").Value
            Txt4.Text = Rs38.Fields("SNME").Value
            Txt5.Text = Rs38.Fields("PINUMBER").Value
            Txt6.Text = Rs38.Fields("PKNO").Value
            ' The format always gives two decimals with no thousands separator, so 1234.5 shows as
            ' "1234.50".
            Txt7.Text = Format(Rs38.Fields("UNINVAMTAR").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs38.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs38.Fields("ITMREC").Value
            Txt13.Text = Rs38.Fields("WATERNO").Value
            Txt14.Text = Rs38.Fields("WATERITMREC").Value
            Txt15.Text = ""
            Txt16.Text = ""
        End If
        ' A GG value other than "0" or "1" touches no Text property, so the freshly created boxes
        ' stay blank.
        If GG = "0" Then
            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            Txt8.Text = ""
            Txt9.Text = ""
            Txt10.Text = ""
            Txt11.Text = ""
            Txt12.Text = ""
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""
        End If
    End Sub
    Private Sub DgdARBALL01_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DgdARBALL01.MouseClick
    End Sub

    ''' <summary>
    ''' Moves the page start back by up to 15 records, then redraws through DgdARBALLIn. An empty
    ''' grid means there is nothing to page.
    ''' </summary>
    Private Sub CmdARBALL01_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL01.MouseClick
        If DgdARBALL01.Rows.Count = 0 Then Exit Sub
        Rs38.Requery()
        Rs38.Index = "CODEARMO"
        ' Seeking on the current page start gives the loop a position to step back from in
        ' "CODEARMO" order.
        Rs38.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)
        If Rs38.EOF = False Then
            DD = 1
            ' Each step back records that row's PINUMBER as the new start. If the current start is
            ' the 5th record, four steps succeed and the fifth hits BOF. The cursor then returns
            ' to the first record, which becomes the start.
            While DD <= 15
                Rs38.MovePrevious()
                If Rs38.BOF = False Then
                    PageBeginItem = Rs38.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    Rs38.MoveNext()
                    PageBeginItem = Rs38.Fields("PINUMBER").Value
                    DD = 16
                    Exit While
                End If
            End While
        Else
            ' When the current start is no longer found, the page start stays where it was.
            MsgBox("NOT FOUND, NOT CHANGE !")
            PageBeginItem = PageBeginItem
        End If
        DgdARBALLIn()
    End Sub

    ''' <summary>
    ''' Advances to the next page by taking PageEndItem as the new start, but only while the current
    ''' start can still be found in Rs38.
    ''' </summary>
    Private Sub CmdARBALL02_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL02.MouseClick
        If DgdARBALL01.Rows.Count = 0 Then Exit Sub
        Rs38.Requery()
        Rs38.Index = "CODEARMO"
        Rs38.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)
        If Rs38.EOF = False Then
            PageBeginItem = PageEndItem
        Else
            PageBeginItem = PageBeginItem
        End If
        DgdARBALLIn()
    End Sub

    ''' <summary>
    ''' Rebuilds the Rs38 balance rows from Rs33. RsOp38 is the flag that tells whether Rs38 is
    ''' already open.
    ''' </summary>
    Sub ARBalanceBALL()
        If RsOp38 <> "Y" Then Call OpenRs38()
        Rs38delete()

        MAR01 = 0

        Rs33.Requery()
        Rs33.Index = "UNIN"
        If Not (Rs33.EOF And Rs33.BOF) Then
            Rs33.MoveFirst()
            ' Every group written below is sought under this CODE from the first Rs33 row, even if
            ' later rows carry other codes.
            MADOPIMORETLE = Rs33.Fields("CODE").Value
        End If

        ' When Rs33 has no rows, it shows a message and stops before any total is built.
        If Rs33.EOF Or Rs33.BOF Then MsgBox("無此工廠2211應付帳款") : Exit Sub

        KeyDo = ""
        ' This is a control-break loop. The running total MAR01 grows while UNINVAMTARNO repeats,
        ' and one Rs38 row is written when it changes or the data ends. Equal numbers must sit
        ' next to each other in "UNIN" order to form one group.
        While KeyDo <> "N"
            MAR01 = MAR01 + Rs33.Fields("UNINVAMT").Value

            ' The snapshot is taken before MoveNext. This lets the Rs38 row written after a change
            ' describe the group that just ended, not the row now current.
            Call Rs33out()
            If Rs33.EOF And Rs33.BOF Then
                KeyDo = "N"
            Else
                Rs33.MoveNext()
            End If

            ' At the end of the data the last group is flushed. Rows A, A and B with amounts 100,
            ' 50 and 30 write 150 for A when B is reached, then 30 for B here.
            If Rs33.EOF Then
                Rs38.Requery()
                Rs38.Index = "ACCT4"
                Rs38.Seek(New Object() {"2211", MADOPIMORETLE, NMAdoOdrAcntAPCUNINVAMTARNO}, SeekEnum.adSeekFirstEQ)
                If Rs38.EOF Then
                    Rs38.AddNew()
                    ' A new row first gets every field initialized: wide-string fields to "" and
                    ' all others to 0. Rs38Save then overwrites the ones it knows.
                    For I As Integer = 0 To Rs38.Fields.Count - 1
                        If Rs38.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs38.Fields(I).Value = ""
                        Else
                            Rs38.Fields(I).Value = 0
                        End If
                    Next
                    Call Rs38Save()
                    MAR01 = 0
                    KeyDo = "N"
                Else
                    Call Rs38Save()
                    MAR01 = 0
                    KeyDo = "N"
                End If
            Else
                NMAdoOdrAcntAPCCODE = Rs33.Fields("CODE").Value
                NMAdoOdrAcntAPCUNINVAMTARNO = Rs33.Fields("UNINVAMTARNO").Value
                ' The same number as the previous row keeps the total accumulating.
                If Not OMAdoOdrAcntAPCUNINVAMTARNO <> NMAdoOdrAcntAPCUNINVAMTARNO Then
                    KeyDo = ""
                Else
                    Rs38.Requery()
                    Rs38.Index = "ACCT4"
                    ' The seek uses the previous row's number (OM), because the group being closed
                    ' is the one before the current row.
                    Rs38.Seek(New Object() {"2211", MADOPIMORETLE, OMAdoOdrAcntAPCUNINVAMTARNO}, SeekEnum.adSeekFirstEQ)
                    If Rs38.EOF Then
                        Rs38.AddNew()
                        For I As Integer = 0 To Rs38.Fields.Count - 1
                            If Rs38.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs38.Fields(I).Value = ""
                            Else
                                Rs38.Fields(I).Value = 0
                            End If
                        Next
                        Call Rs38Save()
                        MAR01 = 0
                        KeyDo = ""
                    Else
                        Call Rs38Save()
                        MAR01 = 0
                        KeyDo = ""
                    End If
                End If
            End If
        End While
        ' Second pass over Rs38 in "ACCT4" order. It deletes every row whose stored total is 0 and
        ' ends when the cursor reaches EOF or BOF.
        Rs38.Requery()
        Rs38.Index = "ACCT4"
        If Not (Rs38.EOF = True And Rs38.BOF) Then Rs38.MoveFirst()
        KeyDo = ""
        While KeyDo <> "N"
            If Rs38.Fields("UNINVAMTAR").Value = 0 Then
                Rs38.Delete()
                Rs38.Update()
            End If
            If Not (Rs38.EOF = True And Rs38.BOF) Then
                Rs38.MoveNext()
                If Rs38.EOF = True Or Rs38.BOF = True Then
                    KeyDo = "N"
                End If
            End If
        End While
    End Sub
    ''' <summary>
    ''' Writes the last Rs33out snapshot plus MAR01 into the current Rs38 row and commits it with
    ''' Update. Rs38 must already be on the target row, either sought or newly added. Rs33out must
    ''' have run first.
    ''' </summary>
    Sub Rs38Save()
        Rs38.Fields("UNINVAMTAR").Value = MAR01
        Rs38.Fields("CODE").Value = OMAdoOdrAcntAPCCODE
        Rs38.Fields("ACCT4").Value = OMAdoOdrAcntAPCACCT4
        ' Mid is 1-based, so this takes characters 9 to 12 of UNINVAMTARNO. ARDATEPOSI below gets
        ' the same four characters.
        Rs38.Fields("UNINVAMTARFOUR").Value = Mid(OMAdoOdrAcntAPCUNINVAMTARNO, 9, 4)
        Rs38.Fields("UNINVAMTARNO").Value = OMAdoOdrAcntAPCUNINVAMTARNO
        Rs38.Fields("ARDATE").Value = OMAdoOdrAcntAPCARDATE
        Rs38.Fields("ARDATEPOSI").Value = Mid(OMAdoOdrAcntAPCUNINVAMTARNO, 9, 4)
        Rs38.Fields("ARDATEPOSINO").Value = OMAdoOdrAcntAPCUNINVAMTARNO
        Rs38.Fields("ARDATEPOSILI").Value = OMAdoOdrAcntAPCARDATEPOSILI
        Rs38.Fields("ARDATEP").Value = OMAdoOdrAcntAPCARDATEP
        Rs38.Fields("ARDATEA").Value = OMAdoOdrAcntAPCARDATEA
        Rs38.Fields("NRNO").Value = OMAdoOdrAcntAPCNRNO
        Rs38.Fields("CODE").Value = OMAdoOdrAcntAPCCODE
        Rs38.Fields("SNME").Value = OMAdoOdrAcntAPCSNME
        Rs38.Fields("PINUMBER").Value = OMAdoOdrAcntAPCPINUMBER
        Rs38.Fields("ODRNBR").Value = OMAdoOdrAcntAPCODRNBR
        Rs38.Fields("PKNO").Value = OMAdoOdrAcntAPCPKNO
        Rs38.Fields("ITMREC").Value = OMAdoOdrAcntAPITMREC
        Rs38.Fields("WATERNO").Value = OMAdoOdrAcntAPWATERNO
        Rs38.Fields("WATERNO8").Value = OMAdoOdrAcntAPWATERNO8
        Rs38.Fields("WATERITMREC").Value = OMAdoOdrAcntAPWATERITMREC
        Rs38.Update()
    End Sub

    ''' <summary>
    ''' Copies the current Rs33 row into the OMAdoOdrAcntAP* variables so the values survive after
    ''' ARBalanceBALL moves Rs33 forward. It also derives the two four-character pieces from
    ''' positions 9 to 12.
    ''' </summary>
    Sub Rs33out()
        OMAdoOdrAcntAPCCODE = Rs33.Fields("CODE").Value
        OMAdoOdrAcntAPCACCT4 = Rs33.Fields("ACCT4").Value
        OMAdoOdrAcntAPCUNINVAMTARFOUR = Mid(Rs33.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntAPCUNINVAMTARNO = Rs33.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntAPCARDATE = Rs33.Fields("ARDATE").Value
        OMAdoOdrAcntAPCARDATEPOSI = Mid(Rs33.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntAPCARDATEPOSINO = Rs33.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntAPCARDATEPOSILI = Rs33.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntAPCARDATEP = Rs33.Fields("ARDATEP").Value
        OMAdoOdrAcntAPCARDATEA = Rs33.Fields("ARDATEA").Value
        OMAdoOdrAcntAPCNRNO = Rs33.Fields("NRNO").Value
        OMAdoOdrAcntAPCCODE = Rs33.Fields("CODE").Value
        OMAdoOdrAcntAPCSNME = Rs33.Fields("SNME").Value
        OMAdoOdrAcntAPCPINUMBER = Rs33.Fields("PINUMBER").Value
        OMAdoOdrAcntAPCODRNBR = Rs33.Fields("ODRNBR").Value
        OMAdoOdrAcntAPCPKNO = Rs33.Fields("PKNO").Value
        OMAdoOdrAcntAPITMREC = Rs33.Fields("ITMREC").Value
        OMAdoOdrAcntAPWATERNO = Rs33.Fields("WATERNO").Value
        OMAdoOdrAcntAPWATERNO8 = Rs33.Fields("WATERNO8").Value
        OMAdoOdrAcntAPWATERITMREC = Rs33.Fields("WATERITMREC").Value
    End Sub

End Class
