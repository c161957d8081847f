' Rebuilds the P/I sequence for a packing list and then refills an invoice table in that sequence.
' It first records each distinct PIODNB from Rs1, walked in ITMREC order, into an order table with
' increasing INORDER numbers. It then reopens Rs4 on an invoice file chosen by PIQT and walks the
' order table by INORDER. For each P/I it copies that P/I's matching Rs7 rows into Rs4 with fresh
' item numbers.
Imports ADODB
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Dim Cmb1stPino As String


    Public Sub Rs4ChangeToRs7ThenToRs4()
        Text = "重新整理 P/I 的順序 !!![11111]"
        Call AdoPkPiOrder()
        ' The path keeps its trailing semicolon so the password property can be appended directly
        ' in the connection string.
        Mdb10 = CmbPkDir & Trim(PKNO) & ".MDB;"
        Conn10 = New ConnectionClass
        Rs10 = New RecordsetClass
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side cursor (2) opened table-direct (512) as keyset (1) with optimistic locking
        ' (3) is what allows Index and Seek here.
        Rs10.CursorLocation = 2
        SqlString10 = "TABLE1"
        Rs10.Index = "PIODNB"
        Rs10.Open(SqlString10, Conn10, 1, 3, 512)
        RsOp10 = "Y"
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            Me.Text = "重新整理 P/I 的順序 !!![11111]   " & Rs1.Fields("ITMREC").Value
            PINO = Trim(Rs1.Fields("PIODNB").Value)
            If Trim(PINO) <> "" Then
                Rs10.Requery()
                Rs10.Index = "PIODNB"
                ' Option 1 seeks the first equal key; no match leaves EOF, meaning this P/I is not
                ' yet listed.
                Rs10.Seek(PINO, 1)
                If Rs10.EOF Then
                    Rs10.AddNew()
                    ' Every field of the new row is filled, with "" for wide-text fields (202) and
                    ' 0 for the rest.
                    For X As Integer = 0 To Rs10.Fields.Count - 1
                        If Rs10.Fields(X).Type = 202 Then
                            Rs10.Fields(X).Value = ""
                        Else
                            Rs10.Fields(X).Value = 0
                        End If
                    Next X
                    ' With three P/Is already stored, this one gets INORDER 4, so the order
                    ' follows each P/I's first appearance in Rs1.
                    Rs10.Fields("INORDER").Value = Rs10.RecordCount + 1
                    Rs10.Fields("PIODNB").Value = PINO
                    Rs10.Update()
                End If
            End If
            Rs1.MoveNext()
        Loop
        ' Rs4 is closed before the optional history step, then reopened on the target invoice
        ' file.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        PINO = Cmb1stPino
        If PIQT = "CMB" Then
            CC = "CMB"
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then
                Call ExpOdrToHistory.AdoInFile()
            End If
            CC = ""
            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            CC = ""
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then
                Call ExpOdrToHistory.AdoInFile()
            End If
            Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
        End If
        Conn4 = New ConnectionClass
        Rs4 = New RecordsetClass
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = 2
        Rs4.Index = "ITMREC"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
        RsOp4 = "Y"
        PINO = Cmb1stPino
        If PIQT = "CMB" Then
            Mdb7 = CmbInvDir & PINO & ".MDB;"
        Else
            Mdb7 = StTemInvDir & PINO & ".MDB;"
        End If
        TblName = "TABLE1"
        TblNameA = "TABLE1"
        Conn7 = New ConnectionClass
        Rs7 = New RecordsetClass
        Conn7.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb7 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs7.CursorLocation = 2
        Rs7.Index = "PINOSRCN"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, 1, 3, 512)
        RsOp7 = "Y"
        Me.Text = "重新整理 P/I 的順序 !!![22222]"
        Rs10.Requery()
        Rs10.Index = "INORDER"
        ' When the order table has rows, PINO ends as the first P/I by INORDER; otherwise it stays
        ' Cmb1stPino.
        If Not (Rs10.BOF = True And Rs10.EOF = True) Then
            Rs10.MoveFirst()
            PINO = Trim(Rs10.Fields("PIODNB").Value)
            Rs10.MoveFirst()
        End If
        Do While Not Rs10.EOF
            PINO2 = Rs10.Fields("PIODNB").Value
            Rs7.Requery()
            Rs7.Index = "PINOSRCN"
            Rs7.Seek(PINO2, 1)
            ' Matching Rs7 rows are copied in turn. At the first row of another P/I, MoveLast then
            ' MoveNext forces EOF to end the loop.
            Do While Not Rs7.EOF
                If Rs7.Fields("PINO").Value = PINO2 Then
                    Rs4.AddNew()
                    ' ITMREC is renumbered sequentially. Field 0 is skipped and the remaining
                    ' fields are copied by position, so both tables need the same column order.
                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                    For X As Integer = 1 To Rs4.Fields.Count - 1
                        Rs4.Fields(X).Value = Rs7.Fields(X).Value
                    Next
                    Rs4.Update()
                    Rs7.MoveNext()
                Else
                    Rs7.MoveLast()
                    Rs7.MoveNext()
                End If
            Loop
            Rs10.MoveNext()
        Loop
        ' Rs4 stays open for the caller.
        Rs7.Close()
        Conn7.Close()
        RsOp7 = "N"
        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"
    End Sub
End Class
