' Assigns a code to the CTN field of the current TABLE1 row, based on which of PIODNB, RCN, PK1,
' PK2, SQ, NW, GW and MEA are blank or zero. For some rows it also looks at the PKTYPE and NMK
' fields of neighbouring rows. CallRs1Pk opens the table as Rs1 over a password-protected Jet
' database, using a server-side keyset cursor on the ITMREC index. JudgeEachPkgType then reads and
' writes the row Rs1 is positioned on and saves each code at once with Update. Some paths move the
' cursor with Requery and Seek, so the caller's current row can change.
Imports ADODB
Imports ADOX
Imports JRO
Imports System.Data.OleDb
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The checks are separate If blocks, not ElseIf, so each later test reads whatever row is
    ''' current after the earlier blocks. VB's And evaluates every operand, so all the fields in a
    ''' test are read each time.
    ''' </summary>
    Public Sub JudgeEachPkgType()
        ' The first five tests differ only in PK1, PK2 and the NW/GW/MEA trio, and no two of them
        ' can match the same row; every value being set gives 3O4.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "3O4" 'ok
            Rs1.Update()
        End If
        ' With PK1 set and PK2 zero, NW, GW and MEA all nonzero gives 1O0, all three zero gives
        ' 2O1 in the next block, and mixed cases match neither.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "1O0"
            Rs1.Update()
        End If
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 And Rs1.Fields("MEA").Value = 0 Then
            Rs1.Fields("CTN").Value = "2O1" 'ok
            Rs1.Update()
        End If
        ' PK1 and PK2 both zero with weights present gives 2O3; with the weights also zero, the
        ' next block decides from PKTYPE and the following row.
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            Rs1.Fields("CTN").Value = "2O3" 'ok
            Rs1.Update()
        End If
        If Trim(Rs1.Fields("PIODNB").Value) <> "" And Rs1.Fields("RCN").Value <> 0 And Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("SQ").Value <> 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 And Rs1.Fields("MEA").Value = 0 Then
            ' After Requery the cursor seeks on the ITMREC index to the row whose ITMREC is PKRCN,
            ' and that row gets 5P.
            If Rs1.Fields("PKTYPE").Value = "P" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN, SeekEnum.adSeekFirstEQ)
                Rs1.Fields("CTN").Value = "5P"
                Rs1.Fields("PKTYPE").Value = "P"
                Rs1.Update()
            Else
                Dim PkTypeP As String
                PkTypeP = ""
                ' The body runs once, since it either exits on a following row or sets PkTypeP to
                ' N at end of file, so only the row right after is examined.
                Do Until PkTypeP <> ""
                    Rs1.MoveNext()
                    If Rs1.EOF = False Then
                        ' A following M row closes a group: its ITMREC is kept in ChkPkTypeRec and
                        ' the cursor seeks to it before walking back.
                        If Rs1.Fields("PKTYPE").Value = "M" Then
                            ChkPkTypeRec = Rs1.Fields("ITMREC").Value
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(ChkPkTypeRec, SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
TblLoop2:

                                ' Walks backward from the M row down to row PKRCN. With PKRCN 10
                                ' and M at 13, row 13 gets 4M7, rows 12 and 11 get 4M6 and row 10
                                ' gets 4M5. The walk ends on the first row outside that range, and
                                ' the cursor then returns to row PKRCN.
                                If Rs1.Fields("ITMREC").Value <= ChkPkTypeRec And Rs1.Fields("ITMREC").Value >= PKRCN Then
                                    If Rs1.Fields("ITMREC").Value = ChkPkTypeRec Then
                                        Rs1.Fields("CTN").Value = "4M7"
                                        Rs1.Fields("PKTYPE").Value = "M"
                                    ElseIf Rs1.Fields("ITMREC").Value = PKRCN Then
                                        Rs1.Fields("CTN").Value = "4M5"
                                        Rs1.Fields("PKTYPE").Value = "M"
                                    Else
                                        Rs1.Fields("CTN").Value = "4M6"
                                        Rs1.Fields("PKTYPE").Value = "M"
                                    End If
                                    Rs1.Update()
                                    Rs1.MovePrevious()
                                    If Rs1.BOF Then Rs1.MoveFirst() Else GoTo TblLoop2
                                End If
                                ' Whether the walk left the range or reached BOF, the cursor ends
                                ' on row PKRCN.
                                Rs1.Seek(PKRCN, SeekEnum.adSeekFirstEQ)
                            End If
                        Else
                            ' When the next row is not M, row PKRCN gets 2O2 and a blank PKTYPE.
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(PKRCN, SeekEnum.adSeekFirstEQ)
                            Rs1.Fields("CTN").Value = "2O2"
                            Rs1.Fields("PKTYPE").Value = ""
                            Rs1.Update()
                        End If
                        Exit Do
                    Else
                        ' With no following row, the cursor returns to row PKRCN and its CTN stays
                        ' unchanged.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKRCN, SeekEnum.adSeekFirstEQ)
                        PkTypeP = "N"
                    End If
                Loop
            End If
        End If
        ' These rows are coded by NMK: Y gives 5PDES, L takes 4MDES or 5PDES from the previous
        ' row's PKTYPE, and any other NMK leaves CTN as it is.
        If Trim(Rs1.Fields("PIODNB").Value) = "" And Rs1.Fields("RCN").Value = 0 And Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("SQ").Value = 0 And Rs1.Fields("NW").Value <> 0 And Rs1.Fields("GW").Value <> 0 And Rs1.Fields("MEA").Value <> 0 Then
            If Rs1.Fields("NMK").Value = "Y" Then
                Rs1.Fields("CTN").Value = "5PDES" 'ok
                Rs1.Update()
            ElseIf Rs1.Fields("NMK").Value = "L" Then
                ' MovePrevious then MoveNext peeks at the row above and returns, so the update
                ' lands on the original row.
                Rs1.MovePrevious()
                If Rs1.Fields("PKTYPE").Value = "M" Then
                    Rs1.MoveNext()
                    Rs1.Fields("CTN").Value = "4MDES" 'ok
                    Rs1.Update()
                Else
                    Rs1.MoveNext()
                    Rs1.Fields("CTN").Value = "5PDES" 'ok
                    Rs1.Update()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Must run before JudgeEachPkgType, since it creates the connection and Rs1 and sets RsOp1 to
    ''' Y.
    ''' </summary>
    Public Sub CallRs1Pk()
        ' The trailing semicolon in Mdb1 ends the Data Source part of the connection string, so
        ' the password property can follow directly.
        Mdb1 = OPKDIR & PKNO & ".MDB;"
        TblName = "TABLE1"
        CC = ""
        AdoPkFile()
        SqlString1 = "TABLE1"
        Conn1 = New ConnectionClass
        Rs1 = New RecordsetClass
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' ADO's Seek on a Jet table needs a server cursor, adCmdTableDirect and a named Index, so
        ' Index is set before Open.
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
    End Sub
End Class
