' Copies packing weights, quantity and per-unit measure from the current Rs1 row into Rs5 and into
' a per-factory database, and rebuilds the ten PKxx/BQxx slot pairs on Rs5 for packing number
' PKNO. DoStdPkgToPiFcty writes the values into Rs5, then opens the factory MDB named by FCTY,
' seeks by NBR and writes the same values there. Rs5PiBqtyRenew removes PKNO's old quantities from
' the Rs5 row, then adds back the Q of every Rs1 row matching PINO and RECN. Both rely on Rs1, Rs5
' and globals such as PKNO, PINO, RECN and PKREC being set by the caller.
Imports System.Runtime.InteropServices
Imports System.Math
Imports Microsoft.VisualBasic

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Public Sub DoStdPkgToPiFcty()
        Rs5!NW = Rs1!NW
        Rs5!GW = Rs1!GW
        Rs5!QNTY = Rs1!SQ
        Rs5!PACK = Rs1!MEA
        ' MEA is stored per unit, rounded to 4 places: for example MEA 12.5 over SQ 3 gives
        ' 4.1667.
        Rs5!MEA = Math.Round(Rs1!MEA / Rs1!SQ, 4)
        Rs5.Update()

        ' The factory database is updated only when the Rs1 row names a factory.
        If Not Trim(Rs1!FCTY) = "" Then
            MFA = Rs1!FCTY
            AdoFctyFile()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset

            ' The trailing semicolon ends the Data Source part so the password key can follow in
            ' the connection string.
            Mdb8 = OFctyDir & MFA & ".MDB;"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
                      Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            ' Seek needs an index, and the table is opened directly (option 512) with a
            ' server-side cursor.
            Rs8.Index = "NBR"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            ' RsOp8 is "Y" only while Rs8 is open and is reset after it is closed.
            RsOp8 = "Y"
            ' The factory row with the same NBR is looked up, and nothing is written if it is
            ' absent.
            Rs8.Seek(Rs1!NBR)
            If Not Rs8.EOF Then
                Rs8!QNTY = Rs1!SQ
                Rs8!PACK = Rs1!MEA
                Rs8!NW = Rs1!NW
                Rs8!GW = Rs1!GW
                Rs8!MEA = Math.Round(Rs1!MEA / Rs1!SQ, 4)
                Rs8.Update()
            End If
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
            MFA = ""
        End If
    End Sub

    Public Sub Rs5PiBqtyRenew()
        If Not Rs1.EOF And Not Rs1.BOF Then
            '更新本製令在同一製令的本品號其他幾筆並使PK欄位中無本製令號的其他欄位
            Me.Text = " *********  檢查 " & PINO & "  在  " & PKNO _
                & " 中的數量 ************"
            ChkPknoInPi()

            ' Runs only if PKNO already sits in one of the ten slots.
            If Trim(Rs5!PK01) = Trim(PKNO) Or Trim(Rs5!PK02) = Trim(PKNO) _
            Or Trim(Rs5!PK03) = Trim(PKNO) Or Trim(Rs5!PK04) = Trim(PKNO) _
            Or Trim(Rs5!PK05) = Trim(PKNO) Or Trim(Rs5!PK06) = Trim(PKNO) _
            Or Trim(Rs5!PK07) = Trim(PKNO) Or Trim(Rs5!PK08) = Trim(PKNO) _
            Or Trim(Rs5!PK09) = Trim(PKNO) Or Trim(Rs5!PK10) = Trim(PKNO) Then
                ' Each slot holding PKNO has its quantity taken out of PSHQTY and is zeroed so the
                ' scan below can add the current figures without counting them twice. For example,
                ' PSHQTY 100 with BQ03 30 gives 70.
                If Trim(Rs5!PK01) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ01 : Rs5!BQ01 = 0
                If Trim(Rs5!PK02) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ02 : Rs5!BQ02 = 0
                If Trim(Rs5!PK03) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ03 : Rs5!BQ03 = 0
                If Trim(Rs5!PK04) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ04 : Rs5!BQ04 = 0
                If Trim(Rs5!PK05) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ05 : Rs5!BQ05 = 0
                If Trim(Rs5!PK06) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ06 : Rs5!BQ06 = 0
                If Trim(Rs5!PK07) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ07 : Rs5!BQ07 = 0
                If Trim(Rs5!PK08) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ08 : Rs5!BQ08 = 0
                If Trim(Rs5!PK09) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ09 : Rs5!BQ09 = 0
                If Trim(Rs5!PK10) = Trim(PKNO) Then Rs5!PSHQTY = Rs5!PSHQTY - Rs5!BQ10 : Rs5!BQ10 = 0
                Rs5.Update()
                ' TSHQTY is always recomputed as the sum of the ten slot quantities.
                Rs5!TSHQTY = Rs5!BQ01 + Rs5!BQ02 + Rs5!BQ03 + _
                            Rs5!BQ04 + Rs5!BQ05 + Rs5!BQ06 + Rs5!BQ07 + _
                            Rs5!BQ08 + Rs5!BQ09 + Rs5!BQ10
                Rs5.Update()
            End If

            ' Rs1 is scanned from its first record in ITMREC order.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do Until Rs1.EOF
                If Rs1!PIODNB = PINO And Rs1!RCN = RECN Then
                    Dim QQ As Double  '20101956 添加
                    ' A zero Q adds nothing.
                    If Rs1!Q <> 0 Then QQ = Rs1!Q Else QQ = 0 '20101956 添加
                    Rs5.Requery()
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                    If Not Rs5.EOF Then

                        '直接對應欄位
                        Rs5!PSHQTY = Rs5!PSHQTY + QQ  '20101956 添加
                        Rs5!PKNO = PKNO

                        '處理已在其他的PK01~PK10中本製令號的欄位
                        VOTP1 = "N"
                        ' The first slot that holds PKNO or is blank takes the quantity. If all
                        ' ten hold other numbers, QQ is still added to PSHQTY but to no slot.
                        For K As Integer = 1 To 10
                            OTEXPN = "PK" & Format(K, "00")
                            BB = "BQ" & Format(K, "00")
                            If Not IsDBNull(Rs5(OTEXPN)) And Not _
                               Trim(Rs5(OTEXPN)) = "" Then
                                If Rs5(OTEXPN) = PKNO Then
                                    VOTP1 = "Y" '已有此製令號
                                    Rs5(BB) = Rs5(BB) + QQ '20101956
                                    ' Setting K to 11 ends the loop after the first matching slot.
                                    K = 11
                                End If
                            Else
                                If VOTP1 = "N" Then
                                    Rs5(OTEXPN) = PKNO
                                    Rs5(BB) = QQ       '20101956
                                    K = 11
                                End If
                            End If
                        Next
                        Rs5!TSHQTY = Rs5!BQ01 + Rs5!BQ02 + Rs5!BQ03 + _
                                Rs5!BQ04 + Rs5!BQ05 + Rs5!BQ06 + Rs5!BQ07 + _
                                Rs5!BQ08 + Rs5!BQ09 + Rs5!BQ10
                        Rs5.Update()
                    End If
                End If
                Rs1.MoveNext()
            Loop
            ' Both recordsets are requeried and put back on the records named by PKREC and RECN
            ' for the caller.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(PKREC)
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
        End If
    End Sub

End Class
