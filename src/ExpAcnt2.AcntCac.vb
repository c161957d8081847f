' Builds one summary row per factory and PI group by walking Rs4, and adds the group amounts into
' grand totals. Each time the FCTY/PINO key changes, and again at the end, the finished group is
' flushed: Rs6 is opened for its PI, CacS1 runs, and Rs5 is searched for the group's row. If the
' row is missing, a blank row is added and CacS3 runs; otherwise CacS2 runs. Afterwards, depending
' on PRTFORM, IOON, PORN and CaseType, the code calls InOutFee or AmtPrt, or closes everything and
' returns to EXPALL.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpAcnt2
	Inherits System.Windows.Forms.Form
	

    Sub AcntCac()


        ' The grand totals restart at zero on every call and grow by one Rs5 row per flushed
        ' group.
        AllNetAmt = 0.0#
        AllTaxAmt = 0.0#
        AllTtlAmt = 0.0#
        OpenRs8()
        OpenRs9()
        ExpTableStru.MTN = "D"
        OpenTemOdracnt()

        ' Each row is compared only with the previous key, so rows sharing FCTY and PINO must sit
        ' next to each other in this index order to be summed together.
        Rs4.Requery()
        Rs4.Index = "FCTYPINO"
        Rs4.MoveLast()

        LASTMFA = Rs4.Fields("FCTY").Value

        Rs4.MoveFirst()
        SAMT = 0
        '成本==============================================
        If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then OFA = Rs4.Fields("FCTY").Value Else OFA = ""
        If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then OPKPI = Rs4.Fields("PINO").Value Else OPKPI = ""
        If Not IsDBNull(Rs4.Fields("PKNO").Value) AndAlso Trim(Rs4.Fields("PKNO").Value) <> "" Then OPKBT = Rs4.Fields("PKNO").Value Else OPKBT = ""
        ' RsOp6 = "N" marks that Rs6 is not yet open for the current group.
        RsOp6 = "N"

        Me.Refresh()
        While Rs4.EOF = False
            If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then MFA = Rs4.Fields("FCTY").Value Else MFA = ""
            ' In the Rs5 key, an empty factory is stored as "NONE".
            If OFA = "" Then ACFA = "NONE" Else ACFA = OFA
            If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then PKPI = Rs4.Fields("PINO").Value Else PKPI = ""

            If MFA = OFA And PKPI = OPKPI Then
                ' The cost is rounded to three decimals before multiplying. For example, CST
                ' 1.2346 and PSHQTY 10 give "1.235" and add 12.35 to SAMT.
                SAMT = SAMT + (CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * Rs4.Fields("PSHQTY").Value)
                Rs4.MoveNext()
                ' The last row belonged to the current group, so that group is flushed here,
                ' because the Else branch will not run again.
                If Rs4.EOF = True Then
                    If RsOp6 = "N" Then
                        If Trim(OPKPI) <> "" Then
                            PINO2 = OPKPI
                            OpenRs6()
                        End If
                    End If


                    CacS1()
                    Rs5.Requery()
                    Rs5.Index = "CODEPINO"
                    ' An EOF result after the seek means no summary row exists yet for this
                    ' factory and PI.
                    Rs5.Seek(New Object() {ACFA, OPKPI}) '注意
                    If Rs5.EOF = True Then
                        Rs5.AddNew()
                        ' In the new row, type 202 (adVarWChar) fields get "" and all other fields
                        ' get 0, so no field is left null.
                        For i As Integer = 0 To Rs5.Fields.Count - 1
                            If Rs5.Fields(i).Type = 202 Then
                                Rs5.Fields(i).Value = ""
                            Else
                                Rs5.Fields(i).Value = 0
                            End If
                        Next
                        ' The new row's ITMREC is one more than the current record count.
                        Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                        Rs5.Update()
                        '=============================================================================================
                        CacS3()
                    Else
                        CacS2()
                    End If

                    AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                    AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                    AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value


                    If Trim(OPKPI) <> "" Then
                        Rs6.Close()
                        Conn6.Close()
                    End If
                    RsOp6 = "N"
                    ' MoveLast followed by MoveNext leaves Rs4 at EOF, so the While loop ends.
                    Rs4.MoveLast()
                    Rs4.MoveNext()
                End If

            Else
                ' The key changed, so the previous group (OFA/OPKPI) is flushed with the same
                ' steps as the end-of-data case.
                If RsOp6 = "N" Then
                    If Trim(OPKPI) <> "" Then
                        PINO2 = OPKPI
                        OpenRs6()
                    End If
                End If

                CacS1()
                Rs5.Requery()
                Rs5.Index = "CODEPINO"
                Rs5.Seek(New Object() {ACFA, OPKPI}) '注意
                If Rs5.EOF = True Then
                    Rs5.AddNew()
                    For i As Integer = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields(i).Type = 202 Then
                            Rs5.Fields(i).Value = ""
                        Else
                            Rs5.Fields(i).Value = 0
                        End If
                    Next
                    Rs5.Fields("ITMREC").Value = Rs5.RecordCount + 1
                    Rs5.Update()
                    '=============================================================================================
                    CacS3()
                Else
                    CacS2()
                End If

                If Trim(OPKPI) <> "" Then
                    Rs6.Close()
                    Conn6.Close()
                End If
                RsOp6 = "N"

                AllNetAmt = AllNetAmt + Rs5.Fields("UNNETAMT").Value
                AllTaxAmt = AllTaxAmt + Rs5.Fields("UNTAXAMT").Value
                AllTtlAmt = AllTtlAmt + Rs5.Fields("UNINVAMT").Value
                '=============================================================================================
                SAMT = 0
                ' The new key is taken from the current row without advancing. On the next pass
                ' that row matches and is added to the emptied SAMT. For example, rows
                ' (A,P1),(A,P1),(A,P2) flush A/P1 on the third row, then sum it under A/P2.
                If Not IsDBNull(Rs4.Fields("FCTY").Value) AndAlso Trim(Rs4.Fields("FCTY").Value) <> "" Then OFA = Rs4.Fields("FCTY").Value Else OFA = ""
                If Not IsDBNull(Rs4.Fields("PINO").Value) AndAlso Trim(Rs4.Fields("PINO").Value) <> "" Then OPKPI = Rs4.Fields("PINO").Value Else OPKPI = ""

            End If
        End While


        ' Only the CAC form continues from here. IOON "Y" runs InOutFee; otherwise PORN decides
        ' whether amounts are printed.
        If PRTFORM = "CAC" Then
            If Trim(IOON) = "Y" Or Trim(IOON) = "y" Then
                InOutFee()

              Else


                If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then

                    If CaseType = "HKS" Then
                        ' For HKS, a value of "3" in Text5(5) skips AmtPrt.
                        If Trim(Text5(5).Text) = "3" Then
                        Else
                            AmtPrt()
                        End If
                    Else
                        AmtPrt()
                    End If
                Else
                    ' When nothing is printed, the recordsets and connections are closed, their
                    ' open flags are reset, and control returns to EXPALL.
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    MsgBox("處理好了 !!!!")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        Else

        End If
    End Sub

End Class
