' Works out a carton code for packing rows held in a password-protected Jet database and opens the
' recordsets this relies on. CallRs1Pk opens the table as Rs1 with a server-side, keyset,
' table-direct cursor on the ITMREC index, which Seek needs. JudgeEachPkgType then reads Rs1's
' current row, picks a code from which numeric fields are zero, and writes it to CTN. When a row
' starts a group, it may first look ahead to the next row and then Seek back by ITMREC.
' CallRs5PiFile opens a second file the same way as Rs5.
Imports Microsoft.Office.Interop
Imports System
Imports System.Drawing.Printing
Imports ADODB

Imports System.Data.SqlClient

Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs Rs1 open and positioned, and PKRCN set. The first five blocks need a nonblank PIODNB
    ''' and a nonzero RCN, and they test patterns of PK1, PK2, NW, GW and MEA that do not overlap,
    ''' so at most one of them fits a row. For example, PK1 5, PK2 0 and nonzero weights give "1O0".
    ''' A row where only some of NW, GW and MEA are zero fits none of them and keeps its CTN. VB's
    ''' And evaluates every operand, so every field is read each time.
    ''' </summary>
    Public Sub JudgeEachPkgType() 'switch pkg type for single carton

        'check if single carton, change CTN

        If Trim(Rs1.Fields!PIODNB.Value) <> "" And Rs1.Fields!RCN.Value <> 0 And Rs1.Fields!PK1.Value <> 0 _
            And Rs1.Fields!PK2.Value <> 0 And Rs1.Fields!SQ.Value >= 0 And Rs1.Fields!NW.Value <> 0 _
            And Rs1.Fields!GW.Value <> 0 And Rs1.Fields!MEA.Value <> 0 Then

            Rs1.Fields!CTN.Value = "3O4"
            Rs1.Update()

        End If

        If Trim(Rs1.Fields!PIODNB.Value) <> "" And Rs1.Fields!RCN.Value <> 0 And Rs1.Fields!PK1.Value <> 0 _
            And Rs1.Fields!PK2.Value = 0 And Rs1.Fields!SQ.Value >= 0 And Rs1.Fields!NW.Value <> 0 _
            And Rs1.Fields!GW.Value <> 0 And Rs1.Fields!MEA.Value <> 0 Then

            Rs1.Fields!CTN.Value = "1O0"
            Rs1.Update()

        End If

        If Trim(Rs1.Fields!PIODNB.Value) <> "" And Rs1.Fields!RCN.Value <> 0 And Rs1.Fields!PK1.Value <> 0 _
            And Rs1.Fields!PK2.Value = 0 And Rs1.Fields!SQ.Value >= 0 And Rs1.Fields!NW.Value = 0 _
            And Rs1.Fields!GW.Value = 0 And Rs1.Fields!MEA.Value = 0 Then

            Rs1.Fields!CTN.Value = "2O1"
            Rs1.Update()

        End If

        If Trim(Rs1.Fields!PIODNB.Value) <> "" And Rs1.Fields!RCN.Value <> 0 And Rs1.Fields!PK1.Value = 0 _
            And Rs1.Fields!PK2.Value = 0 And Rs1.Fields!SQ.Value >= 0 And Rs1.Fields!NW.Value <> 0 _
            And Rs1.Fields!GW.Value <> 0 And Rs1.Fields!MEA.Value <> 0 Then

            Rs1.Fields!CTN.Value = "2O3"
            Rs1.Update()

        End If

        If Trim(Rs1.Fields!PIODNB.Value) <> "" And Rs1.Fields!RCN.Value <> 0 And Rs1.Fields!PK1.Value = 0 _
            And Rs1.Fields!PK2.Value = 0 And Rs1.Fields!SQ.Value >= 0 And Rs1.Fields!NW.Value = 0 _
            And Rs1.Fields!GW.Value = 0 And Rs1.Fields!MEA.Value = 0 Then
            ' This branch writes to the row found at PKRCN, not to the row just tested. The index
            ' is set again after Requery because ADO's Seek needs a server-side, table-direct
            ' recordset with an index.
            If Rs1.Fields!PKTYPE.Value = "P" Then

                Rs1.Requery()
                Rs1.Index = "ITMREC"

                Rs1.Seek(PKRCN, ADODB.SeekEnum.adSeekFirstEQ)

                Rs1.Fields!CTN.Value = "5P"
                Rs1.Fields!PKTYPE.Value = "P"
                Rs1.Update()
            Else

                ' The current ITMREC is saved so the cursor can come back after looking at the
                ' next row. Each branch below ends in Exit Do, so the body runs once.
                Dim ChkPkEnd As String = ""
                Dim ChkPkNowRec As Double = Rs1.Fields!ITMREC.Value

                Do While ChkPkEnd = ""

                    Rs1.MoveNext()
                    If Not Rs1.EOF Then

                        ' ChkPkTypeRec is not declared here, so the value stays set after the
                        ' method returns.
                        ChkPkTypeRec = Rs1.Fields!ITMREC.Value

                        If Rs1.Fields!PKTYPE.Value = "M" Then

                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(ChkPkTypeRec, ADODB.SeekEnum.adSeekFirstEQ)
                            If Not Rs1.EOF Then

                                ' Walks backward from the "M" row down to PKRCN. Example: PKRCN 10
                                ' and an M row at 13 give 13 as 4M7, 12 and 11 as 4M6, and 10 as
                                ' 4M5. The cursor then returns to the current row.
                                While Rs1.Fields!ITMREC.Value <= ChkPkTypeRec And _
                                    Rs1.Fields!ITMREC.Value >= PKRCN
                                    If Rs1.Fields!ITMREC.Value = ChkPkTypeRec Then
                                        Rs1.Fields!CTN.Value = "4M7"
                                        Rs1.Fields!PKTYPE.Value = "M"
                                    Else
                                        If Rs1.Fields!ITMREC.Value = PKRCN Then
                                            Rs1.Fields!CTN.Value = "4M5"
                                            Rs1.Fields!PKTYPE.Value = "M"
                                        Else
                                            Rs1.Fields!CTN.Value = "4M6"
                                            Rs1.Fields!PKTYPE.Value = "M"
                                        End If

                                    End If
                                    Rs1.Update()
                                    Rs1.MovePrevious()
                                    ' Reaching the start of the table leaves no current row, so
                                    ' MoveFirst restores one before the walk stops.
                                    If Rs1.BOF Then Rs1.MoveFirst() : Exit While
                                End While
                                Rs1.Seek(ChkPkNowRec, ADODB.SeekEnum.adSeekFirstEQ)
                            End If
                            Exit Do
                        Else
                            'single carton
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            ' The code goes on the current row, found again by its ITMREC, and
                            ' that row's PKTYPE is cleared.
                            Rs1.Seek(ChkPkNowRec, ADODB.SeekEnum.adSeekFirstEQ)
                            ' A row whose next row is not "M" is treated as standing alone.
                            Rs1.Fields!CTN.Value = "2O2"
                            Rs1.Fields!PKTYPE.Value = ""
                            Rs1.Update()

                            Exit Do

                        End If

                    Else
                        ' At the end of the table nothing is written, and the cursor is left on
                        ' the PKRCN row.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKRCN, ADODB.SeekEnum.adSeekFirstEQ)
                        ChkPkEnd = "N"
                        Exit Do
                    End If

                Loop


            End If

        End If

        ' These rows are the reverse of the ones above, with a blank PIODNB and RCN 0. The check
        ' runs on whatever row the cursor now holds, which the block above may have moved.
        If Trim(Rs1.Fields!PIODNB.Value) = "" And Rs1.Fields!RCN.Value = 0 And Rs1.Fields!PK1.Value <> 0 _
            And Rs1.Fields!SQ.Value = 0 And Rs1.Fields!NW.Value <> 0 _
            And Rs1.Fields!GW.Value <> 0 And Rs1.Fields!MEA.Value <> 0 Then


            If Rs1.Fields!NMK.Value = "Y" Then

                Rs1.Fields!CTN.Value = "5PDES"

                Rs1.Update()

            Else

                ' The previous row is only read, and MoveNext comes back before the write, so the
                ' update lands on the "L" row. For example, a previous PKTYPE of "M" gives
                ' "4MDES". Any other NMK value leaves CTN as it was.
                If Rs1.Fields!NMK.Value = "L" Then

                    Rs1.MovePrevious()

                    If Rs1.Fields!PKTYPE.Value = "M" Then
                        Rs1.MoveNext()

                        Rs1.Fields!CTN.Value = "4MDES"
                        Rs1.Update()

                    Else

                        Rs1.MoveNext()
                        Rs1.Fields!CTN.Value = "5PDES"
                        Rs1.Update()
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' The ".MDB;" suffix closes the Data Source property, so the password property follows it. For
    ''' example, Mdb1 "dir\A1.MDB;" yields "Data Source=dir\A1.MDB;Jet OLEDB:Database Password=...".
    ''' </summary>
    Sub CallRs1Pk()
        Mdb1 = OPKDIR & PKNO & ".MDB;"
        TblName = "TABLE1"
        CC = ""
        AdoPkFile()
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset


        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & _
                    "Jet OLEDB:Database Password=" & PSWD & ";")

        ' A server cursor with adCmdTableDirect and the Index set before Open is what lets
        ' JudgeEachPkgType call Seek on Rs1.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp1 is set only after Open succeeds.
        RsOp1 = "Y"
    End Sub

    ''' <summary>
    ''' This mirrors CallRs1Pk for Rs5, except that AdoPiFile runs before the path is built.
    ''' </summary>
    Sub CallRs5PiFile()

        AdoPiFile()
        Mdb5 = OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1" 'OK 

        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset


        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & _
                         "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
        ' This records which index Rs5 is currently using.
        NowIndexRs5 = "ITMREC"

    End Sub

End Class
