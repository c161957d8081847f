' Reconciles packing rows in Rs1 against the line records of each order in Rs3, making two passes
' over Rs1 in PIODNB order. The first pass fixes each row's department code and quantity Q, then
' clears the PKNO slot quantity on the Rs3 line that the row's RCN points to. The second pass adds
' Q back into PSHQTY and into that line's PK/BQ slot for PKNO, then recomputes TSHQTY. Rs3 is
' reopened whenever the order number or department directory changes, and RsOp3 records whether it
' is open. A row that points past the order's line count stops the run and returns to EXPALL.
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits Form

    ''' <summary>
    ''' VOTP1 becomes "Y" once the current PKNO is found in one of Rs3's PK01–PK15 slots; OTEXPN
    ''' holds the name of the slot field being examined, such as "PK07".
    ''' </summary>
    Dim VOTP1, OTEXPN As Object
    ''' <summary>
    ''' Set to "N" when the first pass has switched Rs3 to another order or directory, so the
    ''' starting one is reopened before the second pass.
    ''' </summary>
    Dim ODBGN As String
    Dim DEPTCODE As String
    ''' <summary>
    ''' Directory picked from DEPTCODE for the current row; it is compared with OldPiDir to decide
    ''' whether Rs3 must be reopened.
    ''' </summary>
    Dim DEPTDIR As String
    ''' <summary>
    ''' Reads PKNO, OldPiDir, OPINO, OPINO2, NETORSIN and the DistDir values without setting them
    ''' first, so they must be in place before this is called.
    ''' </summary>
    Public Sub PkInPiRcChk()
        PRTFORM = "CAC"
        ' CC becomes "STOP" on a bad line reference and is checked once the first pass ends.
        CC = "" : DD = ""
        ' With no packing rows there is nothing to add back, so only Rs3LodrBqtyToZero runs on Rs3
        ' before Rs3, and Conn3 outside the LOCAL and AZURE versions, are closed.
        If Rs1.RecordCount = 0 Then
            OpenRs3()
            Rs3LodrBqtyToZero()
            Rs3.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
            RsOp3 = "N" : Exit Sub
        End If
        If PRTFORM <> "ADVFA" Then
            OpenRs3() : Rs3LodrBqtyToZero()
            Dim SHQ, PQ, BQ1, BQ, SQ As Double
            SHQ = 0 : PQ = 0 : BQ1 = 0 : BQ = 0 : ODBGN = "Y"
            If Rs1.RecordCount > 0 Then
                ' Requery loads current data and the PIODNB index keeps rows of one order
                ' together, so consecutive rows of the same order can share one open Rs3.
                Rs1.Requery()
                Rs1.Index = "PIODNB"
                Rs1.MoveFirst()
                Do While Not Rs1.EOF
                    ' GG keeps the row's ITMREC so the error message below can name the packing
                    ' row at fault.
                    GG = Rs1.Fields("ITMREC").Value
                    If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        ' A blank department code is filled from DptChoose and saved on the row,
                        ' so the second pass reads the same code instead of choosing again.
                        If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                            Rs1.Fields("OTR5").Value = DEPTCODE
                            Rs1.Update()
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If

                        ' Q is the row's total quantity. For a carton range PK1..PK2 it is the
                        ' number of cartons times SQ, and S2 is marked "-". For example, PK1=3,
                        ' PK2=7 and SQ=12 give (7-3+1)*12 = 60. Without PK2, Q is just SQ.
                        If Not IsDBNull(Rs1.Fields("PK2").Value) AndAlso Rs1.Fields("PK2").Value > 0 Then
                            Rs1.Fields("S2").Value = "-"
                            Rs1.Fields("Q").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1) * Rs1.Fields("SQ").Value
                            Rs1.Update()
                        Else
                            Rs1.Fields("Q").Value = Rs1.Fields("SQ").Value
                            Rs1.Update()
                        End If

                        ' RCN is the order line this row ships, and BQ1 carries it as the key for
                        ' the Rs3 seek below.
                        PINO = Trim(Rs1.Fields("PIODNB").Value) : BQ1 = Rs1.Fields("RCN").Value

                        ' SIN always uses DistDir. Otherwise codes "1" to "10" pick DistDir1 to
                        ' DistDir10, and any other code falls back to DistDir.
                        If Trim(NETORSIN) = "SIN" Then
                            DEPTDIR = DistDir
                        Else
                            If Trim(DEPTCODE) = "2" Then
                                DEPTDIR = DistDir2
                            Else
                                If Trim(DEPTCODE) = "3" Then
                                    DEPTDIR = DistDir3
                                Else
                                    If Trim(DEPTCODE) = "4" Then
                                        DEPTDIR = DistDir4
                                    Else
                                        If Trim(DEPTCODE) = "5" Then
                                            DEPTDIR = DistDir5
                                        Else
                                            If Trim(DEPTCODE) = "6" Then
                                                DEPTDIR = DistDir6
                                            Else
                                                If Trim(DEPTCODE) = "7" Then
                                                    DEPTDIR = DistDir7
                                                Else
                                                    If Trim(DEPTCODE) = "8" Then
                                                        DEPTDIR = DistDir8
                                                    Else
                                                        If Trim(DEPTCODE) = "9" Then
                                                            DEPTDIR = DistDir9
                                                        Else
                                                            If Trim(DEPTCODE) = "10" Then
                                                                DEPTDIR = DistDir10
                                                            Else
                                                                If Trim(DEPTCODE) = "1" Then
                                                                    DEPTDIR = DistDir1
                                                                Else
                                                                    DEPTDIR = DistDir
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' OPINO2 tracks the order last switched to in this pass. NewPiDir and
                        ' OPINO2 are updated before Rs3 is reopened, and the reopen happens only
                        ' when RsOp3 says Rs3 is open.
                        If Trim(PINO) <> Trim(OPINO2) Or OldPiDir <> DEPTDIR Then
                            NewPiDir = DEPTDIR : OPINO2 = Trim(PINO) : ODBGN = "N"

                            If RsOp3 = "Y" Then
                                Rs3.Close()
                                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                                RsOp3 = "N" : OpenRs3() : Rs3LodrBqtyToZero()
                            End If
                        End If

                        ' Seeks the order line numbered BQ1; EOF after the seek means the order
                        ' has no such line.
                        Rs3.Seek(BQ1, SeekEnum.adSeekFirstEQ)
                        If Not Rs3.EOF Then
                            Rs3.Fields("PSHQTY").Value = 0
                            Rs3.Fields("PKNO").Value = ""
                            VOTP1 = "N"
                            ' Zeroes the BQ slot holding PKNO, along with PSHQTY, so the second
                            ' pass re-adds the quantity without counting it twice. Setting K to 16
                            ' ends the loop, because Next then raises K to 17.
                            For K As Integer = 1 To 15
                                OTEXPN = "PK" + Format(K, "00") : BB = "BQ" + Format(K, "00")
                                If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                    If Rs3.Fields(OTEXPN).Value = PKNO Then
                                        VOTP1 = "Y" : Rs3.Fields(BB).Value = 0 : Rs3.Fields("PSHQTY").Value = 0 : K = 16
                                    End If
                                End If
                            Next
                            Rs3.Update()
                        Else
                            ' A line number above the order's record count is a data error: the
                            ' message tells the user to delete the packing row and insert a
                            ' correct one, and the scan stops. A missing line within range is
                            ' skipped.
                            If BQ1 > Rs3.RecordCount Then
                                MsgBox("裝箱單第  " &
                                       GG &
                                       "   筆有錯誤 !!!!  訂單  " &
                                       PINO &
                                       "  總共只有  " &
                                       Rs3.RecordCount &
                                       "  筆資料 !!!  " &
                                       "此處確顯示 " &
                                       BQ1 &
                                       "  筆 !!! 必須先刪除裝箱單的這筆資料 !!  然後再差插入正確的 !!!")
                                CC = "STOP" : BQ1 = 0 : Exit Do
                            Else
                                BQ1 = 0
                            End If
                        End If
                    End If
                    Rs1.MoveNext()
                Loop
                ' On STOP the recordsets and connections are closed, the form closes and control
                ' returns to EXPALL without running the second pass.
                If CC = "STOP" Then
                    CloseRsConn() : Me.Close()
                    EXPALL.Show() : Exit Sub
                Else
                    ' ODBGN "N" means the first pass left Rs3 on another order, so Rs3 is reopened
                    ' for OPINO and OldPiDir before quantities are added back.
                    If ODBGN = "N" Then
                        If RsOp3 = "Y" Then
                            Rs3.Close()
                            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                            RsOp3 = "N"
                        End If
                        ODBGN = "Y" : PINO = Trim(OPINO) : NewPiDir = OldPiDir
                        OpenRs3()
                    End If

                    Rs1.MoveFirst()

                    ' Second pass: adds each row's Q back to the Rs3 line it points to, using the
                    ' same department and directory rules as the first pass.
                    Do While Not Rs1.EOF
                        ' A null Q becomes 0 and is saved, so PQ and the sums below never see
                        ' null. This also covers rows with a blank PIODNB, which the first pass
                        ' skipped.
                        If IsDBNull(Rs1.Fields("Q").Value) Then Rs1.Fields("Q").Value = 0
                        Rs1.Update()

                        If Rs1.Fields("Q").Value <> 0 Then
                            PQ = Rs1.Fields("Q").Value
                        Else
                            PQ = 0
                        End If

                        If Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                                Rs1.Fields("OTR5").Value = DEPTCODE
                                Rs1.Update()
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If

                            PINO = Trim(Rs1.Fields("PIODNB").Value) : BQ1 = Rs1.Fields("RCN").Value

                            If Trim(NETORSIN) = "SIN" Then
                                DEPTDIR = DistDir
                            Else
                                If Trim(DEPTCODE) = "2" Then
                                    DEPTDIR = DistDir2
                                Else
                                    If Trim(DEPTCODE) = "3" Then
                                        DEPTDIR = DistDir3
                                    Else
                                        If Trim(DEPTCODE) = "4" Then
                                            DEPTDIR = DistDir4
                                        Else
                                            If Trim(DEPTCODE) = "5" Then
                                                DEPTDIR = DistDir5
                                            Else
                                                If Trim(DEPTCODE) = "6" Then
                                                    DEPTDIR = DistDir6
                                                Else
                                                    If Trim(DEPTCODE) = "7" Then
                                                        DEPTDIR = DistDir7
                                                    Else
                                                        If Trim(DEPTCODE) = "8" Then
                                                            DEPTDIR = DistDir8
                                                        Else
                                                            If Trim(DEPTCODE) = "9" Then
                                                                DEPTDIR = DistDir9
                                                            Else
                                                                If Trim(DEPTCODE) = "10" Then
                                                                    DEPTDIR = DistDir10
                                                                Else
                                                                    If Trim(DEPTCODE) = "1" Then
                                                                        DEPTDIR = DistDir1
                                                                    Else
                                                                        DEPTDIR = DistDir
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Unlike the first pass, this check compares against OPINO and reopens
                            ' without Rs3LodrBqtyToZero, so the zeroed slots are only added to.
                            If Trim(PINO) <> Trim(OPINO) Or OldPiDir <> DEPTDIR Then
                                ODBGN = "Y" : NewPiDir = DEPTDIR
                                OPINO = Trim(PINO)

                                If RsOp3 = "Y" Then
                                    Rs3.Close()
                                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn3.Close()
                                    RsOp3 = "N"
                                End If

                                OpenRs3()
                            End If

                            Rs3.Seek(BQ1, SeekEnum.adSeekFirstEQ)

                            If Not Rs3.EOF Then
                                ' PSHQTY grows by each row's Q, so several packing rows on one
                                ' order line accumulate; rows of 60 and 40 give 100.
                                Rs3.Fields("PSHQTY").Value = Rs3.Fields("PSHQTY").Value + PQ
                                Rs3.Fields("PKNO").Value = PKNO : Rs3.Fields("SRCN").Value = BQ1
                                Rs3.Fields("PINO").Value = Trim(PINO) : VOTP1 = "N"

                                ' A slot holding PKNO gets PQ added. Otherwise the first empty
                                ' slot reached is claimed for PKNO, so with PK02 empty and PKNO in
                                ' PK05 the quantity goes to PK02/BQ02. If all 15 slots hold other
                                ' numbers, no slot changes, though PSHQTY has already grown.
                                For M As Integer = 1 To 15
                                    OTEXPN = "PK" + Format(M, "00") : BB = "BQ" + Format(M, "00")
                                    If Not IsDBNull(Rs3.Fields(OTEXPN).Value) AndAlso Trim(Rs3.Fields(OTEXPN).Value) <> "" Then
                                        If Rs3.Fields(OTEXPN).Value = PKNO Then
                                            VOTP1 = "Y" : Rs3.Fields(BB).Value = Rs3.Fields(BB).Value + PQ : M = 16
                                        End If
                                    Else
                                        If VOTP1 = "N" Then
                                            Rs3.Fields(OTEXPN).Value = PKNO : Rs3.Fields(BB).Value = PQ : M = 16
                                        End If
                                    End If
                                Next
                                ' TSHQTY is the sum of all 15 BQ slots, recomputed after each row
                                ' so it covers every packing number on the line.
                                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value + Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                                Rs3.Update()
                            End If
                        Else
                            ' Rows without an order number only clear PINO and BQ1.
                            PINO = "" : BQ1 = 0
                        End If

                        Rs1.MoveNext()
                    Loop

                    ' PINO returns to PPINO, and the working directories are rebuilt from DistDir
                    ' with their fixed subfolder names.
                    PINO = Trim(PPINO)

                    OperDir = DistDir & "OPERATE\"
                    PkDir = DistDir & "SHIPPING\"
                    OPIDIR = DistDir & "OPERATE\PI-FILE\"
                    OPKDIR = DistDir & "SHIPPING\PKG-FILE\"
                End If
            Else
            End If
        Else
        End If
    End Sub
End Class
