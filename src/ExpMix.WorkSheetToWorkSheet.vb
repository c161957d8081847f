' Copies rows from the worksheet database at a fixed path into TABLE1 of the worksheet database
' under OperDir, then closes every connection and shows EXPALL. Source rows are read in NBR order,
' and each one is looked up in the target by its NBR and FCTY pair. A missing row is inserted with
' all fields zero-filled and then given the source values; an existing row is overwritten with
' them. The Rs/Conn objects are shared variables, and RsOp flags record which pairs are open so
' that CloseRsConn closes only those. On any error, whatever is still open is closed and the
' exception is rethrown to the caller.
Option Strict Off
Option Explicit On

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form
#Region "匯入SimTace的WORKSHEET"
    Public Sub WorkSheetToWorkSheet()
        On Error GoTo ErrHandler
        Me.Visible = True
        Me.Text = "開始匯入 !!"
        ExpBrarorexA.WorkSheetBase()
        '============= TABLE1 ===========
        Mdb1 = OperDir & "WORKSHEET.MDB;"
        SqlString1 = "TABLE1"
        Conn1 = CreateObject("ADODB.Connection")
        Rs1 = CreateObject("ADODB.Recordset")
        ' Mdb1 already ends with ";", so the Data Source value ends there and the password key
        ' follows as a separate setting.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side cursor opened with adCmdTableDirect is what lets Index and Seek work on
        ' this recordset; the 1 and 3 arguments request a keyset cursor with optimistic locking.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "NBR"
        Rs1.Open(SqlString1, Conn1, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks pair 1 as open so that CloseRsConn will close it.
        RsOp1 = "Y"
        '============= TABLE1 ===========

        '============= TABLE3 ===========
        Mdb3 = "C:\HKSEXE\WORKSHEET.MDB;"
        SqlString3 = "TABLE1"
        Conn3 = CreateObject("ADODB.Connection")
        Rs3 = CreateObject("ADODB.Recordset")
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' The source table is opened and closed once, then reopened on the same connection with an
        ' SQL source so that rows arrive sorted by NBR.
        Rs3.Open(SqlString3, Conn3, 1, 3, ADODB.CommandTypeEnum.adCmdTable)
        Rs3.Close()
        Rs3.ActiveConnection = Conn3
        Rs3.Source = "SELECT * FROM TABLE1  ORDER BY NBR"
        Rs3.Open()
        ' The total is shown in the progress caption, and zero sends control to the "NO DATA"
        ' branch.
        BB1 = Rs3.RecordCount
        If BB1 > 0 Then
            DD1 = 1
            Rs3.MoveFirst()
            Do While Not Rs3.EOF
                ' For example, with 120 rows, the fifth pass reads "共 120 筆資料 !!  目前匯到   5  筆 !!".
                Me.Text = "開始匯入 !!" & "  共 " & BB1 & " 筆資料 !!" & "  目前匯到   " & DD1 & "  筆 !!"
                MNBR = Rs3.Fields("NBR").Value
                ' A null FCTY is saved back into the source as "", so both the seek key and the
                ' copied FCTY are an empty string rather than Null.
                If IsDBNull(Rs3.Fields("FCTY").Value) Then
                    Rs3.Fields("FCTY").Value = ""
                    Rs3.Update()
                    MFA = ""
                Else
                    MFA = Rs3.Fields("FCTY").Value
                End If

                ' Rows with a blank NBR are skipped, but DD1 still advances, so the counter tracks
                ' source rows rather than imported ones.
                If Trim(MNBR) <> "" Then
                    Rs1.Requery()
                    ' The index is set after every requery, so Seek always uses the two-column NBR
                    ' plus FCTY key; EOF after the seek means no match was found.
                    Rs1.Index = "NBRFCTY"
                    Rs1.Seek(New Object() {MNBR, MFA})
                    If Rs1.EOF = True Then
                        Rs1.AddNew()
                        ' Every text (adVarWChar) column gets "" and every other column gets 0,
                        ' and the first Update saves this blank row, so no column that is copied
                        ' later stays Null.
                        For X As Integer = 0 To Rs1.Fields.Count - 1
                            If Rs1.Fields(X).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs1.Fields(X).Value = ""
                            Else
                                Rs1.Fields(X).Value = 0
                            End If
                        Next X
                        Rs1.Update()
                        ' ITMREC is read after the blank row is saved, so it includes the new row:
                        ' a table that held 40 rows gives 41.
                        Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                        ' Mid keeps at most the first 22 characters, so a 30-character NBR is cut
                        ' to 22 and a shorter one is stored unchanged.
                        Rs1.Fields("NBR").Value = Mid(Rs3.Fields("NBR").Value, 1, 22)
                        Rs1.Fields("OURNBR").Value = Mid(Rs3.Fields("NBR").Value, 1, 22)
                        Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                        ' Each numeric field is copied only when the source passes IsNumeric;
                        ' "12.5" is copied, while Null or "N/A" leaves the 0 that was pre-filled.
                        If IsNumeric(Rs3.Fields("NOWPRC").Value) = True Then
                            Rs1.Fields("NOWPRC").Value = Rs3.Fields("NOWPRC").Value
                        End If

                        If IsNumeric(Rs3.Fields("QRAT").Value) = True Then
                            Rs1.Fields("QRAT").Value = Rs3.Fields("QRAT").Value
                        End If

                        If IsNumeric(Rs3.Fields("QNTY").Value) = True Then
                            Rs1.Fields("QNTY").Value = Rs3.Fields("QNTY").Value
                        End If

                        If IsNumeric(Rs3.Fields("PACK").Value) = True Then
                            Rs1.Fields("PACK").Value = Rs3.Fields("PACK").Value
                        End If

                        If IsNumeric(Rs3.Fields("UNITFRT").Value) = True Then
                            ' The source UNITFRT value is stored in the target's MEA column.
                            Rs1.Fields("MEA").Value = Rs3.Fields("UNITFRT").Value
                        End If

                        If IsNumeric(Rs3.Fields("QPFT").Value) = True Then
                            Rs1.Fields("QPFT").Value = Rs3.Fields("QPFT").Value
                        End If

                        ' QCAC and QDLR are always set to these fixed values, whatever the source
                        ' row holds.
                        Rs1.Fields("QCAC").Value = "2"
                        Rs1.Fields("QDLR").Value = "US$"
                        If IsNumeric(Rs3.Fields("FREIGHT").Value) = True Then
                            Rs1.Fields("FREIGHT").Value = Rs3.Fields("FREIGHT").Value
                        End If

                        If IsNumeric(Rs3.Fields("FOBNET").Value) = True Then
                            Rs1.Fields("FOBNET").Value = Rs3.Fields("FOBNET").Value
                        End If

                        If IsNumeric(Rs3.Fields("FOB").Value) = True Then
                            Rs1.Fields("FOB").Value = Rs3.Fields("FOB").Value
                        End If

                        If IsNumeric(Rs3.Fields("CNFNET").Value) = True Then
                            Rs1.Fields("CNFNET").Value = Rs3.Fields("CNFNET").Value
                        End If

                        If IsNumeric(Rs3.Fields("CNF").Value) = True Then
                            Rs1.Fields("CNF").Value = Rs3.Fields("CNF").Value
                        End If

                        Rs1.Update()
                    Else
                        ' Applies the same text/number defaults as for new rows to any field found
                        ' null, saving after each one.
                        For X As Integer = 0 To Rs1.Fields.Count - 1
                            If IsDBNull(Rs1.Fields(X)) = True Then
                                If Rs1.Fields(X).Type = ADODB.DataTypeEnum.adVarWChar Then
                                    Rs1.Fields(X).Value = ""
                                Else
                                    Rs1.Fields(X).Value = 0
                                End If
                                Rs1.Update()
                            End If
                        Next X
                        ' In this branch NBR and OURNBR are copied in full, without the
                        ' 22-character cut applied to new rows.
                        Rs1.Fields("NBR").Value = Rs3.Fields("NBR").Value
                        Rs1.Fields("OURNBR").Value = Rs3.Fields("NBR").Value
                        Rs1.Fields("FCTY").Value = Rs3.Fields("FCTY").Value
                        If IsNumeric(Rs3.Fields("NOWPRC").Value) = True Then
                            Rs1.Fields("NOWPRC").Value = Rs3.Fields("NOWPRC").Value
                        End If

                        If IsNumeric(Rs3.Fields("QRAT").Value) = True Then
                            Rs1.Fields("QRAT").Value = Rs3.Fields("QRAT").Value
                        End If

                        If IsNumeric(Rs3.Fields("QNTY").Value) = True Then
                            Rs1.Fields("QNTY").Value = Rs3.Fields("QNTY").Value
                        End If

                        If IsNumeric(Rs3.Fields("PACK").Value) = True Then
                            Rs1.Fields("PACK").Value = Rs3.Fields("PACK").Value
                        End If

                        If IsNumeric(Rs3.Fields("UNITFRT").Value) = True Then
                            Rs1.Fields("MEA").Value = Rs3.Fields("UNITFRT").Value
                        End If

                        If IsNumeric(Rs3.Fields("QPFT").Value) = True Then
                            Rs1.Fields("QPFT").Value = Rs3.Fields("QPFT").Value
                        End If

                        Rs1.Fields("QCAC").Value = "2"
                        Rs1.Fields("QDLR").Value = "US$"
                        If IsNumeric(Rs3.Fields("FREIGHT").Value) = True Then
                            Rs1.Fields("FREIGHT").Value = Rs3.Fields("FREIGHT").Value
                        End If

                        If IsNumeric(Rs3.Fields("FOBNET").Value) = True Then
                            Rs1.Fields("FOBNET").Value = Rs3.Fields("FOBNET").Value
                        End If

                        If IsNumeric(Rs3.Fields("FOB").Value) = True Then
                            Rs1.Fields("FOB").Value = Rs3.Fields("FOB").Value
                        End If

                        If IsNumeric(Rs3.Fields("CNFNET").Value) = True Then
                            Rs1.Fields("CNFNET").Value = Rs3.Fields("CNFNET").Value
                        End If

                        If IsNumeric(Rs3.Fields("CNF").Value) = True Then
                            Rs1.Fields("CNF").Value = Rs3.Fields("CNF").Value
                        End If

                        Rs1.Update()
                    End If
                End If

                Rs3.MoveNext()
                DD1 += 1
            Loop
            ' Both branches close all four objects, close the form and show EXPALL.
            MsgBox("FINISHED !!!!")
            Rs1.Close()
            Conn1.Close()
            Rs3.Close()
            Conn3.Close()
            Me.Close()
            EXPALL.Show()
        Else
            MsgBox("NO DATA  !!!!")
            Rs1.Close()
            Conn1.Close()
            Rs3.Close()
            Conn3.Close()
            Me.Close()
            EXPALL.Show()
        End If
        ' Keeps the success path from falling into the handler.
        Exit Sub
ErrHandler:
        ' The exception is captured first because the cleanup calls below could clear Err.
        Dim ex As Exception = Err.GetException()
        CloseIfOpen(Rs1, Conn1)
        ' Clearing the flag stops a later CloseRsConn from closing pair 1 a second time.
        RsOp1 = ""
        CloseIfOpen(Rs3, Conn3)
        Throw ex
    End Sub
#End Region

    ''' <summary>
    ''' Works late-bound on ADO objects, using a state of 0 to mean closed; a Nothing or
    ''' already-closed object is skipped.
    ''' </summary>
    Private Sub CloseIfOpen(ByVal Rs As Object, ByVal Conn As Object)
        If Rs IsNot Nothing AndAlso Rs.State <> 0 Then
            ' Discards any pending AddNew or edit so that Close is not blocked by unsaved changes.
            Rs.CancelUpdate()
            Rs.Close()
        End If
        If Conn IsNot Nothing AndAlso Conn.State <> 0 Then Conn.Close()
    End Sub

    ''' <summary>
    ''' Closes each numbered recordset/connection pair whose RsOp flag is "Y" and clears that flag,
    ''' so a second call does nothing for pairs already closed; it covers pairs 1 through 10 and 29.
    ''' </summary>
    Public Sub CloseRsConn()

        ' The recordset is closed before its connection, and the flag is reset only after both
        ' Close calls succeed.
        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = ""
        End If

        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If

        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If

        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If

        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If

        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If

        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If

        If RsOp29 = "Y" Then
            Rs29.Close()
            Conn29.Close()
            RsOp29 = ""
        End If
    End Sub

End Class
