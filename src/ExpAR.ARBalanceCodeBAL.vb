' Builds per-customer receivable totals for account 1211 in a summary recordset, and lets a grid
' page through those totals. ARBalanceCodeBAL walks the detail recordset Rs18 in ACCT4 index order
' and adds up UNINVAMTAR for each run of rows with the same CODE. When the customer changes or the
' data ends, it writes one summary row into Rs19. RS18out and RS19Save share the OM* form fields:
' the first captures the current detail row and the second copies it, with the running total
' MAR02, into the current Rs19 row. Zero-total summary rows are then deleted, and the two page
' buttons move PageBeginItemCodeBal through Rs19 before the grid is reloaded.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

#Region "SUBREGIONEARBALANCE CODE 應收客戶結帳(1211應收帳款）"

    Sub ARBalanceCodeBAL()
        '建立客戶群 
        '計算總客戶金額
        If RsOp18 = "Y" Then
        Else
            ' The RsOp18/RsOp19 flags show whether each recordset is already open, so a second
            ' call does not reopen it.
            OpenRS18()
        End If
        If RsOp19 = "Y" Then
        Else
            OpenRS19()
        End If

        ' RS19delete runs before the summary is rebuilt from the detail rows.
        RS19delete()

        MAR02 = 0
        Rs18.Requery()
        Rs18.Index = "ACCT4"
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveFirst()
            ' MADOPIMORETLE holds the customer whose rows are being added up, starting with the
            ' first row in ACCT4 order.
            MADOPIMORETLE = Rs18.Fields("CODE").Value
        End If
        If Rs18.EOF = True Or Rs18.Bof = True Then
            MsgBox("無此客戶1211應收帳款")
        Else
            KeyDo = ""
            Do While Not KeyDo = "N"
                ' Example: rows A 100, A 50, B 30 give MAR02 = 150 when B is reached; A's record
                ' is saved with 150, then B's is saved with 30 at end of data.
                MAR02 = MAR02 + Rs18.Fields("UNINVAMTAR").Value
                ' Captures the row just added so the customer's summary takes its descriptive
                ' fields from its last detail row.
                RS18out()
                If Rs18.EOF And Rs18.BOF Then
                    KeyDo = "N"
                Else
                    Rs18.MoveNext()
                End If
                '下一筆為檔尾
                If Rs18.EOF Then
                    Rs19.Requery()
                    Rs19.Index = "ACCT4"
                    ' Looks for an existing 1211 summary row for this customer; if there is none,
                    ' a new row is added and filled with defaults.
                    Rs19.Seek(New Object() {"1211", MADOPIMORETLE}, SeekEnum.adSeekFirstEQ)
                    If Rs19.EOF Then
                        Rs19.AddNew()
                        For I As Integer = 0 To Rs19.Fields.Count - 1
                            ' Type 202 is adVarWChar, so text fields start empty and all other
                            ' fields start at zero.
                            If Rs19.Fields(I).Type = 202 Then
                                Rs19.Fields(I).Value = ""
                            Else
                                Rs19.Fields(I).Value = 0
                            End If
                        Next
                        RS19Save()
                        MAR02 = 0
                        KeyDo = "N"
                    Else
                        ' A matching row is overwritten with the new total, not added to.
                        RS19Save()
                        MAR02 = 0
                        KeyDo = "N"
                    End If

                Else
                    NMAdoOdrAcntARCCODE = Rs18.Fields("CODE").Value
                    NMAdoOdrAcntARCUNINVAMTARNO = Rs18.Fields("UNINVAMTARNO").Value
                    ' Same customer: keep adding; RS18out has not yet been called for this new
                    ' row.
                    If MADOPIMORETLE = NMAdoOdrAcntARCCODE Then
                        KeyDo = ""
                    Else
                        '若客戶有變及打一筆
                        Rs19.Requery()
                        Rs19.Index = "ACCT4"
                        Rs19.Seek(New Object() {"1211", MADOPIMORETLE}, SeekEnum.adSeekFirstEQ)
                        If Rs19.EOF Then
                            Rs19.AddNew()
                            For I As Integer = 0 To Rs19.Fields.Count - 1
                                If Rs19.Fields(I).Type = 202 Then
                                    Rs19.Fields(I).Value = ""
                                Else
                                    Rs19.Fields(I).Value = 0
                                End If
                            Next
                            ' The OM* values still describe the previous customer's last row, so
                            ' the record saved belongs to the customer that just ended.
                            RS19Save()
                            MAR02 = 0
                            ' Switch to the new customer only after the old total is saved and
                            ' MAR02 is cleared.
                            MADOPIMORETLE = Rs18.Fields("CODE").Value
                            KeyDo = ""
                        Else
                            RS19Save()
                            MAR02 = 0
                            MADOPIMORETLE = Rs18.Fields("CODE").Value
                            KeyDo = ""
                        End If
                    End If
                End If
            Loop
            '已結帳應收帳款
            Rs19.Requery()
            Rs19.Index = "ACCT4"
            If Rs19.EOF And Rs19.BOF Then
            Else
                Rs19.MoveFirst()
            End If
            KeyDo = ""
            Do While Not KeyDo = "N"
                ' Customers whose total came to zero are removed from the summary.
                If CDbl(Rs19.Fields("UNINVAMTAR").Value) = 0 Then
                    Rs19.Delete(AffectEnum.adAffectCurrent)
                    Rs19.Update()
                Else
                End If
                If Rs19.EOF And Rs19.BOF Then
                Else
                    Rs19.MoveNext()
                    '下一筆為檔尾
                    If Rs19.EOF Or Rs19.BOF Then
                        ' The loop ends once MoveNext passes the last remaining record.
                        KeyDo = "N"
                    End If
                End If
            Loop

        End If
    End Sub
#End Region
#Region "SUBREGIONREADN18 列印科目減額紀錄 帳戶文字檔  "
    ''' <summary>
    ''' Copies every field of the current Rs18 row into form-level OM* variables for RS19Save to use
    ''' later.
    ''' </summary>
    Sub RS18out()
        OMAdoOdrAcntARCCODE = Rs18.Fields("CODE").Value
        OMAdoOdrAcntARCACCT4 = Rs18.Fields("ACCT4").Value
        ' Mid is 1-based, so this takes four characters starting at the ninth; a shorter value
        ' gives fewer or none.
        OMAdoOdrAcntARCUNINVAMTARFOUR = Mid(Rs18.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntARCUNINVAMTARNO = Rs18.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntARCARDATE = Rs18.Fields("ARDATE").Value
        OMAdoOdrAcntARCARDATEPOSI = Mid(Rs18.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntARCARDATEPOSINO = Rs18.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntARCARDATEPOSILI = Rs18.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntARCARDATEP = Rs18.Fields("ARDATEP").Value
        OMAdoOdrAcntARCARDATEA = Rs18.Fields("ARDATEA").Value
        OMAdoOdrAcntARCNRNO = Rs18.Fields("NRNO").Value
        OMAdoOdrAcntARCCODE = Rs18.Fields("CODE").Value
        OMAdoOdrAcntARCSNME = Rs18.Fields("SNME").Value
        OMAdoOdrAcntARCPINUMBER = Rs18.Fields("PINUMBER").Value
        OMAdoOdrAcntARCODRNBR = Rs18.Fields("ODRNBR").Value
        OMAdoOdrAcntARCPKNO = Rs18.Fields("PKNO").Value
        OMAdoOdrAcntARITMREC = Rs18.Fields("ITMREC").Value
        OMAdoOdrAcntARWATERNO = Rs18.Fields("WATERNO").Value
        OMAdoOdrAcntARWATERNO8 = Rs18.Fields("WATERNO8").Value
        OMAdoOdrAcntARWATERITMREC = Rs18.Fields("WATERITMREC").Value
    End Sub
#End Region
#Region "SUBREGIONRS19SAVE 列印科目減額紀錄 帳戶文字檔 "
    ''' <summary>
    ''' Writes the accumulated total MAR02 and the captured OM* fields into whichever Rs19 row is
    ''' current (new or sought), then commits with Update.
    ''' </summary>
    Sub RS19Save()
        Rs19.Fields("UNINVAMTAR").Value = MAR02
        Rs19.Fields("CODE").Value = OMAdoOdrAcntARCCODE
        Rs19.Fields("ACCT4").Value = OMAdoOdrAcntARCACCT4
        Rs19.Fields("UNINVAMTARFOUR").Value = Mid(OMAdoOdrAcntARCUNINVAMTARNO, 9, 4)
        Rs19.Fields("UNINVAMTARNO").Value = OMAdoOdrAcntARCUNINVAMTARNO
        Rs19.Fields("ARDATE").Value = OMAdoOdrAcntARCARDATE
        Rs19.Fields("ARDATEPOSI").Value = Mid(OMAdoOdrAcntARCUNINVAMTARNO, 9, 4)
        Rs19.Fields("ARDATEPOSINO").Value = OMAdoOdrAcntARCUNINVAMTARNO
        Rs19.Fields("ARDATEPOSILI").Value = OMAdoOdrAcntARCARDATEPOSILI
        Rs19.Fields("ARDATEP").Value = OMAdoOdrAcntARCARDATEP
        Rs19.Fields("ARDATEA").Value = OMAdoOdrAcntARCARDATEA
        Rs19.Fields("NRNO").Value = OMAdoOdrAcntARCNRNO
        Rs19.Fields("CODE").Value = OMAdoOdrAcntARCCODE
        Rs19.Fields("SNME").Value = OMAdoOdrAcntARCSNME
        Rs19.Fields("PINUMBER").Value = OMAdoOdrAcntARCPINUMBER
        Rs19.Fields("ODRNBR").Value = OMAdoOdrAcntARCODRNBR
        Rs19.Fields("PKNO").Value = OMAdoOdrAcntARCPKNO
        Rs19.Fields("ITMREC").Value = OMAdoOdrAcntARITMREC
        Rs19.Fields("WATERNO").Value = OMAdoOdrAcntARWATERNO
        Rs19.Fields("WATERNO8").Value = OMAdoOdrAcntARWATERNO8
        Rs19.Fields("WATERITMREC").Value = OMAdoOdrAcntARWATERITMREC
        Rs19.Update()
    End Sub
#End Region

    Private Sub CmdARBALL06_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL06.MouseClick '上頁
        ' An empty grid means there is nothing to page.
        If DgdARBALL02.Rows.Count = 0 Then Exit Sub
        Rs19.Requery()
        Rs19.Index = "ACCT4"
        Rs19.Seek(New Object() {"1211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)
        If Not Rs19.EOF Then
            DD = 1
            ' Moves back up to 15 records from the current page start. Example: starting at record
            ' 20 gives record 5; starting at record 3, the third step hits BOF and MoveNext puts
            ' the start back at record 1.
            Do While DD <= 15
                Rs19.MovePrevious()
                If Not Rs19.BOF Then
                    PageBeginItemCodeBal = Rs19.Fields("CODE").Value
                    DD = DD + 1
                Else
                    Rs19.MoveNext()
                    PageBeginItemCodeBal = Rs19.Fields("CODE").Value
                    DD = 16
                    Exit Do
                End If
            Loop
        Else
            MsgBox("NOT FOUND, NOT CHANGE !")
            ' If the page start is not found, the start stays as it was and the grid reloads the
            ' same page.
            PageBeginItemCodeBal = PageBeginItemCodeBal
        End If
        DgdARCodeBALIn()
    End Sub 'Balance
    Private Sub CmdARBALL07_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdARBALL07.MouseClick '下頁
        If DgdARBALL02.Rows.Count = 0 Then Exit Sub
        Rs19.Requery()
        Rs19.Index = "ACCT4"
        Rs19.Seek(New Object() {"1211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)
        If Not Rs19.EOF Then
            ' The next page begins at PageEndItemCodeBal, which must already hold the last code
            ' shown on the grid.
            PageBeginItemCodeBal = PageEndItemCodeBal
        Else
            PageBeginItemCodeBal = PageBeginItemCodeBal
        End If
        DgdARCodeBALIn()
    End Sub 'BALANCE
End Class
