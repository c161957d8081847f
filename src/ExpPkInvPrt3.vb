' Opens an updatable server-side recordset over the 產品 table of a Jet database and leaves the
' connection and recordset in ProSinMdl01 for other code; the database path is chosen from shared
' module state.
Imports System.Drawing.Printing
Imports ADODB
Imports System.Data.OleDb
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Public Sub OpenRs21()
        ExpOdrToHistory.KillMdb = "Y"
        ' CMB skips rebuilding the path only for ST and STB; other PIQT values also skip it for
        ' SASOPK and SASOINV, and a skipped rebuild keeps the earlier Mdb21.
        If ExpTableStru.PIQT = "CMB" Then
            If ProSinMdl01.CaseType = "ST" Or ProSinMdl01.CaseType = "STB" Then
            Else
                ProSinMdl01.CC1 = ""
                ExpTableStru.TblName = "產品"
                If ExpTableStru.FALST = "Y" Then
                    Call ExpBrarorexA.AdoOri()
                End If
                ProSinMdl01.CC1 = ""
                ' The trailing semicolon ends the Data Source part of the connection string.
                ProSinMdl01.Mdb21 = "C:\ORIGIN\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
            End If
        Else
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
            Else
                If ProSinMdl01.CaseType = "ST" Or ProSinMdl01.CaseType = "STB" Then
                Else
                    ProSinMdl01.CC1 = ""
                    ExpTableStru.TblName = "產品"
                    If ExpTableStru.FALST = "Y" Then
                        Call ExpBrarorexA.AdoOri()
                    End If

                    ProSinMdl01.CC1 = ""
                    ProSinMdl01.Mdb21 = "C:\ORIGIN\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
                End If
            End If
        End If


        ProSinMdl01.Conn21 = New ConnectionClass
        ProSinMdl01.Rs21 = New RecordsetClass
        ProSinMdl01.Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + ProSinMdl01.Mdb21)
        ' Setting Index needs a server cursor and a table-direct open.
        ProSinMdl01.Rs21.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs21.Index = "cccSeqNo"
        ProSinMdl01.SqlString21 = "產品"
        ProSinMdl01.Rs21.Open(ProSinMdl01.SqlString21, ProSinMdl01.Conn21, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' Marks Rs21 as open for other code.
        ProSinMdl01.RsOp21 = "Y"

    End Sub
End Class
