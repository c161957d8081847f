' Opens the packing and invoice records for the current PINO through ADODB on Jet databases,
' leaving Rs2 and Conn2 open and positioned for later code in the class. The packing routine looks
' up PINO plus PKTRN in PKMORE.MDB. When that row is missing, it builds one from the PINO row in
' PIRECORD.MDB, then seeks again. The invoice routine only opens PIRECORD.MDB and seeks by PINO.
' RsOp2 and RsOp9 record whether those recordsets are open.
Imports ADODB
Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

#Region " 裝箱資料檔選擇程式 "

    '// 裝箱資料檔選擇程式
    Public Sub ChoosePkg1stOLD()
        ExpBrarorexA.PkMoreFile()
        Mdb2 = PkDir & "PKMORE.MDB;"
        Conn2 = CreateObject("ADODB.Connection")
        Rs2 = CreateObject("ADODB.Recordset")
        ''  聯結到檔案
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek and Index need a server-side cursor opened with adCmdTableDirect, so these settings
        ' must come before Open.
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        Rs2.Index = ("PINUMBER")
        SqlString2 = ("PIRECORD")
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        ' The PINUMBER index here is searched with two values, PI number then batch, so the array
        ' order must match the index columns.
        Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = True Then
            ExpTableStru.AdoPiRcFile()
            Mdb9 = OperDir & "PIRECORD.MDB;"
            Conn9 = CreateObject("ADODB.Connection")
            Rs9 = CreateObject("ADODB.Recordset")
            ''  聯結到檔案
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = CursorLocationEnum.adUseServer
            SqlString9 = ("PIRECORD")
            Rs9.Index = ("PINUMBER")
            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp9 = "Y"
            ' This index is searched by PINO alone, so the first record for that number is the
            ' default source.
            Rs9.Seek(PINO, SeekEnum.adSeekFirstEQ)
            If Rs9.EOF = False Then '依進貨單號帶出預設裝箱內容
                Rs2.AddNew()
                ' Every field is first set to an empty string for adVarWChar or zero otherwise.
                ' Fields beyond Rs9's field count are therefore not left null.
                For ii As Integer = 0 To (Rs2.Fields.Count - 1)
                    If Rs2.Fields(ii).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(ii).Value = ""
                    Else
                        Rs2.Fields(ii).Value = 0
                    End If
                Next ii
                For ij As Integer = 0 To (Rs9.Fields.Count - 1)
                    ' Values are copied only when the field at the same position has the same
                    ' name, so both tables must keep their columns in the same order.
                    If Rs9.Fields(ij).Name = Rs2.Fields(ij).Name Then
                        If IsDBNull(Rs9.Fields(ij).Value) = True Then
                            If Rs2.Fields(ij).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs2.Fields(ij).Value = ""
                            Else
                                Rs2.Fields(ij).Value = 0
                            End If
                        Else
                            Rs2.Fields(ij).Value = Rs9.Fields(ij).Value
                        End If
                    Else
                        If Rs2.Fields(ij).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs2.Fields(ij).Value = ""
                        Else
                            Rs2.Fields(ij).Value = 0
                        End If
                    End If
                Next ij
                ' The new row takes the current batch, so the two-value seek below can find it.
                Rs2.Fields("BATCH").Value = PKTRN
                Rs2.Update()
                Rs9.Close()
                Conn9.Close()
                RsOp9 = "N"
                ' Requery reloads the keyset so the row just added can be found by Seek.
                Rs2.Requery()
                Rs2.Seek(New Object() {Trim(PINO), PKTRN}, SeekEnum.adSeekFirstEQ)
            Else
                ' When PINO is also missing from PIRECORD.MDB, the message is shown and End stops
                ' the whole application.
                MsgBox("系統有一些問題了 !!  請洽專業人員 !!!!")
                End
            End If
        Else
            ' For an existing row, nulls are replaced with an empty string or zero and saved, as
            ' for a new row.
            For ix As Integer = 0 To (Rs2.Fields.Count - 1)
                If IsDBNull(Rs2.Fields(ix).Value) = True Then
                    If Rs2.Fields(ix).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(ix).Value = ""
                    Else
                        Rs2.Fields(ix).Value = 0
                    End If
                End If
            Next ix
            Rs2.Update()
        End If
    End Sub

#End Region

#Region " 發票檔選擇程式 "

    '// 發票檔選擇程式
    Public Sub ChooseInvo1stOLD()
        Call ExpTableStru.AdoPiRcFile()
        Mdb2 = OperDir & "PIRECORD.MDB;"
        Conn2 = CreateObject("ADODB.Connection")
        Rs2 = CreateObject("ADODB.Recordset")
        ''  聯結到檔案
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = CursorLocationEnum.adUseServer
        SqlString2 = ("PIRECORD")
        Rs2.Index = ("PINUMBER")
        Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"
        ' Rs2 is left open on the first match, or at EOF if none.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
    End Sub

    Public Sub CmbChoosePkg()
    End Sub

    Public Sub CmbChooseInvo()
    End Sub

#End Region

End Class
