' Rebuilds an invoice table so its items are grouped by P/I number, in the order each P/I first
' appears in the packing items (Rs1), and opens the signature-picture table.
' Rs4ChangeToRs7ThenToRs4 first records that order in the packing order table (Rs10). It then
' reopens Rs4 on the export invoice file and copies the matching rows from Rs7 into it, one P/I
' group at a time. Rs4, Rs1, PINO and the other connection and path fields are shared with the
' rest of the form. Each RsOp flag is set to "Y" when its recordset is opened and "N" when it is
' closed.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form


    Dim Cmb1stPino As String
    ''' <summary>
    ''' Rs1 must already be open and Rs4 and Conn4 must already be open on entry, because both are
    ''' used without being opened first; Rs4 is left open on exit.
    ''' </summary>
    Public Sub Rs4ChangeToRs7ThenToRs4()
        Text = "重新整理 P/I 的順序 !!![11111]"
        AdoPkPiOrder()
        Mdb10 = CmbPkDir & Trim(PKNO) & ".MDB;"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        SqlString10 = "TABLE1"
        Rs10.Index = "PIODNB"
        ' Option 512 is adCmdTableDirect, which opens the table itself so that the Index and Seek
        ' calls below can be used.
        Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp10 = "Y"
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        Dim I As Integer
        ' Adds each P/I number to Rs10 once, in ITMREC order; blank PIODNB values are skipped.
        Do While Not Rs1.EOF
            Text = "重新整理 P/I 的順序 !!![11111]   " & Rs1.Fields("ITMREC").Value
            PINO = Trim(Rs1.Fields("PIODNB").Value)
            If Trim(PINO) <> "" Then
                Rs10.Requery()
                Rs10.Index = "PIODNB"
                Rs10.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs10.EOF = True Then
                    Rs10.AddNew()
                    ' Type 202 is adVarWChar, so text fields start as empty strings and every
                    ' other field starts as 0.
                    For I = 0 To Rs10.Fields.Count - 1
                        If Rs10.Fields(I).Type = 202 Then
                            Rs10.Fields(I).Value = ""
                        Else
                            Rs10.Fields(I).Value = 0
                        End If
                    Next
                    ' Example: Rs1 rows in ITMREC order with PIODNB A, B, A, C give INORDER 1 for
                    ' A, 2 for B and 3 for C; the second A is found by Seek and not added again.
                    Rs10.Fields("INORDER").Value = Rs10.RecordCount + 1
                    Rs10.Fields("PIODNB").Value = PINO
                    Rs10.Update()
                End If
            End If
            Rs1.MoveNext()
        Loop
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        ' PINO was overwritten in the loop above, so it is reset to the stored first P/I before
        ' the file paths are built from it.
        PINO = Cmb1stPino
        If PIQT = "CMB" Then
            CC = "CMB"
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then ExpOdrToHistory.AdoInFile()
            CC = ""
            Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
        Else
            CC = ""
            CC1 = ""
            TblName = "TABLE1"
            If FALST = "Y" Then ExpOdrToHistory.AdoInFile()
            Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
        End If
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset

        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs4.Index = "ITMREC"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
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
        Rs7.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs7.Index = "PINOSRCN"
        SqlString7 = "TABLE1"
        Rs7.Open(SqlString7, Conn7, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp7 = "Y"
        Text = "重新整理 P/I 的順序 !!![22222]"
        Rs10.Requery()
        Rs10.Index = "INORDER"
        ' The guard stops MoveFirst from failing when the order table is empty.
        If Not (Rs10.BOF = True And Rs10.EOF = True) Then
            Rs10.MoveFirst()
            PINO = Trim(Rs10.Fields("PIODNB").Value)
            Rs10.MoveFirst()
        End If
        Do While Not Rs10.EOF
            PINO2 = Rs10.Fields("PIODNB").Value
            Rs7.Requery()
            Rs7.Index = "PINOSRCN"
            Rs7.Seek(PINO2, ADODB.SeekEnum.adSeekFirstEQ)
            ' The PINOSRCN index keeps the rows of one P/I together after the Seek, so rows are
            ' copied until the PINO value changes. If the Seek finds nothing, EOF is already true
            ' and no rows are copied.
            Do While Not Rs7.EOF
                If Rs7.Fields("PINO").Value = PINO2 Then
                    Rs4.AddNew()
                    ' New rows are numbered from the current row count. Fields from 1 onward are
                    ' copied by position, so Rs4 and Rs7 need the same field order.
                    Rs4.Fields("ITMREC").Value = Rs4.RecordCount + 1
                    For I = 1 To Rs4.Fields.Count - 1
                        Rs4.Fields(I).Value = Rs7.Fields(I).Value
                    Next
                    Rs4.Update()
                    Rs7.MoveNext()
                Else
                    ' Moving past the last record sets EOF, which ends the inner loop once the
                    ' group is finished.
                    Rs7.MoveLast()
                    Rs7.MoveNext()
                End If
            Loop
            Rs10.MoveNext()
        Loop


        Rs7.Close()
        Conn7.Close()
        RsOp7 = "N"
        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"
    End Sub
    ''' <summary>
    ''' Selects the second signature file when TutorStatus is "Y" or "X". The PICNAME-indexed
    ''' recordset is left open for later use.
    ''' </summary>
    Public Sub CallSignFile()

        Call SignPictureFile()

        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Mdb29 = "C:\JALMETRO\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\JALMETRO\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"


        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset

        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp29 = "Y"
    End Sub

End Class
