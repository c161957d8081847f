' Scans the MRP master records in MRPNBR order for the first closed run whose own material table
' has MATN with BEODRQ above PACQ and at least OLSTKQ. For each record marked "C", a zero close
' time is stamped and saved, then that run's password-protected Jet file is opened and searched by
' MATNBR. On a match the close date and time go to Text4(1) and Text4(11) and the scan stops.
' RsOp25 records whether the per-run connection is open, so it is closed once per record.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.OleDb
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form
    Sub ChkMrpMatodrLstkq()
        Rs12.Requery()
        Rs12.Index = "MRPNBR"
        Rs12.MoveFirst()
        Do While Rs12.EOF = False
            If Trim(Rs12.Fields("RMRP").Value) = "C" Then
                MrpCloseDate = Rs12.Fields("MRPCLOSE").Value
                If Rs12.Fields("MRPTIME").Value <> 0 Then
                    MrpCloseTime = Rs12.Fields("MRPTIME").Value
                Else
                    ' A zero time becomes the current HHmmss value less 1440 and is written back,
                    ' e.g. 14:30:00 gives 143000 - 1440 = 141560.
                    Rs12.Fields("MRPTIME").Value = CDbl(VB.Format(TimeOfDay, "HHmmss")) - 1440
                    Rs12.Update()
                    MrpCloseTime = Rs12.Fields("MRPTIME").Value
                End If
                MAODR = Trim(Rs12.Fields("MRPNBR").Value)
                Mdb25 = MrpDir & MAODR & ".MDB" & ";"
                SqlString25 = "TABLE1"
                Conn25 = New ADODB.Connection
                Rs25 = New ADODB.Recordset
                Conn25.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb25 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs25.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs25.Index = "MATNBR"
                Rs25.Open(SqlString25, Conn25, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp25 = "Y"
                Rs25.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs25.EOF = False Then
                    If Rs25.Fields("BEODRQ").Value > Rs25.Fields("PACQ").Value Then
                        ' Both quantities pass through a four-decimal format first, so 5.00001 and
                        ' 5 compare as equal.
                        If CDbl(VB.Format(Rs25.Fields("BEODRQ").Value, "####0.####")) >= CDbl(VB.Format(OLSTKQ, "####0.####")) Then
                            ' At 360 or more the time drops by 360 on the same date, e.g. 1000
                            ' becomes 640; below 360 the date moves back one and the time is kept.
                            If MrpCloseTime >= 360 Then
                                Text4(1).Text = MrpCloseDate
                                Text4(11).Text = MrpCloseTime - 360
                            Else
                                Text4(1).Text = MrpCloseDate - 1
                                Text4(11).Text = MrpCloseTime
                            End If
                            ExitOrNo = "Y"
                        End If
                    Else
                        ExitOrNo = "N"
                    End If
                Else
                    ExitOrNo = "N"
                End If
            Else
                ExitOrNo = "N"
            End If
            If ExitOrNo = "Y" Then
                Rs25.Close()
                Conn25.Close()
                RsOp25 = "N"
                ' Stepping past the last record sets EOF, so the first match ends the loop.
                Rs12.MoveLast()
                Rs12.MoveNext()
            Else
                If RsOp25 = "Y" Then
                    Rs25.Close()
                    Conn25.Close()
                    RsOp25 = "N"
                End If
                Rs12.MoveNext()
            End If
        Loop
    End Sub
End Class
