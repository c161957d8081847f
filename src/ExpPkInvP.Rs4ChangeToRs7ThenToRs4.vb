' Rebuilds an invoice table so its rows are grouped by P/I number in a fixed order. First it walks
' the item records in Rs1 by ITMREC and writes each new P/I number once into an order table in the
' packing database, numbering them as they are first met. Then it closes Rs4 and reopens it on a
' target invoice database. For each P/I in that order, it copies the matching rows from a source
' database (Rs7) into it. Rs1, Rs4 and Conn4 must already be open when this is called, and Rs4 is
' left open afterwards.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports ADOX
Imports JRO
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Dim Cmb1stPino As String
    Public Sub Rs4ChangeToRs7ThenToRs4()
        Dim J As Integer
        Text = "重新整理 P/I 的順序 !!![11111]"
        AdoPkPiOrder()
        ' The trailing semicolon ends the Data Source part, so the password clause can be appended
        ' directly in the connection string.
        Mdb10 = CmbPkDir & (Trim(PKNO)) & ".MDB;"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs10.CursorLocation = CursorLocationEnum.adUseServer
        SqlString10 = "TABLE1"
        Rs10.Index = "PIODNB"
        ' A server-side cursor opened with adCmdTableDirect is what lets the Jet provider use
        ' Index and Seek on this recordset.
        Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"

        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        While Rs1.EOF = False
            Text = "重新整理 P/I 的順序 !!![11111]   " & Rs1.Fields("ITMREC").Value
            PINO = Trim(Rs1.Fields("PIODNB").Value)
            If Trim(PINO) <> "" Then
                Rs10.Requery()
                Rs10.Index = "PIODNB"
                ' EOF after the seek means this P/I is not recorded yet, so a repeated P/I number
                ' gets only one order row.
                Rs10.Seek(PINO, SeekEnum.adSeekFirstEQ)
                If Rs10.EOF = True Then
                    Rs10.AddNew()
                    ' Text fields get "" and all others get 0, so the new row has no nulls.
                    For K As Integer = 0 To (Rs10.Fields.Count - 1)
                        If Rs10.Fields(K).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs10.Fields(K).Value = ""
                        Else
                            Rs10.Fields(K).Value = 0
                        End If
                    Next K
                    ' The order number is the current row count plus one: with 3 P/Is already
                    ' stored, the next new one gets INORDER 4.
                    Rs10.Fields("INORDER").Value = Rs10.RecordCount + 1
                    Rs10.Fields("PIODNB").Value = PINO
                    Rs10.Update()
                End If
            End If
            Rs1.MoveNext()
        End While

        ' The invoice recordset is closed here so it can be reopened on a database chosen by PIQT.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        PINO = Cmb1stPino
        ' With "CMB", both the target and the source paths use the combined-invoice directories.
        ' Otherwise the target path adds the PKTRN prefix and the source comes from StTemInvDir.
        If PIQT = "CMB" Then
            CC = "CMB"
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then
                Call AdoInFile()
            End If
            CC = ""
            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            CC = ""
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then
                Call AdoInFile()
            End If
            Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
        End If
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        Rs4.Index = "ITMREC"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        PINO = Cmb1stPino
        If PIQT = "CMB" Then
            Mdb7 = CmbInvDir & PINO & ".MDB;"
        Else
            Mdb7 = StTemInvDir & PINO & ".MDB;"
        End If
        TblName = "TABLE1"
        TblNameA = "TABLE1"
        Conn7 = New ADODB.Connection
        Rs7 = New ADODB.Recordset
        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs7.CursorLocation = CursorLocationEnum.adUseServer
        Rs7.Index = "PINOSRCN"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp7 = "Y"

        Text = "重新整理 P/I 的順序 !!![22222]"
        Rs10.Requery()
        Rs10.Index = "INORDER"
        ' Calling MoveFirst on an empty recordset would raise an error, so the order table is
        ' checked for rows first.
        If Not (Rs10.BOF = True And Rs10.EOF = True) Then
            Rs10.MoveFirst()

            PINO = Trim(Rs10.Fields("PIODNB").Value)
            Rs10.MoveFirst()
        End If
        While Rs10.EOF = False
            PINO2 = Rs10.Fields("PIODNB").Value
            Rs7.Requery()
            Rs7.Index = "PINOSRCN"
            ' Seek lands on the first source row for this P/I. The inner loop copies the following
            ' rows while their PINO still matches.
            Rs7.Seek(PINO2, SeekEnum.adSeekFirstEQ)
            While Rs7.EOF = False
                If Rs7.Fields("PINO").Value = PINO2 Then
                    Rs4.AddNew()
                    ' ITMREC is renumbered in sequence across all copied rows. Field 0 is skipped,
                    ' and fields 1 onward are copied by position, so both TABLE1 layouts must
                    ' share the same column order.
                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                    For J = 1 To (Rs4.Fields.Count - 1)
                        Rs4.Fields(J).Value = Rs7.Fields(J).Value
                    Next J
                    Rs4.Update()
                    Rs7.MoveNext()
                Else
                    ' Moving to the last row and then past it forces EOF, which ends the inner
                    ' loop once a different P/I is reached.
                    Rs7.MoveLast()
                    Rs7.MoveNext()
                End If
            End While
            Rs10.MoveNext()
        End While
        Rs7.Close()
        Conn7.Close()
        RsOp7 = "N"
        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"
    End Sub
End Class
