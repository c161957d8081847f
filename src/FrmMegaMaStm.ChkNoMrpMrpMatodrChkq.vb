' Recomputes check quantities on the current Rs1 row for material MATN by walking two order lists,
' Rs22 and then Rs12, and opening each qualifying order's own password-protected Jet database. In
' each database it seeks the material and adds or subtracts its quantity fields into CHKODRQ,
' CHKSTKQ and CHKACQ. Rs1 must already sit on the target row, and MATN, PSWD, MatStkOdrDir and
' MrpDir must be set. Conn25, Rs25 and the RsOp25 flag are shared and reused for every order. The
' run ends by showing stored and check totals side by side.
Imports ADODB

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The CHK fields are never reset here, so whatever Rs1 holds on entry is the starting point,
    ''' and Rs1.Update is called after each change. For example, a CHKODRQ of 0 ends as the sum of
    ''' the BEODRQ values from every matching order, minus their BQ quantities.
    ''' </summary>
    Sub ChkNoMrpMrpMatodrChkq()
        ' Requery refreshes Rs22 before the scan, and setting Index makes the walk follow MAODNBR
        ' order.
        Rs22.Requery()
        Rs22.Index = "MAODNBR"
        Rs22.MoveFirst()
        Do Until Rs22.EOF
            ' Orders flagged "N" in JOINMSTK, or with MRPCLOSE equal to 0, are passed over. Trim
            ' also matches padded values such as "N  ".
            If Trim(Rs22.Fields("JOINMSTK").Value) = "N" Then
                GoTo ChkNoMrpMrpMatodr11
            End If
            If Rs22.Fields("MRPCLOSE").Value = 0 Then GoTo ChkNoMrpMrpMatodr11
            ' MAODR names the per-order database file. For a value of A001, Mdb25 becomes the
            ' directory followed by "A001.MDB;". The trailing semicolon ends the Data Source part
            ' before the password clause in the connection string.
            MAODR = Trim(Rs22.Fields("MAODNBR").Value)
            MODR = Trim(Rs22.Fields("MAODNBR").Value)
            Mdb25 = MatStkOdrDir + MAODR + ".MDB;"
            SqlString25 = "TABLE1"
            ' A fresh connection and recordset are created for each order and closed at the end of
            ' that iteration.
            Conn25 = New ADODB.Connection
            Rs25 = New ADODB.Recordset
            Conn25.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb25 & " Jet OLEDB:Database Password=" & PSWD & ";")
            ' Seek needs a server-side cursor, a table-direct open and the index named before
            ' Open. That is why these settings come in this order.
            Rs25.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs25.Index = "MATNBR"
            Rs25.Open(SqlString25, Conn25, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp25 reads "Y" while Rs25 is open and goes back to "N" once it is closed.
            RsOp25 = "Y"
            ' Seek moves to the first row whose MATNBR equals MATN. If there is none, EOF is true
            ' and this order changes nothing.
            Rs25.Seek(MATN, SeekEnum.adSeekFirstEQ)
            If Rs25.EOF = False Then
                ' BEODRQ is added as is, without the four-decimal rounding used below.
                If Rs25.Fields("BEODRQ").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = Rs1.Fields("CHKODRQ").Value + Rs25.Fields("BEODRQ").Value
                    Rs1.Update()
                End If
                ' Each positive BQ01 to BQ05 value moves quantity from CHKODRQ into CHKSTKQ. For
                ' example, CHKODRQ 10, CHKSTKQ 3 and BQ01 4 give 6 and 7. Format with "####0.####"
                ' rounds each operand to four decimals before CDbl, so 2.123456 becomes 2.1235.
                ' Zero and negative values are ignored.
                If Rs25.Fields("BQ01").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ01").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ01").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ02").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ02").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ02").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ03").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ03").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ03").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ04").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ04").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ04").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ05").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ05").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ05").Value, "####0.####"))
                    Rs1.Update()
                End If
            End If
            ' Closing here frees the file before the next order opens another one through the same
            ' variables.
            Rs25.Close()
            Conn25.Close()
            RsOp25 = "N"
            ' Both the processed path and the skip label advance Rs22 exactly once. Continue Do
            ' keeps the processed path from falling through into a second MoveNext.
            Rs22.MoveNext()
            Continue Do
ChkNoMrpMrpMatodr11:
            Rs22.MoveNext()
        Loop

        ' The second pass repeats the same pattern over Rs12 in MRPNBR order, with databases taken
        ' from MrpDir. It also adjusts CHKACQ.
        Rs12.Requery()
        Rs12.Index = "MRPNBR"
        Rs12.MoveFirst()
        Do Until Rs12.EOF
            If Trim(Rs12.Fields("JOINMSTK").Value) = "N" Then
                GoTo ChkNoMrpMrpMatodr33
            End If

            If Rs12.Fields("MRPCLOSE").Value = 0 Then GoTo ChkNoMrpMrpMatodr33
            MAODR = Trim(Rs12.Fields("MRPNBR").Value)
            MODR = Trim(Rs12.Fields("MRPNBR").Value)
            Mdb25 = MrpDir + MAODR + ".MDB;"
            SqlString25 = "TABLE1"
            Conn25 = New ADODB.Connection
            Rs25 = New ADODB.Recordset
            Conn25.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb25 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs25.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs25.Index = "MATNBR"
            Rs25.Open(SqlString25, Conn25, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp25 = "Y"

            ' The recordset is requeried and its index set again right after opening, before the
            ' Seek.
            Rs25.Requery()
            Rs25.Index = "MATNBR"
            Rs25.Seek(MATN, SeekEnum.adSeekFirstEQ)
            If Rs25.EOF = False Then
                If Rs25.Fields("BEODRQ").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = Rs1.Fields("CHKODRQ").Value + Rs25.Fields("BEODRQ").Value
                    Rs1.Update()
                End If
                ' A positive PACQ adds straight into CHKACQ with no rounding.
                If Rs25.Fields("PACQ").Value > 0 Then
                    Rs1.Fields("CHKACQ").Value = Rs1.Fields("CHKACQ").Value + Rs25.Fields("PACQ").Value
                    Rs1.Update()
                End If
                ' These BQ steps match the first pass: each moves quantity from CHKODRQ into
                ' CHKSTKQ.
                If Rs25.Fields("BQ01").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ01").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ01").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ02").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ02").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ02").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ03").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ03").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ03").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ04").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ04").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ04").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("BQ05").Value > 0 Then
                    Rs1.Fields("CHKODRQ").Value = CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("BQ05").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) + CDbl(Format(Rs25.Fields("BQ05").Value, "####0.####"))
                    Rs1.Update()
                End If
                ' Each positive PRDQ01 to PRDQ05 value is subtracted from both CHKACQ and CHKSTKQ.
                ' For example, CHKACQ 8, CHKSTKQ 7 and PRDQ01 2 give 6 and 5.
                If Rs25.Fields("PRDQ01").Value > 0 Then
                    Rs1.Fields("CHKACQ").Value = CDbl(Format(Rs1.Fields("CHKACQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ01").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ01").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("PRDQ02").Value > 0 Then
                    Rs1.Fields("CHKACQ").Value = CDbl(Format(Rs1.Fields("CHKACQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ02").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ02").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("PRDQ03").Value > 0 Then
                    Rs1.Fields("CHKACQ").Value = CDbl(Format(Rs1.Fields("CHKACQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ03").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ03").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("PRDQ04").Value > 0 Then
                    Rs1.Fields("CHKACQ").Value = CDbl(Format(Rs1.Fields("CHKACQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ04").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ04").Value, "####0.####"))
                    Rs1.Update()
                End If
                If Rs25.Fields("PRDQ05").Value > 0 Then
                    Rs1.Fields("CHKACQ").Value = CDbl(Format(Rs1.Fields("CHKACQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ05").Value, "####0.####"))
                    Rs1.Fields("CHKSTKQ").Value = CDbl(Format(Rs1.Fields("CHKSTKQ").Value, "####0.####")) - CDbl(Format(Rs25.Fields("PRDQ05").Value, "####0.####"))
                    Rs1.Update()
                End If
            End If
            Rs25.Close()
            Conn25.Close()
            RsOp25 = "N"
            ' As in the first loop, each path advances Rs12 once per row.
            Rs12.MoveNext()
            Continue Do
ChkNoMrpMrpMatodr33:
            Rs12.MoveNext()
        Loop
        ' The message shows the stored ACQ, ODRQ and STKQ next to the check values built above, so
        ' any mismatch can be seen.
        MsgBox("[需 " & Rs1.Fields("ACQ").Value & " -- CHK需 " & Rs1.Fields("CHKACQ").Value & " [再 " & Rs1.Fields("ODRQ").Value & " CHK再 " & Rs1.Fields("CHKODRQ").Value & "]" & " [庫 " & Rs1.Fields("STKQ").Value & "  CHK: 庫 " & Rs1.Fields("CHKSTKQ").Value & "] !")
        If CDbl(Format(Rs1.Fields("ODRQ").Value, "####0.####")) > CDbl(Format(Rs1.Fields("CHKODRQ").Value, "####0.####")) Then
        End If
    End Sub

End Class
