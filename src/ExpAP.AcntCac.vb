' Builds per-supplier, per-PI account rows from Rs4 and then balances each one. Rs4 is read in
' FCTYPINO order. Rows that share FCTY and PINO form a group, and each row's cost times shipped
' quantity is added into SAMT. When the key changes, or after the last row, the group is flushed
' into Rs5, Rs32 and Rs33: each row is found by seek or inserted with blank defaults, then filled
' by the CacS and CacSAR routines. A second pass over Rs5 reopens Rs32 and Rs35 for each row's
' CODE and calls APBalance, and PRTFORM, IOON and PORN then decide what happens next.
Imports ADODB
Imports PELNEREX.ExpModule1
Imports PELNEREX.CustSubRtn

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared fields carry the state between helpers: OFA and OPKPI hold the group being collected,
    ''' ACFA is the supplier key used in every seek, RsOp6 and RsOp32 track whether Rs6 and Rs32 are
    ''' open, and MADOPIMORETLE is set before each OpenRS32 call.
    ''' </summary>
    Sub AcntCac()
REM ACNT廠商帳務發票 V1.1.2
        AllNetAmt = 0 : AllTaxAmt = 0 : AllTtlAmt = 0


        Call OpenRs8()
        Call OpenRs9()
        MTN = "D"
        Call OpenTemOdracnt()
        Call RS5delete()
        ' Rs4 is refreshed before the index is set. LASTMFA takes the FCTY of the last row in
        ' FCTYPINO order, and the move back to the first row is needed because the main loop reads
        ' from the current position.
        Rs4.Requery()
        Rs4.Index = "FCTYPINO"
        If Not (Rs4.BOF And Rs4.EOF) Then
            Rs4.MoveLast()
            LASTMFA = Rs4.Fields("FCTY").Value
            Rs4.MoveFirst()
        End If
        REM 需先計算再寫入暫存檔   SAMT算總金額
        SAMT = 0
        MADOPIMORETLE = ""
        If Not Rs4.EOF Then
            MADOPIMORETLE = Rs4.Fields("FCTY").Value
        Else
            MADOPIMORETLE = ""
        End If
        If MADOPIMORETLE = "ADEL" Then
            MsgBox("MADOPIMORETLE為ADEL")
        End If
        Call OpenRS32()
        Call OpenRS33()
        ' Seed the previous-group keys from the first row so the first loop pass counts as the
        ' same group and is summed, not flushed. A null or blank field becomes "", and an empty
        ' Rs4 leaves all three blank and skips the loop.
        If Not Rs4.EOF AndAlso Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
            OFA = Rs4.Fields("FCTY").Value
        Else
            OFA = ""
        End If
        If Not Rs4.EOF AndAlso Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
            OPKPI = Rs4.Fields("PINO").Value
        Else
            OPKPI = ""
        End If
        If Not Rs4.EOF AndAlso Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then
            OPKBT = Rs4.Fields("PKNO").Value
        Else
            OPKBT = ""
        End If
        RsOp6 = "N"
        While Rs4.EOF = False
            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                MFA = Rs4.Fields("FCTY").Value
            Else
                MFA = ""
            End If
            ' A blank supplier code is sought as "NONE", so rows without a factory still get a
            ' non-empty key in Rs5, Rs32 and Rs33.
            If OFA = "" Then
                ACFA = "NONE"
            Else
                ACFA = OFA
            End If
            If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                PKPI = Rs4.Fields("PINO").Value
            Else
                PKPI = ""
            End If
            ' Example with rows A/P1, A/P1, B/P2: the first two are summed here. The third
            ' differs, so the Else branch flushes A/P1 without advancing, and the next pass finds
            ' B/P2 equal to the new OFA/OPKPI and sums it.
            If MFA = OFA And PKPI = OPKPI Then
                ' CST is rounded to three decimals before it is multiplied, e.g. CST 1.23456 and
                ' PSHQTY 10 add 1.235 × 10 = 12.35.
                SAMT = SAMT + CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value
                If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then
                    OFA = Rs4.Fields("FCTY").Value
                Else
                    OFA = ""
                End If
                If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then
                    OPKPI = Rs4.Fields("PINO").Value
                Else
                    OPKPI = ""
                End If
                Rs4.MoveNext()
                ' After the last row there is no key change to trigger a flush, so the final group
                ' is written here. The steps match the Else branch, except that CacS1 is not
                ' called and Rs33 is checked before Rs5 gets a new row.
                If Rs4.EOF Then
                    If RsOp6 = "N" Then
                        ' Rs6 is opened through PINO2 only for a nonblank PI, and only once per
                        ' group while RsOp6 is "N".
                        If Trim(OPKPI) <> "" Then
                            PINO2 = OPKPI
                            Call OpenRs6()
                        End If
                    End If
                    Rs5.Requery()
                    Rs5.Index = "CODEPINO"
                    Rs5.Seek(New Object() {ACFA, OPKPI}, SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF Then
                        Rs33.Requery()
                        Rs33.Index = "CODEPKNOPIODR"
                        Rs33.Seek(New Object() {ACFA, PKNO, OPKPI, OPKPI}, SeekEnum.adSeekFirstEQ)
                        ' RS33RS5RS37Compare runs and ARDATE is copied only when neither Rs5 nor
                        ' Rs33 holds the key. If Rs33 already has it, the new Rs5 row goes
                        ' straight to CacS2.
                        If Rs33.EOF Then
                            MAdoOdrAcntAP8ARDATE = MAdoOdrAcntAPARDate
                            Call RS33RS5RS37Compare()
                            Rs5.AddNew()
                            ' Each field gets "" if it is adVarWChar and 0 otherwise, so every
                            ' column has a value before the first Update.
                            For I As Integer = 0 To Rs5.Fields.Count - 1
                                If Rs5.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                    Rs5.Fields(I).Value = ""
                                Else
                                    Rs5.Fields(I).Value = 0
                                End If
                            Next
                            ' ITMREC is taken from the record count plus one. Rs32 and Rs33 copy
                            ' it below, so the rows for one group share the same ITMREC.
                            Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                            Rs5.Update()
                            ' The row is saved twice: first with its defaults, then with
                            ' UNINVAMTARFOUR set to MAdoOdrAcntAPITEMREC8 padded to four digits,
                            ' e.g. 7 becomes "0007".
                            Rs5.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                            Rs5.Update()
                            Call CacS3()
                        Else
                            Rs5.AddNew()
                            For I As Integer = 0 To Rs5.Fields.Count - 1
                                If Rs5.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                    Rs5.Fields(I).Value = ""
                                Else
                                    Rs5.Fields(I).Value = 0
                                End If
                            Next
                            Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                            Rs5.Update()
                            Rs5.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                            Rs5.Update()
                            Call CacS2()
                        End If
                    Else
                        Call CacS2()
                    End If
                    Rs32.Requery()
                    Rs32.Index = "CODEPKNOPIODR"
                    ' Rs32 and Rs33 are keyed by code, PKNO and the PI given twice. A new row
                    ' copies ITMREC from Rs5, so Rs5 must already be on the group's row.
                    Rs32.Seek(New Object() {ACFA, PKNO, OPKPI, OPKPI}, SeekEnum.adSeekFirstEQ)
                    If Rs32.EOF Then
                        Rs32.AddNew()
                        For I As Integer = 0 To Rs32.Fields.Count - 1
                            If Rs32.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                Rs32.Fields(I).Value = ""
                            Else
                                Rs32.Fields(I).Value = 0
                            End If
                        Next
                        Rs32.Fields("ITMREC").Value = Rs5.Fields("ITMREC").Value
                        Rs32.Update()
                        Rs32.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                        Rs32.Update()
                        Call CacSAR3()
                    Else
                        Call CacSAR2()
                    End If

                    Rs33.Requery()
                    Rs33.Index = "CODEPKNOPIODR"
                    Rs33.Seek(New Object() {ACFA, PKNO, OPKPI, OPKPI}, SeekEnum.adSeekFirstEQ)
                    If Rs33.EOF Then
                        Rs33.AddNew()
                        For I As Integer = 0 To Rs33.Fields.Count - 1
                            If Rs33.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                Rs33.Fields(I).Value = ""
                            Else
                                Rs33.Fields(I).Value = 0
                            End If
                        Next
                        Rs33.Fields("ITMREC").Value = Rs5.Fields("ITMREC").Value
                        Rs33.Update()
                        Rs33.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                        Rs33.Update()
                        Call CacSAR13()
                    Else
                        Call CacSAR12()
                    End If

                    ' The totals are never reset inside the loop, so UNINVAMTAR holds the
                    ' cumulative invoice amount up to this group. For example, groups of 100 and
                    ' 250 store 100 and then 350.
                    AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                    Rs5.Fields("UNINVAMTAR").Value = AllTtlAmt
                    Rs5.Update()
                    Rs32.Fields("UNINVAMTAR").Value = AllTtlAmt
                    Rs32.Update()
                    Rs33.Fields("UNINVAMTAR").Value = AllTtlAmt
                    Rs33.Update()

                    ' Rs6 was opened only for a nonblank OPKPI, so it is closed under the same
                    ' test. Conn6 stays open when GoVer is LOCAL or AZURE.
                    If Trim(OPKPI) <> "" Then
                        Rs6.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Conn6.Close()
                        End If
                    End If
                    RsOp6 = "N"
                    ' Moving to the last row and then past it forces EOF, so the While loop ends
                    ' after the final flush.
                    Rs4.MoveLast()
                    Rs4.MoveNext()

                End If
            Else
                ' The current row starts a new group and is not consumed here. The previous group,
                ' still held in OFA and OPKPI, is flushed first.
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        PINO2 = OPKPI
                        Call OpenRs6()
                    End If
                End If
                ' Only this branch calls CacS1, and it does so before the Rs5 seek.
                Call CacS1()
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.Seek(New Object() {ACFA, OPKPI}, SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    MAdoOdrAcntAP8ARDATE = MAdoOdrAcntAPARDate
                    Call RS33RS5RS37Compare()
                    Rs5.AddNew()
                    For I As Integer = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                    Next
                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    Rs5.Update()
                    Rs5.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                    Rs5.Update()
                    Call CacS3()
                Else
                    Call CacS2()
                End If
                Rs32.Requery()
                Rs32.Index = "CODEPKNOPIODR"
                Rs32.Seek(New Object() {ACFA, PKNO, OPKPI, OPKPI}, SeekEnum.adSeekFirstEQ)
                If Rs32.EOF Then
                    Rs32.AddNew()
                    For I As Integer = 0 To Rs32.Fields.Count - 1
                        If Rs32.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs32.Fields(I).Value = ""
                        Else
                            Rs32.Fields(I).Value = 0
                        End If
                    Next
                    Rs32.Fields("ITMREC").Value = Rs5.Fields("ITMREC").Value
                    Rs32.Update()
                    Rs32.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                    Rs32.Update()
                    Call CacSAR3()
                Else
                    Call CacSAR2()
                End If

                Rs33.Requery()
                Rs33.Index = "CODEPKNOPIODR"
                Rs33.Seek(New Object() {ACFA, PKNO, OPKPI, OPKPI}, SeekEnum.adSeekFirstEQ)
                If Rs33.EOF Then
                    Rs33.AddNew()
                    For I As Integer = 0 To Rs33.Fields.Count - 1
                        If Rs33.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs33.Fields(I).Value = ""
                        Else
                            Rs33.Fields(I).Value = 0
                        End If
                    Next
                    Rs33.Fields("ITMREC").Value = Rs5.Fields("ITMREC").Value
                    Rs33.Update()
                    Rs33.Fields("UNINVAMTARFOUR").Value = Trim(Format(MAdoOdrAcntAPITEMREC8, "0000"))
                    Rs33.Update()
                    Call CacSAR13()
                Else
                    Call CacSAR12()
                End If

                If Trim(OPKPI) <> "" Then
                    Rs6.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn6.Close()
                    End If
                End If
                RsOp6 = "N"
                AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                Rs5.Fields("UNINVAMTAR").Value = AllTtlAmt
                Rs5.Update()
                Rs32.Fields("UNINVAMTAR").Value = AllTtlAmt
                Rs32.Update()
                Rs33.Fields("UNINVAMTAR").Value = AllTtlAmt
                Rs33.Update()
                ' SAMT is cleared after the flush so the next group sums from zero.
                SAMT = 0

                ' The keys move to the current row only after the flush, because every seek above
                ' must use the previous group's keys.
                OFA = Rs4.Fields("FCTY").Value
                OPKPI = Rs4.Fields("PINO").Value

                ' Rs32 is closed and then reopened after MADOPIMORETLE takes the new row's FCTY,
                ' so the next group works against a freshly opened Rs32.
                If RsOp32 = "Y" Then

                    Rs32.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn32.Close()
                    End If
                    RsOp32 = ""

                End If

                If Not IsDBNull(MFA) And Trim(MFA) <> "" Then
                    MADOPIMORETLE = MFA
                Else
                    MADOPIMORETLE = ""
                End If

                If RsOp32 = "Y" Then

                Else
                    Call OpenRS32()
                End If
            End If
        End While
        ' Rewind Rs5 for the second pass. The empty check avoids MoveFirst on a recordset with no
        ' rows.
        If Rs5.EOF And Rs5.BOF Then
        Else
            Rs5.MoveFirst()
        End If
        While Rs5.EOF = False
            OFA = Rs5.Fields("CODE").Value
            OPKPI = Rs5.Fields("PINUMBER").Value

            ' For each Rs5 row, Rs32 and Rs35 are closed if open and reopened after MADOPIMORETLE
            ' takes that row's CODE. APBalance therefore runs with both recordsets opened for the
            ' current supplier code.
            If RsOp32 = "Y" Then

                Rs32.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn32.Close()
                End If
                RsOp32 = ""

            End If

            If RsOp35 = "Y" Then

                Rs35.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn35.Close()
                End If
                RsOp35 = ""

            End If

            If Not IsDBNull(OFA) And Trim(OFA) <> "" Then
                MADOPIMORETLE = OFA
            Else
                MADOPIMORETLE = ""
            End If
            If RsOp32 = "Y" Then

            Else
                Call OpenRS32()
            End If

            If RsOp35 = "Y" Then

            Else
                Call OpenRs35()
            End If

            Call APBalance()
            ' The same empty check guards MoveNext, and the loop still ends on EOF.
            If Rs5.EOF And Rs5.BOF Then
            Else
                Rs5.MoveNext()
            End If

        End While

        ' Only the CAC form continues: IOON "Y" shows Pan3, PORN "Y" prints, and otherwise
        ' everything is closed. With CaseType HKS nothing is printed: the sub returns when
        ' Text5(5) is "3" and falls through otherwise.
        If PRTFORM = "CAC" Then
            Call PanHide()
            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                Call Pan3()
            Else
                If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                    If CaseType = "HKS" Then '20200221
                        If Trim(Text5(5).Text) = "3" Then '依單頭的內陸幣別轉匯(Text5) 3.EXP  '20200203
                            Exit Sub
                        End If
                    Else
                        Call AmtPrt()
                    End If
                Else
                    ' Conn5 and Conn4 are always closed here, but Conn1 only when GoVer is neither
                    ' LOCAL nor AZURE. The open flags are set to "N" before CloseRsConn, the form
                    ' closes and ExpALL is shown.
                    Rs5.Close() : Conn5.Close() : RsOp5 = "N"
                    Rs4.Close() : Conn4.Close() : RsOp4 = "N"
                    Rs1.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn1.Close()
                    End If
                    RsOp1 = "N"
                    MsgBox("處理好了 !!!!", 0)
                    Call CloseRsConn()
                    Me.Close()
                    ExpALL.Show()
                    Exit Sub
                End If
            End If
        Else
        End If
    End Sub

End Class
