' Copies one bill-of-materials product, the number held in MfaBom.MPRN, from the four A-grade BOM
' tables into the four tables of the grade typed in TxtBomCopy(0), under the new number typed in
' TxtBomCopy(1). It closes the form's shared recordsets, reopens the A tables as sources Rs1,
' Rs10, Rs11 and Rs12, and opens the chosen grade's tables as targets Rs15 to Rs18, all indexed on
' PRONBR so Seek can find a product. A seek in ABOM01 and the first target table picks the path:
' if the new number is absent, rows are copied field by field; if present, the user is asked, and
' Yes hands off to the CallRs234 sequence. It always ends by closing the recordsets and this form
' and showing CMBALL.
Imports JRO
Imports ADOX
Imports System.Math
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in order: reset connections, open sources, open targets, choose a copy method, copy,
    ''' report, close. Every recordset and connection here is a shared form-level field, so the
    ''' other routines called below see the same objects.
    ''' </summary>
    Sub BomAgradeToBomBCDEgrade()
        ' Rs1, Rs10, Rs2, Rs3 and Rs4 are closed without checking their RsOp flag. ADO raises an
        ' error when Close is called on a closed object, so these must already be open on entry.
        ' Each RsOp flag is set to "N" to record the closed state.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"

        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"

        Rs2.Close()
        Conn2.Close()
        RsOp2 = "N"

        Rs3.Close()
        Conn3.Close()
        RsOp3 = "N"

        Rs4.Close()
        Conn4.Close()
        RsOp4 = "N"

        ' Rs5 is the only recordset guarded by its flag, so this method also runs when Rs5 was
        ' never opened.
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
        End If

        ' AllBomFile takes its input only through the shared BomFile variable, so BomFile has to
        ' be set before each of the four calls.
        BomFile = "ABOM01"
        Call mfaBom.AllBomFile()
        BomFile = "ABOM02"
        Call mfaBom.AllBomFile()
        BomFile = "ABOM03"
        Call mfaBom.AllBomFile()
        BomFile = "ABOM04"
        Call mfaBom.AllBomFile()

        ' Opens ABOM01 as source Rs1. The three blocks below follow the same pattern for ABOM02 to
        ' ABOM04 into Rs10, Rs11 and Rs12.
        BomFile = "ABOM01"
        ' Mdb1 ends with ";" so that it ends the Data Source key in the connection string. ProdDir
        ' is joined with no separator, so it must already end with one. For example, a ProdDir
        ' ending in a backslash gives a path ending in ABOM01.MDB;.
        Mdb1 = ProdDir & BomFile & ".MDB;"
        ' The table opened has the same name as its file, so ABOM01.MDB is read through its ABOM01
        ' table.
        SqlString1 = BomFile
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                        & Mdb1 & ("Jet OLEDB:Database Password=" &
                            PSWD & ";")))
        ' Sets a server-side cursor (adUseServer). Together with the table-direct open below, ADO
        ' needs this for the Index property and Seek.
        Rs1.CursorLocation = 2
        ' Seek looks up the PRONBR index, so every lookup in this method is by product number.
        Rs1.Index = "PRONBR"
        ' Opens with a keyset cursor (1), optimistic locking (3) and table-direct access (512).
        ' This allows Seek, AddNew and Update on the table.
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        RsOp1 = "Y"

        ' Second source table. It is opened the same way as ABOM01.
        BomFile = "ABOM02"
        Mdb10 = ProdDir & BomFile & ".MDB;"
        SqlString10 = BomFile
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                        & Mdb10 & ("Jet OLEDB:Database Password=" &
                            PSWD & ";")))
        Rs10.CursorLocation = 2
        Rs10.Index = "PRONBR"
        Rs10.Open(SqlString10, Conn10, 1, 3, 512)
        RsOp10 = "Y"

        ' Third source table, ABOM03, into Rs11.
        BomFile = "ABOM03"
        Mdb11 = ProdDir & BomFile & ".MDB;"
        SqlString11 = BomFile
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                        & Mdb11 & ("Jet OLEDB:Database Password=" &
                            PSWD & ";")))
        Rs11.CursorLocation = 2
        Rs11.Index = "PRONBR"
        Rs11.Open(SqlString11, Conn11, 1, 3, 512)
        RsOp11 = "Y"

        ' Fourth source table, ABOM04, into Rs12.
        BomFile = "ABOM04"
        Mdb12 = ProdDir & BomFile & ".MDB;"
        SqlString12 = BomFile
        Conn12 = New ADODB.Connection
        Rs12 = New ADODB.Recordset
        Conn12.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                        & Mdb12 & ("Jet OLEDB:Database Password=" &
                            PSWD & ";")))
        Rs12.CursorLocation = 2
        Rs12.Index = "PRONBR"
        Rs12.Open(SqlString12, Conn12, 1, 3, 512)
        RsOp12 = "Y"

        ' Each letter block opens that grade's four tables as targets Rs15 to Rs18, in the same
        ' slot order as the sources. Rs15 pairs with Rs1, Rs16 with Rs10, Rs17 with Rs11 and Rs18
        ' with Rs12.
        If Trim(TxtBomCopy(0).Text) = "A" Then

            ' For grade A the targets are the same A files as the sources. They are opened on
            ' separate connections, so copying A to A adds the new number to the same tables the
            ' data is read from.
            BomFile = "ABOM01"
            Call mfaBom.AllBomFile()
            BomFile = "ABOM02"
            Call mfaBom.AllBomFile()
            BomFile = "ABOM03"
            Call mfaBom.AllBomFile()
            BomFile = "ABOM04"
            Call mfaBom.AllBomFile()

            ' Target slot 1 is opened with the same settings as the sources, so Seek and AddNew
            ' work on it.
            BomFile = "ABOM01"
            Mdb15 = ProdDir & BomFile & ".MDB;"
            SqlString15 = BomFile
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb15 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs15.CursorLocation = 2
            Rs15.Index = "PRONBR"
            Rs15.Open(SqlString15, Conn15, 1, 3, 512)
            RsOp15 = "Y"

            BomFile = "ABOM02"
            Mdb16 = ProdDir & BomFile & ".MDB;"
            SqlString16 = BomFile
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb16 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs16.CursorLocation = 2
            Rs16.Index = "PRONBR"
            Rs16.Open(SqlString16, Conn16, 1, 3, 512)
            RsOp16 = "Y"

            BomFile = "ABOM03"
            Mdb17 = ProdDir & BomFile & ".MDB;"
            SqlString17 = BomFile
            Conn17 = New ADODB.Connection
            Rs17 = New ADODB.Recordset
            Conn17.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb17 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs17.CursorLocation = 2
            Rs17.Index = "PRONBR"
            Rs17.Open(SqlString17, Conn17, 1, 3, 512)
            RsOp17 = "Y"

            BomFile = "ABOM04"
            Mdb18 = ProdDir & BomFile & ".MDB;"
            SqlString18 = BomFile
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb18 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs18.CursorLocation = 2
            Rs18.Index = "PRONBR"
            Rs18.Open(SqlString18, Conn18, 1, 3, 512)
            RsOp18 = "Y"

        End If

        ' Grade B targets. Only the file prefix differs from the A block.
        If Trim(TxtBomCopy(0).Text) = "B" Then

            BomFile = "BBOM01"
            Call mfaBom.AllBomFile()
            BomFile = "BBOM02"
            Call mfaBom.AllBomFile()
            BomFile = "BBOM03"
            Call mfaBom.AllBomFile()
            BomFile = "BBOM04"
            Call mfaBom.AllBomFile()

            BomFile = "BBOM01"
            Mdb15 = ProdDir & BomFile & ".MDB;"
            SqlString15 = BomFile
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb15 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs15.CursorLocation = 2
            Rs15.Index = "PRONBR"
            Rs15.Open(SqlString15, Conn15, 1, 3, 512)
            RsOp15 = "Y"

            BomFile = "BBOM02"
            Mdb16 = ProdDir & BomFile & ".MDB;"
            SqlString16 = BomFile
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb16 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs16.CursorLocation = 2
            Rs16.Index = "PRONBR"
            Rs16.Open(SqlString16, Conn16, 1, 3, 512)
            RsOp16 = "Y"

            BomFile = "BBOM03"
            Mdb17 = ProdDir & BomFile & ".MDB;"
            SqlString17 = BomFile
            Conn17 = New ADODB.Connection
            Rs17 = New ADODB.Recordset
            Conn17.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb17 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs17.CursorLocation = 2
            Rs17.Index = "PRONBR"
            Rs17.Open(SqlString17, Conn17, 1, 3, 512)
            RsOp17 = "Y"

            BomFile = "BBOM04"
            Mdb18 = ProdDir & BomFile & ".MDB;"
            SqlString18 = BomFile
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb18 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs18.CursorLocation = 2
            Rs18.Index = "PRONBR"
            Rs18.Open(SqlString18, Conn18, 1, 3, 512)
            RsOp18 = "Y"

        End If

        ' Grade C targets, opened the same way.
        If Trim(TxtBomCopy(0).Text) = "C" Then

            BomFile = "CBOM01"
            Call mfaBom.AllBomFile()
            BomFile = "CBOM02"
            Call mfaBom.AllBomFile()
            BomFile = "CBOM03"
            Call mfaBom.AllBomFile()
            BomFile = "CBOM04"
            Call mfaBom.AllBomFile()

            BomFile = "CBOM01"
            Mdb15 = ProdDir & BomFile & ".MDB;"
            SqlString15 = BomFile
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb15 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs15.CursorLocation = 2
            Rs15.Index = "PRONBR"
            Rs15.Open(SqlString15, Conn15, 1, 3, 512)
            RsOp15 = "Y"

            BomFile = "CBOM02"
            Mdb16 = ProdDir & BomFile & ".MDB;"
            SqlString16 = BomFile
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb16 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs16.CursorLocation = 2
            Rs16.Index = "PRONBR"
            Rs16.Open(SqlString16, Conn16, 1, 3, 512)
            RsOp16 = "Y"

            BomFile = "CBOM03"
            Mdb17 = ProdDir & BomFile & ".MDB;"
            SqlString17 = BomFile
            Conn17 = New ADODB.Connection
            Rs17 = New ADODB.Recordset
            Conn17.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb17 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs17.CursorLocation = 2
            Rs17.Index = "PRONBR"
            Rs17.Open(SqlString17, Conn17, 1, 3, 512)
            RsOp17 = "Y"

            BomFile = "CBOM04"
            Mdb18 = ProdDir & BomFile & ".MDB;"
            SqlString18 = BomFile
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb18 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs18.CursorLocation = 2
            Rs18.Index = "PRONBR"
            Rs18.Open(SqlString18, Conn18, 1, 3, 512)
            RsOp18 = "Y"

        End If

        ' Grade D targets, opened the same way.
        If Trim(TxtBomCopy(0).Text) = "D" Then

            BomFile = "DBOM01"
            Call mfaBom.AllBomFile()
            BomFile = "DBOM02"
            Call mfaBom.AllBomFile()
            BomFile = "DBOM03"
            Call mfaBom.AllBomFile()
            BomFile = "DBOM04"
            Call mfaBom.AllBomFile()

            BomFile = "DBOM01"
            Mdb15 = ProdDir & BomFile & ".MDB;"
            SqlString15 = BomFile
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb15 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs15.CursorLocation = 2
            Rs15.Index = "PRONBR"
            Rs15.Open(SqlString15, Conn15, 1, 3, 512)
            RsOp15 = "Y"

            BomFile = "DBOM02"
            Mdb16 = ProdDir & BomFile & ".MDB;"
            SqlString16 = BomFile
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb16 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs16.CursorLocation = 2
            Rs16.Index = "PRONBR"
            Rs16.Open(SqlString16, Conn16, 1, 3, 512)
            RsOp16 = "Y"

            BomFile = "DBOM03"
            Mdb17 = ProdDir & BomFile & ".MDB;"
            SqlString17 = BomFile
            Conn17 = New ADODB.Connection
            Rs17 = New ADODB.Recordset
            Conn17.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb17 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs17.CursorLocation = 2
            Rs17.Index = "PRONBR"
            Rs17.Open(SqlString17, Conn17, 1, 3, 512)
            RsOp17 = "Y"

            BomFile = "DBOM04"
            Mdb18 = ProdDir & BomFile & ".MDB;"
            SqlString18 = BomFile
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb18 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs18.CursorLocation = 2
            Rs18.Index = "PRONBR"
            Rs18.Open(SqlString18, Conn18, 1, 3, 512)
            RsOp18 = "Y"

        End If

        ' Grade E targets, opened the same way.
        If Trim(TxtBomCopy(0).Text) = "E" Then

            BomFile = "EBOM01"
            Call mfaBom.AllBomFile()
            BomFile = "EBOM02"
            Call mfaBom.AllBomFile()
            BomFile = "EBOM03"
            Call mfaBom.AllBomFile()
            BomFile = "EBOM04"
            Call mfaBom.AllBomFile()

            BomFile = "EBOM01"
            Mdb15 = ProdDir & BomFile & ".MDB;"
            SqlString15 = BomFile
            Conn15 = New ADODB.Connection
            Rs15 = New ADODB.Recordset
            Conn15.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb15 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs15.CursorLocation = 2
            Rs15.Index = "PRONBR"
            Rs15.Open(SqlString15, Conn15, 1, 3, 512)
            RsOp15 = "Y"

            BomFile = "EBOM02"
            Mdb16 = ProdDir & BomFile & ".MDB;"
            SqlString16 = BomFile
            Conn16 = New ADODB.Connection
            Rs16 = New ADODB.Recordset
            Conn16.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb16 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs16.CursorLocation = 2
            Rs16.Index = "PRONBR"
            Rs16.Open(SqlString16, Conn16, 1, 3, 512)
            RsOp16 = "Y"

            BomFile = "EBOM03"
            Mdb17 = ProdDir & BomFile & ".MDB;"
            SqlString17 = BomFile
            Conn17 = New ADODB.Connection
            Rs17 = New ADODB.Recordset
            Conn17.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb17 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs17.CursorLocation = 2
            Rs17.Index = "PRONBR"
            Rs17.Open(SqlString17, Conn17, 1, 3, 512)
            RsOp17 = "Y"

            BomFile = "EBOM04"
            Mdb18 = ProdDir & BomFile & ".MDB;"
            SqlString18 = BomFile
            Conn18 = New ADODB.Connection
            Rs18 = New ADODB.Recordset
            Conn18.Open(("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                            & Mdb18 & ("Jet OLEDB:Database Password=" &
                                PSWD & ";")))
            Rs18.CursorLocation = 2
            Rs18.Index = "PRONBR"
            Rs18.Open(SqlString18, Conn18, 1, 3, 512)
            RsOp18 = "Y"

        End If

        ' An empty BomCopyMethod means nothing is copied. It stays empty when the source product
        ' is not in ABOM01 or when the user declines.
        BomCopyMethod = ""
        ' Only ABOM01 decides whether the source product exists. Absence from the other three
        ' source tables is handled per table later.
        Rs1.Seek(MfaBom.MPRN)
        If Not Rs1.EOF Then
            ' Only the first target table, Rs15, decides between the two methods. The other three
            ' targets are checked one by one during the copy.
            Rs15.Seek(TxtBomCopy(1).Text)
            If Rs15.EOF Then
                BomCopyMethod = "1"
            Else
                ' Warns that the product number already exists and asks for Yes only when
                ' materials really should be added under that number.
                MSGREPLY = MsgBox("成品編號  " & TxtBomCopy(1).Text & "已經有了 !! " _
                                 & "如果你確定是要將物料加在這個編號裏面才點 [YES], " _
                                        & "否則請點 [NO] !!", MsgBoxStyle.YesNo)
                ' 6 is the Yes result of MsgBox. Choosing No leaves BomCopyMethod empty, so
                ' nothing is copied under the existing number.
                If MSGREPLY = 6 Then
                    BomCopyMethod = "2"
                Else
                    BomCopyMethod = ""
                End If
            End If
        End If

        ' Method 1 means the new number is absent in the first target file.
        If BomCopyMethod = "1" Then

            ' The source and target are sought again here, so each of the four table pairs is
            ' judged on its own. A pair is skipped when the source lacks the product or the target
            ' already holds the new number.
            Rs1.Seek(MfaBom.MPRN)
            If Rs1.EOF Then
            Else
                ' Rs15 should still be at EOF here, because method 1 was chosen after this same
                ' seek found nothing.
                Rs15.Seek(TxtBomCopy(1).Text)
                If Rs15.EOF Then
                    ' Only the one record that Seek positioned on is copied from each source
                    ' table.
                    Rs15.AddNew()
                    ' Fields are matched by position, not by name. The target's field count drives
                    ' the loop, so the target's layout must line up with the source's field for
                    ' field.
                    For i As Integer = 0 To Rs15.Fields.Count - 1
                        Rs15.Fields(i).Value = Rs1.Fields(i).Value
                    Next

                    ' The positional copy also copied the old PRONBR. This line replaces it with
                    ' the new number before the row is saved.
                    Rs15.fields("PRONBR").value = txtBomCopy(1).text
                    ' Update saves the new row. Without it, the row added by AddNew would not be
                    ' committed.
                    Rs15.Update()
                End If
            End If
            ' VB names are not case-sensitive, so this is the same Rs10.Seek on MfaBom.MPRN as in
            ' the other blocks.
            Rs10.seek(mfabom.mprn)

            ' Second pair: ABOM02 source to target slot 2, with the same checks and the same field
            ' copy.
            If Rs10.EOF Then
            Else
                Rs16.Seek(TxtBomCopy(1).Text)
                If Rs16.EOF Then
                    Rs16.AddNew()
                    For i As Integer = 0 To Rs16.Fields.Count - 1
                        Rs16.Fields(i).Value = Rs10.Fields(i).Value
                    Next
                    Rs16.fields("PRONBR").value = txtBomCopy(1).text
                    Rs16.Update()
                End If
            End If

            ' Third pair: ABOM03 source to target slot 3.
            Rs11.Seek(MfaBom.MPRN)
            If Rs11.EOF Then
            Else
                Rs17.Seek(TxtBomCopy(1).Text)
                If Rs17.EOF Then
                    Rs17.AddNew()
                    For i As Integer = 0 To Rs17.Fields.Count - 1
                        Rs17.Fields(i).Value = Rs11.Fields(i).Value
                    Next
                    Rs17.fields("PRONBR").value = txtBomCopy(1).text
                    Rs17.Update()
                End If
            End If

            ' Fourth pair: ABOM04 source to target slot 4.
            Rs12.Seek(MfaBom.MPRN)
            If Rs12.EOF Then
            Else
                Rs18.Seek(TxtBomCopy(1).Text)
                If Rs18.EOF Then
                    Rs18.AddNew()
                    For i As Integer = 0 To Rs18.Fields.Count - 1
                        Rs18.Fields(i).Value = Rs12.Fields(i).Value
                    Next
                    Rs18.fields("PRONBR").value = txtBomCopy(1).text
                    Rs18.Update()
                End If
            End If
        End If

        ' When the new number already exists and the user confirmed, the copy is done by these
        ' five routines in this order instead of the field copy above.
        If BomCopyMethod = "2" Then
            Call CallRs234()
            Call CallRs8Rs9()
            Call CallRs5()
            Call Rs1ToRs5ForCopyAddAfter()
            Call Rs5ToRs1ForCopyAddAfter()
        End If

        ' The success message shows for either method, even when some table pairs were skipped. It
        ' says the A-grade BOM number was copied to the new number in the chosen grade.
        If BomCopyMethod <> "" Then
            MsgBox("A 級 BOM 編號  " & MfaBom.MPRN & "  已經 COPY 到  " & _
                   TxtBomCopy(0).Text & "級的 ---  " & _
                    TxtBomCopy(1).Text & "   !!! ")
        End If

        ' Cleanup and the form close run on every path, including when the user chose No or the
        ' source product was not found.
        Call closeRsConn()
        Me.Close()

        ' After this form closes, CMBALL is shown.
        CMBALL.Show()
    End Sub

End Class
