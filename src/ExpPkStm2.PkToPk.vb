' Moves rows marked with "*" in the OTR1 field from one password-protected Jet database table to
' another, with a set of older grid handlers that put that mark on rows. The two handlers act on
' Rs1's current row, chosen by the shared Para and PIQT modes: they toggle the mark or call
' Rs1SaveItem. PkToPk opens the source file named by PKNO on entry and the target file named by
' NewPkTrn & PINO, both from OPKDIR with password PSWD. It appends marked rows to the target,
' deletes them from the source, then renumbers the source's ITMREC values. The RsOp4 and RsOp6
' flags record whether each recordset is open.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When Para is "NOCMB" and PIQT is "PKGA", flips OTR1 between "*" and "" on Rs1's current row
    ''' and saves it at once; PkToPk later moves exactly the rows left with "*".
    ''' </summary>
    Private Sub DGd1_DblClickold()
        If Para = "NOCMB" Then
            If PIQT = "PKGA" Then
                If Rs1.Fields("OTR1").Value = "*" Then
                    Rs1.Fields("OTR1").Value = ""
                    Rs1.Update()
                Else
                    Rs1.Fields("OTR1").Value = "*"
                    Rs1.Update()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter and F2 toggle the mark in "PKGA" mode, while PageDown only sets the PgeDwn flag. In
    ''' "DOCA" or "INVEDIT" mode, Enter or F4 saves through Rs1SaveItem instead.
    ''' </summary>
    Private Sub DGd1_KeyDownold(ByVal KeyCode As Integer, ByVal Shift As Integer)
        If Para = "NOCMB" Then
            If PIQT = "PKGA" Then
                If KeyCode = Windows.Forms.Keys.Enter Then
                    If Rs1.Fields("OTR1").Value = "*" Then
                        Rs1.Fields("OTR1").Value = ""
                        Rs1.Update()
                    Else
                        Rs1.Fields("OTR1").Value = "*"
                        Rs1.Update()
                    End If
                End If
                If KeyCode = Windows.Forms.Keys.PageDown Then PgeDwn = "Y"
                If KeyCode = Windows.Forms.Keys.F2 Then
                    If Rs1.Fields("OTR1").Value = "*" Then
                        Rs1.Fields("OTR1").Value = ""
                        Rs1.Update()
                    Else
                        Rs1.Fields("OTR1").Value = "*"
                        Rs1.Update()
                    End If
                End If
            End If
            If PIQT = "DOCA" Or PIQT = "INVEDIT" Then
                If KeyCode = Windows.Forms.Keys.Enter Then
                    Rs1SaveItem()
                End If
                If KeyCode = Windows.Forms.Keys.F4 Then Rs1SaveItem()
            End If
        End If

        ' In "CMB" mode, Enter toggles the mark for "PKGA" or saves for "CMBINV". F2 toggles the
        ' mark only for "PKGA", F4 saves only for "DOCA", and F3 does nothing.
        If Para = "CMB" Then
            If KeyCode = Windows.Forms.Keys.Enter Then
                If PIQT = "PKGA" Then
                    If Rs1.Fields("OTR1").Value = "*" Then
                        Rs1.Fields("OTR1").Value = ""
                        Rs1.Update()
                    Else
                        Rs1.Fields("OTR1").Value = "*"
                        Rs1.Update()
                    End If
                End If
                If Para = "CMB" And PIQT = "CMBINV" Then Rs1SaveItem()
            End If

            If KeyCode = Windows.Forms.Keys.F2 Then
                If PIQT = "PKGA" Then
                    If Rs1.Fields("OTR1").Value = "*" Then
                        Rs1.Fields("OTR1").Value = ""
                        Rs1.Update()
                    Else
                        Rs1.Fields("OTR1").Value = "*"
                        Rs1.Update()
                    End If
                End If
            End If

            If KeyCode = Windows.Forms.Keys.F3 Then
            End If

            If KeyCode = Windows.Forms.Keys.F4 Then
                If PIQT = "DOCA" Then Rs1SaveItem()
            End If
        End If
    End Sub
    Sub PkToPk()
        adoPkfile()
        ' The trailing semicolon ends the Data Source part of the connection string built below.
        Mdb4 = OPKDIR & PKNO & ".MDB;"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString4 = "TABLE1"
        ' With table-direct access on index ITMREC, rows are visited in ITMREC order.
        Rs4.Index = "ITMREC"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        ' PKNO is overwritten here, so after this method it names the target file, not the source.
        PKNO = NewPkTrn & PINO
        adoPkfile()
        Mdb6 = OPKDIR & PKNO & ".MDB;"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString6 = "TABLE1"
        Rs6.Index = "ITMREC"
        Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
        Rs4.MoveFirst()
        While Not Rs4.EOF
            If Trim(Rs4.Fields("OTR1").Value) = "*" Then
                Rs6.AddNew()
                ' Copies by column position, and only where the column name at that index matches
                ' in both tables.
                For i = 0 To Rs6.Fields.Count - 1
                    If Rs6.Fields(i).Name = Rs4.Fields(i).Name Then Rs6.Fields(i).Value = Rs4.Fields(i)
                Next
                Rs6.Fields("OTR1").Value = ""
                ' Appended rows are numbered after the target's current count; a target holding 5
                ' rows gives the next copy ITMREC 6.
                Rs6.Fields("ITMREC").Value = Rs6.RecordCount + 1
                Rs6.Update()
                Rs4.MoveNext()
            Else
                Rs4.MoveNext()
            End If
        End While
        ' Deletion is a separate pass after copying, walking from the last row back to the first.
        Rs4.MoveLast()
        While Not Rs4.BOF
            If Trim(Rs4.Fields("OTR1").Value) = "*" Then
                Rs4.Delete()
            End If
            Rs4.MovePrevious()
        End While
        ' Closes gaps left by the deletions: rows with ITMREC 1, 3 and 4 become 1, 2 and 3.
        ' Requery drops the deleted rows first, and the index is set again.
        If Rs4.RecordCount > 0 Then
            Rs4.Requery() : Rs4.Index = "ITMREC"
            Rs4.MoveFirst()
            REC = 1
            Do While Not Rs4.EOF
                Rs4.Fields("ITMREC").Value = REC
                Rs4.Update()
                REC = REC + 1
                Rs4.MoveNext()
            Loop
        End If
        ' Both recordsets and connections are closed, and the flags are reset to "N" so other code
        ' sees them as closed.
        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"
        Rs6.Close()
        Conn6.Close()
        RsOp6 = "N"
        MsgBox("FINISHED !!!!!!")
        FormReNew()
    End Sub

End Class
