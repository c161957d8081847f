' Builds per-receivable balance rows in the Rs18 recordset from the detail rows in Rs13, then lets
' the form page through and show them. ARBalanceBALL walks Rs13 in UNIN index order and sums
' UNINVAMT into MAR01 until UNINVAMTARNO changes. At each change, and at the end, it uses the
' fields RS13out copied and RS18Save to write one Rs18 row, then deletes Rs18 rows whose total is
' zero. The two command handlers move PageBeginItem backward or forward on the CODEARMO index,
' keyed by the customer code in MADOPIMORETLE, before DgdARBALLIn is called. FieldValueAdd13
' creates a fresh set of text boxes and fills them from the current Rs18 row or blanks them,
' depending on GG.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    '66/03/31
    Public Sub FieldValueAdd13()  'TextBox 

        ' Each of the seventeen boxes Txt0 to Txt16 is replaced with a new instance, so earlier
        ' boxes and their text are dropped from these fields; font size and height scale with
        ' FontRate and ScrRate, e.g. FontRate 1.5 gives a 13.5-point font.
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", FontRate * 9)
        Txt0.Height = ScrRate * 400

        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", FontRate * 9)
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", FontRate * 9)
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", FontRate * 9)
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", FontRate * 9)
        Txt4.Height = ScrRate * 400

        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", FontRate * 9)
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", FontRate * 9)
        Txt6.Height = ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", FontRate * 9)
        Txt7.Height = ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", FontRate * 9)
        Txt8.Height = ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", FontRate * 9)
        Txt9.Height = ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", FontRate * 9)
        Txt10.Height = ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", FontRate * 9)
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", FontRate * 9)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", FontRate * 9)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", FontRate * 9)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", FontRate * 9)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", FontRate * 9)
        Txt16.Height = ScrRate * 400

        ' With GG "1" the boxes mirror the record Rs18 is currently positioned on, so the caller
        ' must position Rs18 first; only ACCT4 and ARDATEPOSINO are checked for DBNull here.
        If GG = "1" Then
            If Not IsDBNull(Rs18.Fields("ACCT4")) Then
                Txt1.Text = Rs18.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If

            If Not IsDBNull(Rs18.Fields("ARDATEPOSINO")) Then
                Txt0.Text = Rs18.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If

            Txt10.Text = Rs18.Fields("ARDATE").Value
            ' The first two characters of ACCT4 choose the label: prefixes "12" and "11" each set
            ' their own fixed text, and any other prefix leaves Txt2 empty.
            If Mid(Rs18.Fields("ACCT4").Value, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Rs18.Fields("ACCT4").Value, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If
            End If

            Txt9.Text = Rs18.Fields("ARDATEP").Value
            Txt8.Text = Rs18.Fields("ARDATEA").Value
            Txt3.Text = Rs18.Fields("CODE").Value
            Txt4.Text = Rs18.Fields("SNME").Value
            Txt5.Text = Rs18.Fields("PINUMBER").Value
            Txt6.Text = Rs18.Fields("PKNO").Value
            ' The format gives two decimals and at least one integer digit, e.g. 1234.5 shows as
            ' "1234.50" and 0.5 as "0.50"; right alignment lines amounts up.
            Txt7.Text = Format(Rs18.Fields("UNINVAMTAR").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right

            Txt11.Text = Rs18.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs18.Fields("ITMREC").Value
            Txt13.Text = Rs18.Fields("WATERNO").Value
            Txt14.Text = Rs18.Fields("WATERITMREC").Value

            Txt15.Text = ""
            Txt16.Text = ""
        End If

        ' GG "0" blanks every box; any other GG value leaves the new boxes at their empty default
        ' text.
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

    Private Sub DgdARBALL01_MouseClick(sender As Object, e As MouseEventArgs) Handles DgdARBALL01.MouseClick

    End Sub

    ''' <summary>
    ''' Pages backward by finding the current first item (customer MADOPIMORETLE, PageBeginItem) on
    ''' the CODEARMO index and stepping back up to 15 records; nothing happens when the grid has no
    ''' rows.
    ''' </summary>
    Private Sub CmdARBALL01_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBALL01.MouseClick

        If DgdARBALL01.Rows.Count = 0 Then
        Else

            ' Requery refreshes Rs18 before the seek, so rows added or deleted since it was opened
            ' are taken into account.
            Rs18.Requery()
            Rs18.Index = "CODEARMO"
            Rs18.Seek(New Object() {MADOPIMORETLE, PageBeginItem})

            If Not Rs18.EOF Then
                DD = 1
                ' DD counts successful steps from 1 to 15. Example: starting at the 5th record,
                ' four MovePrevious calls succeed, the fifth lands on BOF, MoveNext returns to the
                ' 1st record and its PINUMBER becomes the page start.
                Do While DD <= 15
                    Rs18.MovePrevious()

                    If Not Rs18.BOF Then
                        PageBeginItem = Rs18.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs18.MoveNext()
                        PageBeginItem = Rs18.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' On a failed seek PageBeginItem is left as it was, and the grid is still reloaded
                ' below.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            Call DgdARBALLIn()

        End If

    End Sub

    ''' <summary>
    ''' Pages forward: if the current first item is still found, the next page starts at
    ''' PageEndItem; otherwise PageBeginItem is kept, with no message.
    ''' </summary>
    Private Sub CmdARBALL02_MouseClick(sender As Object, e As MouseEventArgs) Handles CmdARBALL02.MouseClick

        If DgdARBALL01.Rows.Count = 0 Then
        Else

            Rs18.Requery()
            Rs18.Index = "CODEARMO"
            Rs18.Seek(New Object() {MADOPIMORETLE, PageBeginItem})

            If Not Rs18.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If

            Call DgdARBALLIn()

        End If

    End Sub


    '105/06/29 Modi A to A與AR的對內帳款分開 Add   --用客戶(代付款人+代收款人)+兩者+編號
    Public Sub ARBalanceBALL()
        '先清除Rs18內容
        If RsOp18 = "Y" Then

        Else    '104/06/02 Add
            ' Rs18 is opened only when RsOp18 is not "Y"; RS18delete runs in both cases.
            Call OpenRS18()
        End If

        Call RS18delete()

        ' MAR01 accumulates UNINVAMT for the current group of Rs13 rows and is reset to 0 after
        ' each group is written.
        MAR01 = 0
        '檢查需加減的客戶編號與編號是那些與基礎資料不同
        Rs13.Requery()

        '104/10/13 modi ACCT,CODE為文字不可(-1,1)
        Rs13.Index = "UNIN"
        If Rs13.EOF And Rs13.BOF Then

        Else
            Rs13.MoveFirst()
            ' The customer code of the first Rs13 row in UNIN order becomes the second key part
            ' for every Rs18 seek below and for the paging handlers.
            MADOPIMORETLE = Rs13.Fields("CODE").Value
        End If

        '104/10/13 modi 增Rs13.BOF判斷
        If Rs13.EOF Or Rs13.BOF Then
            MsgBox("無此客戶1211應收帳款")  '104/12/09 Add
        Else
            '需更改檔案内容多餘客戶帳款資料  
            KeyDo = ""

            ' Control-break loop: rows with the same UNINVAMTARNO must be adjacent in UNIN order
            ' to get one total. Example: numbers A, A, B with amounts 100, 50, 30 write A = 150
            ' when B is reached and B = 30 at EOF.
            Do While KeyDo <> "N"

                MAR01 = MAR01 + Rs13.Fields("UNINVAMT").Value
                ' RS13out must run before MoveNext, because RS18Save later writes the copies of
                ' the row that closed the group, not of the row the cursor moves to.
                Call RS13out()

                '104/10/13 Modi 增Rs13.BOF just same Ex and Im EOF BOF
                If Rs13.EOF And Rs13.BOF Then
                    KeyDo = "N"
                Else
                    Rs13.MoveNext()
                End If

                ' At EOF the last group is written using NMAdoOdrAcntARCUNINVAMTARNO, the number
                ' of the last row reached by MoveNext.
                If Rs13.EOF Then
                    '=============rs18 non kind
                    Rs18.Requery()
                    Rs18.Index = "ACCT4"

                    Rs18.Seek(New Object() {"1211", MADOPIMORETLE, NMAdoOdrAcntARCUNINVAMTARNO})

                    If Rs18.EOF Then
                        ' A missing balance row is added and prefilled: type 202 (ADO adVarWChar)
                        ' fields get "" and all others 0, so RS18Save only overwrites the columns
                        ' it knows.
                        Rs18.AddNew()
                        '清所有空白
                        For I As Integer = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(I).Type = 202 Then
                                Rs18.Fields(I).Value = ""
                            Else
                                Rs18.Fields(I).Value = 0
                            End If
                        Next

                        Call RS18Save()
                        MAR01 = 0
                        KeyDo = "N"

                    Else

                        ' An existing row is overwritten in place: the new total replaces
                        ' UNINVAMTAR rather than being added to it.
                        Call RS18Save()
                        MAR01 = 0
                        KeyDo = "N"

                    End If
                Else    '104/10/19 modi

                    NMAdoOdrAcntARCCODE = Rs13.Fields("CODE").Value
                    NMAdoOdrAcntARCUNINVAMTARNO = Rs13.Fields("UNINVAMTARNO").Value  '依付款人
                    ' The same number as the row just summed means the group continues, and MAR01
                    ' keeps growing on the next pass.
                    If OMAdoOdrAcntARCUNINVAMTARNO = NMAdoOdrAcntARCUNINVAMTARNO Then
                        KeyDo = ""
                    Else

                        '=============rs18 non kind
                        Rs18.Requery()
                        Rs18.Index = "ACCT4"
                        ' The seek uses the OM number, i.e. the group that just ended, not the new
                        ' row's number.
                        Rs18.Seek(New Object() {"1211", MADOPIMORETLE, OMAdoOdrAcntARCUNINVAMTARNO})

                        If Rs18.EOF Then

                            Rs18.AddNew()
                            '清所有空白
                            For I As Integer = 0 To Rs18.Fields.Count - 1
                                If Rs18.Fields(I).Type = 202 Then
                                    Rs18.Fields(I).Value = ""
                                Else
                                    Rs18.Fields(I).Value = 0
                                End If
                            Next

                            Call RS18Save()

                            MAR01 = 0
                            KeyDo = ""

                        Else

                            Call RS18Save()

                            MAR01 = 0


                            KeyDo = ""
                        End If
                    End If
                End If
            Loop

            '主檔多餘資料刪除
            Rs18.Requery()
            Rs18.Index = "ACCT4"
            If Rs18.EOF And Rs18.BOF Then

            Else
                Rs18.MoveFirst()
            End If

            KeyDo = ""
            Do While KeyDo <> "N"

                If CDbl(Rs18.Fields("UNINVAMTAR").Value) = 0 Then
                    Rs18.Delete(ADODB.AffectEnum.adAffectCurrent)
                    Rs18.Update()
                Else
                End If
                If Rs18.EOF And Rs18.BOF Then

                Else
                    ' After a delete ADO keeps the deleted row current, so MoveNext advances to
                    ' the next one; the loop stops once MoveNext reaches EOF.
                    Rs18.MoveNext()
                    If Rs18.EOF Or Rs18.BOF Then
                        KeyDo = "N"
                    End If
                End If
            Loop
        End If
    End Sub

    'Rs18 Save
    Public Sub RS18Save()
        ' Writes the group total and the copied Rs13 values into whichever Rs18 row is current,
        ' new or found, and commits it with Update.
        Rs18.Fields("UNINVAMTAR").Value = MAR01
        Rs18.Fields("CODE").Value = OMAdoOdrAcntARCCODE
        Rs18.Fields("ACCT4").Value = OMAdoOdrAcntARCACCT4
        ' Mid is 1-based, so this takes characters 9 to 12, e.g. the last four of a 12-character
        ' number; a shorter number gives a shorter or empty string. ARDATEPOSI gets the same
        ' substring and ARDATEPOSINO the same full number.
        Rs18.Fields("UNINVAMTARFOUR").Value = Mid(OMAdoOdrAcntARCUNINVAMTARNO, 9, 4)
        Rs18.Fields("UNINVAMTARNO").Value = OMAdoOdrAcntARCUNINVAMTARNO

        Rs18.Fields("ARDATE").Value = OMAdoOdrAcntARCARDATE
        Rs18.Fields("ARDATEPOSI").Value = Mid(OMAdoOdrAcntARCUNINVAMTARNO, 9, 4)
        Rs18.Fields("ARDATEPOSINO").Value = OMAdoOdrAcntARCUNINVAMTARNO
        Rs18.Fields("ARDATEPOSILI").Value = OMAdoOdrAcntARCARDATEPOSILI
        Rs18.Fields("ARDATEP").Value = OMAdoOdrAcntARCARDATEP
        Rs18.Fields("ARDATEA").Value = OMAdoOdrAcntARCARDATEA
        Rs18.Fields("NRNO").Value = OMAdoOdrAcntARCNRNO
        Rs18.Fields("CODE").Value = OMAdoOdrAcntARCCODE
        Rs18.Fields("SNME").Value = OMAdoOdrAcntARCSNME
        Rs18.Fields("PINUMBER").Value = OMAdoOdrAcntARCPINUMBER
        Rs18.Fields("ODRNBR").Value = OMAdoOdrAcntARCODRNBR
        Rs18.Fields("PKNO").Value = OMAdoOdrAcntARCPKNO
        Rs18.Fields("ITMREC").Value = OMAdoOdrAcntARITMREC
        Rs18.Fields("WATERNO").Value = OMAdoOdrAcntARWATERNO
        Rs18.Fields("WATERNO8").Value = OMAdoOdrAcntARWATERNO8
        Rs18.Fields("WATERITMREC").Value = OMAdoOdrAcntARWATERITMREC
        Rs18.Update()

    End Sub

    'Rs13 av var
    Public Sub RS13out()

        ' Copies the current Rs13 row into form-level fields so the values survive after the
        ' cursor moves; RS18Save reads these. UNINVAMTARFOUR and ARDATEPOSI are characters 9 to 12
        ' of their source numbers.
        OMAdoOdrAcntARCCODE = Rs13.Fields("CODE").Value
        OMAdoOdrAcntARCACCT4 = Rs13.Fields("ACCT4").Value
        OMAdoOdrAcntARCUNINVAMTARFOUR = Mid(Rs13.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntARCUNINVAMTARNO = Rs13.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntARCARDATE = Rs13.Fields("ARDATE").Value
        OMAdoOdrAcntARCARDATEPOSI = Mid(Rs13.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntARCARDATEPOSINO = Rs13.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntARCARDATEPOSILI = Rs13.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntARCARDATEP = Rs13.Fields("ARDATEP").Value
        OMAdoOdrAcntARCARDATEA = Rs13.Fields("ARDATEA").Value
        OMAdoOdrAcntARCNRNO = Rs13.Fields("NRNO").Value
        OMAdoOdrAcntARCCODE = Rs13.Fields("CODE").Value
        OMAdoOdrAcntARCSNME = Rs13.Fields("SNME").Value
        OMAdoOdrAcntARCPINUMBER = Rs13.Fields("PINUMBER").Value
        OMAdoOdrAcntARCODRNBR = Rs13.Fields("ODRNBR").Value
        OMAdoOdrAcntARCPKNO = Rs13.Fields("PKNO").Value
        OMAdoOdrAcntARITMREC = Rs13.Fields("ITMREC").Value
        OMAdoOdrAcntARWATERNO = Rs13.Fields("WATERNO").Value
        OMAdoOdrAcntARWATERNO8 = Rs13.Fields("WATERNO8").Value
        OMAdoOdrAcntARWATERITMREC = Rs13.Fields("WATERITMREC").Value

    End Sub


End Class
