' Builds a SASO version of a packing list: each packing row that carries a SASO number gets its
' SASO descriptions from the SASO table and is appended to the packing database of the same number
' under MorePkDir. The matching proforma row is also updated in both directions. Para picks the
' source: NOCMB reads the ordinary packing directory after PkBthChoose, and CMB reads the combined
' packing directory. State lives in shared form fields: PKNO names the files, Rs1, Rs11, Rs12 and
' Rs13 hold the source, target, SASO and proforma tables, and each RsOp flag is "Y" while its
' recordset is open. Rs2/Conn2 (NOCMB) or Rs7/Conn7 (CMB) must be open on entry, because both
' outcomes of each branch close them.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only the branch whose Para value matches, so any other Para value does nothing. The two
    ''' branches take the same steps but differ in source directory, null handling, field copying
    ''' and ITMREC numbering.
    ''' </summary>
    Sub DoPkgForSaso()
        If Para = "NOCMB" Then
            ' Dir returns an empty string when the folder is absent, so the MOREPK folder is
            ' created on the first run and left alone after that.
            If Trim(Dir(DistDir & "SHIPPING\MOREPK", FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "SHIPPING\MOREPK")
            End If
            PkBthChoose()
            ' A missing packing file ends the run here: the open Rs2 connection is closed and the
            ' form is reset, and no other database is opened.
            If Trim(Dir(OPKDIR & PKNO & ".MDB", FileAttribute.Normal)) = "" Then
                MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                Rs2.Close() : Conn2.Close() : RsOp2 = "N"
                FormReNew()
            Else
                Mdb1 = OPKDIR & PKNO & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Server-side cursor location 2 and open option 512 (table direct) are what ADO
                ' needs for Index and Seek on a Jet table. Cursor type 1 and lock type 3 give an
                ' editable keyset cursor with optimistic locking.
                Rs1.CursorLocation = 2
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                RsOp1 = "Y"

                ' CC1 is set to MORE only for this AdoPkFile call and is cleared right after it.
                CC1 = "MORE"
                AdoPkFile()
                CC1 = ""

                Mdb11 = MorePkDir & PKNO & ".MDB;"
                SqlString11 = "TABLE1"
                Conn11 = New ADODB.Connection
                Rs11 = New ADODB.Recordset
                Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs11.CursorLocation = 2
                Rs11.Index = "ITMREC"
                Rs11.Open(SqlString11, Conn11, 1, 3, 512)
                RsOp11 = "Y"

                ' SasoFile runs before SASO.MDB is opened from OperDir. That table is indexed by
                ' SASONBR for the lookups made for each row.
                ExpBrarorexA.SasoFile()
                Mdb12 = OperDir & "SASO.MDB;"
                SqlString12 = "TABLE1"
                Conn12 = New ADODB.Connection
                Rs12 = New ADODB.Recordset
                Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs12.CursorLocation = 2
                Rs12.Index = "SASONBR"
                Rs12.Open(SqlString12, Conn12, 1, 3, 512)
                RsOp12 = "Y"

                ' An empty packing list skips the loop and only reports that nothing can be done.
                ' The databases are still closed and the form still closes.
                If Rs1.RecordCount > 0 Then
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        ' Each null field of the source row is replaced before the row is read:
                        ' type 202 (variable-length Unicode text) gets an empty string and every
                        ' other type gets 0. This keeps the Trim and numeric tests below from
                        ' meeting DBNull. The row is saved after each replaced field.
                        For i = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(i).Value) Then
                                If Rs1.Fields(i).Type = 202 Then
                                    Rs1.Fields(i).Value = ""
                                Else
                                    Rs1.Fields(i).Value = 0
                                End If
                                Rs1.Update()
                            End If
                        Next
                        ' Rows with a blank SASO number are not copied to the target at all.
                        If Trim(Rs1.Fields("SASONBR").Value) <> "" Then
                            Text10.Text = Trim(Rs1.Fields("SASONBR").Value)
                            Text11.Text = Trim(Rs1.Fields("PIODNB").Value)

                            ' RCN is the key used to seek the matching row through the proforma
                            ' file's ITMREC index.
                            REC = Rs1.Fields("RCN").Value

                            ' The SASO table is requeried for every row and its index is set again
                            ' before the Seek. Seek option 1 finds the first row equal to the SASO
                            ' number. EOF means there was no match, so SDES1 and SDES2 keep their
                            ' packing values.
                            Rs12.Requery()
                            Rs12.Index = "SASONBR"
                            Rs12.Seek(Text10.Text, 1)

                            If Not Rs12.EOF Then
                                Rs1.Fields("SDES1").Value = Rs12.Fields("SDES1").Value
                                Rs1.Fields("SDES2").Value = Rs12.Fields("SDES2").Value
                                Rs1.Update()
                            End If

                            ' The new target row is first saved with every field blanked (type 202
                            ' gets an empty string, the rest get 0). Target columns with no
                            ' same-named source column therefore end up blank or 0 rather than
                            ' null.
                            Rs11.AddNew()
                            For i = 0 To Rs11.Fields.Count - 1
                                If Rs11.Fields(i).Type = 202 Then
                                    Rs11.Fields(i).Value = ""
                                Else
                                    Rs11.Fields(i).Value = 0
                                End If
                            Next
                            Rs11.Update()
                            ' Fields are matched by position and copied only where both tables use
                            ' the same name at that index. Rs1.Fields(i) is read for every target
                            ' index, so the source must have at least as many fields as the
                            ' target.
                            For i = 0 To Rs11.Fields.Count - 1
                                If Rs11.Fields(i).Name = Rs1.Fields(i).Name Then
                                    Rs11.Fields(i).Value = Rs1.Fields(i).Value
                                End If
                            Next
                            ' ITMREC is set after the row has already been saved once, so the
                            ' count includes the new row. Appending to an empty target numbers the
                            ' rows 1, 2, 3 in loop order.
                            Rs11.Fields("ITMREC").Value = Rs11.RecordCount
                            Rs11.Update()

                            ' The proforma file is touched only when the row names one in PIODNB
                            ' and OPIDIR holds that file. Otherwise the row is finished after the
                            ' append.
                            If Trim(Text11.Text) <> "" Then
                                PINO = Trim(Text11.Text)
                                If Trim(Dir(OPIDIR & PINO & ".MDB", FileAttribute.Normal)) <> "" Then
                                    Mdb13 = OPIDIR & PINO & ".MDB;"
                                    SqlString13 = "TABLE1"
                                    Conn13 = New ADODB.Connection
                                    Rs13 = New ADODB.Recordset
                                    Conn13.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb13 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                    Rs13.CursorLocation = 2
                                    Rs13.Index = "ITMREC"
                                    Rs13.Open(SqlString13, Conn13, 1, 3, 512)
                                    RsOp13 = "Y"

                                    ' When the proforma row is found, its QUP is kept and the SASO
                                    ' number and descriptions are written onto it. Its UPBRANCH is
                                    ' overwritten only by a nonzero packing value.
                                    Rs13.Seek(REC, 1)
                                    If Not Rs13.EOF Then
                                        MQUP = Rs13.Fields("QUP").Value
                                        Rs13.Fields("SASONBR").Value = Rs1.Fields("SASONBR").Value
                                        Rs13.Fields("SDES1").Value = Rs1.Fields("SDES1").Value
                                        Rs13.Fields("SDES2").Value = Rs1.Fields("SDES2").Value
                                        If Rs1.Fields("UPBRANCH").Value <> 0 Then Rs13.Fields("UPBRANCH").Value = Rs1.Fields("UPBRANCH").Value
                                        Rs13.Update()
                                    Else
                                        ' MQUP is reset to 0 when no proforma row matches, so the
                                        ' back-fill below cannot reuse the previous row's value.
                                        MQUP = 0
                                    End If
                                    Rs13.Close()
                                    Conn13.Close() : RsOp13 = "N"
                                    ' Back-fill runs the other way. A packing row whose UPBRANCH
                                    ' is 0 takes the proforma QUP, so UPBRANCH 0 with QUP 3.5
                                    ' becomes 3.5. UPBRANCH 2 stays 2, and that value was already
                                    ' written to the proforma above.
                                    If MQUP <> 0 Then
                                        If Rs1.Fields("UPBRANCH").Value = 0 Then
                                            Rs1.Fields("UPBRANCH").Value = MQUP
                                            Rs1.Update()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        Rs1.MoveNext()
                    Loop
                    MsgBox("裝箱單 " & PKNO & " 的 SASO 裝箱單已經做好了 ! 要轉 EXCEL 請到 裝箱單修改程式去做 !")
                Else
                    MsgBox("裝箱單 " & PKNO & " 沒有任何一筆資料 ! 沒法做 !!!")
                End If

                ' All four recordsets are closed whether or not rows existed. This form then
                ' closes and EXPALL is shown.
                Rs1.Close() : Conn1.Close() : RsOp1 = "N"
                Rs11.Close() : Conn11.Close() : RsOp11 = "N"
                Rs12.Close() : Conn12.Close() : RsOp12 = "N"
                Rs2.Close() : Conn2.Close() : RsOp2 = "N"

                Me.Close()
                EXPALL.Show()
            End If
        End If

        ' Mirrors the branch above but reads ExpCmbPkDir and closes Rs7/Conn7 instead of
        ' Rs2/Conn2. PkBthChoose is not called here.
        If Para = "CMB" Then
            If Trim(Dir(DistDir & "SHIPPING\MOREPK", FileAttribute.Directory)) = "" Then
                MkDir(DistDir & "SHIPPING\MOREPK")
            End If
            If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB", FileAttribute.Normal)) = "" Then
                MsgBox("目前合併 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                Rs7.Close() : Conn7.Close() : RsOp7 = "N"
                FormReNew()
            Else
                Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = 2
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                RsOp1 = "Y"

                CC1 = "MORE"
                AdoPkFile()
                CC1 = ""

                Mdb11 = MorePkDir & PKNO & ".MDB;"
                SqlString11 = "TABLE1"
                Conn11 = New ADODB.Connection
                Rs11 = New ADODB.Recordset
                Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs11.CursorLocation = 2
                Rs11.Index = "ITMREC"
                Rs11.Open(SqlString11, Conn11, 1, 3, 512)
                RsOp11 = "Y"

                ExpBrarorexA.SasoFile()
                Mdb12 = OperDir & "SASO.MDB;"
                SqlString12 = "TABLE1"
                Conn12 = New ADODB.Connection
                Rs12 = New ADODB.Recordset
                Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs12.CursorLocation = 2
                Rs12.Index = "SASONBR"
                Rs12.Open(SqlString12, Conn12, 1, 3, 512)
                RsOp12 = "Y"

                If Rs1.RecordCount > 0 Then
                    Rs1.MoveFirst()
                    ' Unlike the plain branch, nulls are not replaced here before the Trim and <>
                    ' 0 tests; a null SASO number skips the row like a blank one.
                    Do While Not Rs1.EOF
                        If Not IsDBNull(Rs1.Fields("SASONBR").Value) AndAlso Trim(Rs1.Fields("SASONBR").Value) <> "" Then
                            Text10.Text = Trim(Rs1.Fields("SASONBR").Value)
                            Text11.Text = Trim(Rs1.Fields("PIODNB").Value)

                            REC = Rs1.Fields("RCN").Value

                            Rs12.Requery()
                            Rs12.Index = "SASONBR"
                            Rs12.Seek(Text10.Text, 1)
                            If Not Rs12.EOF Then
                                Rs1.Fields("SDES1").Value = Rs12.Fields("SDES1").Value
                                Rs1.Fields("SDES2").Value = Rs12.Fields("SDES2").Value
                                Rs1.Update()
                            End If

                            ' Here the new row is not pre-blanked, and fields are copied purely by
                            ' position with no name check. The target's field order must therefore
                            ' match the source's, and source nulls are copied as they are.
                            Rs11.AddNew()
                            For i = 0 To Rs11.Fields.Count - 1
                                Rs11.Fields(i).Value = Rs1.Fields(i).Value
                            Next
                            ' ITMREC is computed as RecordCount + 1 while the new row is still
                            ' pending, before its single Update.
                            Rs11.Fields("ITMREC").Value = Rs11.RecordCount + 1
                            Rs11.Update()

                            If Trim(Text11.Text) <> "" Then
                                PINO = Trim(Text11.Text)
                                If Trim(Dir(OPIDIR & PINO & ".MDB", FileAttribute.Normal)) <> "" Then
                                    Mdb13 = OPIDIR & PINO & ".MDB;"
                                    SqlString13 = "TABLE1"
                                    Conn13 = New ADODB.Connection
                                    Rs13 = New ADODB.Recordset
                                    Conn13.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb13 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                    Rs13.CursorLocation = 2
                                    Rs13.Index = "ITMREC"
                                    Rs13.Open(SqlString13, Conn13, 1, 3, 512)
                                    RsOp13 = "Y"

                                    Rs13.Seek(REC, 1)
                                    If Not Rs13.EOF Then
                                        MQUP = Rs13.Fields("QUP").Value
                                        Rs13.Fields("SASONBR").Value = Rs1.Fields("SASONBR").Value
                                        Rs13.Fields("SDES1").Value = Rs1.Fields("SDES1").Value
                                        Rs13.Fields("SDES2").Value = Rs1.Fields("SDES2").Value
                                        If Rs1.Fields("UPBRANCH").Value <> 0 Then Rs13.Fields("UPBRANCH").Value = Rs1.Fields("UPBRANCH").Value
                                        Rs13.Update()
                                    Else
                                        MQUP = 0
                                    End If
                                    Rs13.Close()
                                    Conn13.Close() : RsOp13 = "N"
                                    If MQUP <> 0 Then
                                        If Rs1.Fields("UPBRANCH").Value = 0 Then
                                            Rs1.Fields("UPBRANCH").Value = MQUP
                                            Rs1.Update()
                                        End If
                                    End If
                                End If
                            End If

                        End If
                        Rs1.MoveNext()
                    Loop
                    MsgBox("合併裝箱單 " & PKNO & " 的 SASO 裝箱單已經做好了 ! 要轉 EXCEL 請到 裝箱單修改程式去做 !")
                Else
                    MsgBox("合併裝箱單 " & PKNO & " 沒有任何一筆資料 ! 沒法做 !!!")
                End If

                ' Same cleanup as the plain branch, except that Rs7/Conn7 is closed as the
                ' recordset that was open on entry.
                Rs1.Close() : Conn1.Close() : RsOp1 = "N"
                Rs11.Close() : Conn11.Close() : RsOp11 = "N"
                Rs12.Close() : Conn12.Close() : RsOp12 = "N"
                Rs7.Close() : Conn7.Close() : RsOp7 = "N"

                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub
End Class
