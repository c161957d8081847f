Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the Jet database at ProSinMdl01.Mdb21 and binds Rs21 straight to the 產品 table. For CMB
    ''' quotes, SASOPK/SASOINV forms or case types STA, STB and STM, Mdb21 is not rebuilt here, so
    ''' it must already hold a path.
    ''' </summary>
    Sub OpenRs21old()
        ExpOdrToHistory.KillMdb = "Y"
        If ExpTableStru.PIQT = "CMB" Then
        Else
            If ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV" Then
            Else
                If ProSinMdl01.CaseType = "STA" Or ProSinMdl01.CaseType = "STB" Or ProSinMdl01.CaseType = "STM" Then
                Else
                    ProSinMdl01.CC1 = ""
                    ExpTableStru.TblName = "產品"
                    If ExpTableStru.FALST = "Y" Then
                        ExpBrarorexA.AdoOri()
                    End If
                    ProSinMdl01.CC1 = ""
                    ' The name is PKTRN followed by PINO. For example, "PK" and "123" give
                    ' C:\ORIGIN\PK123.MDB; the trailing semicolon ends the Data Source part of the
                    ' connection string.
                    ProSinMdl01.Mdb21 = "C:\ORIGIN\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
                End If
            End If
        End If
        ProSinMdl01.Conn21 = New ADODB.Connection
        ProSinMdl01.Rs21 = New ADODB.Recordset
        ProSinMdl01.Conn21.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb21)
        ' A server-side cursor with adCmdTableDirect lets the recordset use the cccSeqNo index set
        ' below.
        ProSinMdl01.Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs21.Index = "cccSeqNo"
        ProSinMdl01.SqlString21 = "產品"
        ProSinMdl01.Rs21.Open(ProSinMdl01.SqlString21, ProSinMdl01.Conn21, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp21 becomes "Y" only after both Open calls have returned without error.
        ProSinMdl01.RsOp21 = "Y"
    End Sub

    ''' <summary>
    ''' Does nothing for PRCADJ. Other forms move focus to Text50, and any form outside the listed
    ''' packing forms first shows the numbering reminder.
    ''' </summary>
    Private Sub OptKind1_Click(sender As Object, e As EventArgs) Handles OptKind1.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
            Else
                MsgBox("挑選 JALRINEX 價時, INVOICE 的筆號會依照工廠代碼的順序自動填 1,2,3...等. 不是 P/I 的筆號或原始編號 !! 特此提醒 !!")
            End If
            Text50.Focus()
        End If
    End Sub

End Class
