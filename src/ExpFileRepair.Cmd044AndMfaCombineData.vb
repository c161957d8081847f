' Repairs Jet database files by copying rows from an old file into another file through ADO
' table-direct recordsets. Cmd044_Click renames ODSTATU.MDB to ODSTATUNEW.MDB, opens it as the
' source and a new ODSTATU.MDB as the target, and adds each source row whose PINUMBER key is not
' yet in the target. MfaCombineData does the same for TABLE1, from the MFAOLD file into the MFANEW
' file keyed on NBR, and then deletes the old file. Both work through form-wide connection,
' recordset and RsOp flag variables, which are set to "Y" while open and "N" after closing. Both
' copy fields by position, so the two tables must share their column order.
Imports System.Data.OleDb
Imports System.Object
Imports ADODB

Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

#Region "Declare Variable"
#End Region

#Region "Fix Error - Write File to ODSTATUNEW"
    ''' <summary>
    ''' Runs only after a Yes answer. Either way the form closes and EXPALL is shown, except when
    ''' the field counts differ, where End stops the program.
    ''' </summary>
    Private Sub Cmd044_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd044.Click

        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行---ODSTATU---- !!", vbYesNo)
        If MsgResponse = vbYes Then

            ' A leftover ODSTATUNEW.MDB must be removed first, because Rename fails when the
            ' target name already exists.
            If Trim(Dir(OperDir & "ODSTATUNEW.MDB")) <> "" Then
                Kill(OperDir & "ODSTATUNEW.MDB")
            End If

            ' Moves the existing data aside so that the target opened below can use the original
            ' ODSTATU.MDB name.
            Rename(OperDir & "ODSTATU.MDB", OperDir & "ODSTATUNEW.MDB")
            '此時ODSTATU.MDB已更名為ODSTATUNEW.MDB,且為空檔.....

            '讀取ODSTATUNEW.MDB(含舊格式的資料......)
            Mdb12 = OperDir & "ODSTATUNEW.MDB;"
            SqlString12 = "ODSTATU"
            Conn12 = New ConnectionClass
            Rs12 = New RecordsetClass

            ' Mdb12 already ends in a semicolon, which separates Data Source from the password
            ' property in this connection string.
            Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs12.CursorLocation = CursorLocationEnum.adUseServer
            ' The index is set before opening with adCmdTableDirect on a server cursor, which Seek
            ' needs later.
            Rs12.Index = "PINUMBER"
            Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, Options:=ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp12 = "Y"
            '---------------------------------
            '開啟"新"的ODSTATU.MDB
            Call AdoOdstatu()
            ' The target reuses the ODSTATU.MDB path that Rename left free, and is opened the same
            ' way as the source.
            Mdb2 = OperDir & "ODSTATU.MDB;"
            SqlString2 = "ODSTATU"
            Conn2 = New ConnectionClass
            Rs2 = New RecordsetClass

            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, Options:=ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"

            CC1 = Rs12.RecordCount      '獲得舊ODSTATU.MBD的總筆數
            BB1 = Rs12.Fields.Count     '獲得舊ODSTATU.BMB的總欄數
            BB = Rs2.Fields.Count       '獲得新ODSTATU.MDB的總欄數
            ' Rows are copied by field position, so a different column count aborts. Both
            ' recordsets and connections are closed, and End ends the whole application rather
            ' than returning to EXPALL.
            If BB <> BB1 Then
                MsgBox("FIELD IS NOT THE SAME !!")
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"

                Rs12.Close()
                Conn12.Close()
                RsOp12 = "N"

                Me.Close()
                End
            End If

            ' AA counts source rows from 1 and becomes the ITMREC of each copied row.
            AA = 1      '記錄數

            If Not Rs12.EOF Then Rs12.MoveFirst()

            Do Until Rs12.EOF
                Me.Text = "RS12 HAVE " & CC1 & " Rec now is " & AA
                '新ODSTATU.MDB的關鍵定義
                PINO = Rs12.Fields("PINUMBER").Value
                PiRec = Rs12.Fields("ORCN").Value
                Rs2.Requery()
                ' The index is set again after Requery so that Seek searches the PINUMBER index
                ' with the two-part key.
                Rs2.Index = "PINUMBER"
                ' Seek with the PINUMBER and ORCN pair leaves EOF true when no target row has that
                ' pair. Only missing pairs are added, and a repeated pair in the source is
                ' skipped.
                Rs2.Seek(New Object() {PINO, PiRec}, SeekEnum.adSeekFirstEQ)
                If Rs2.EOF Then
                    Rs2.AddNew()
                    For Md As Integer = 0 To Rs2.Fields.Count - 1
                        Rs2.Fields(Md).Value = Rs12.Fields(Md).Value
                    Next

                    ' ITMREC is overwritten with the source position, so numbering has gaps where
                    ' rows were skipped. If row 2 is a duplicate, the next copied row gets 3.
                    Rs2.Fields("ITMREC").Value = AA
                    Rs2.Update()
                End If

                Rs12.MoveNext()
                AA = AA + 1
            Loop

            MsgBox(" ODSTATU 重作好了  !!!!")

            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"

            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"

            MTN = "N"
            Me.Close()
            EXPALL.Show()
        Else
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        End If


    End Sub
#End Region

#Region "Upadte MFA File Changed"
    Public Sub MfaCombineData()

        ' Only DoMethod "1" does anything; any other value returns without opening a file.
        If DoMethod = "1" Then      '更名
            '-----------------------------------------------------------------------------------------------------
            '將資料由舊ＭＦＡＯＬＤ更動到新ＭＦＡＮＥＷ的檔案內
            '-----------------------------------------------------------------------------------------------------
            MFA = MFANEW
            ' MFA is set before each AdoFctyFile call, so that call runs once for the new name and
            ' once for the old.
            Call AdoFctyFile()
            Mdb1 = OFctyDir & MFANEW & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ConnectionClass
            Rs1 = New RecordsetClass

            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "NBR"

            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, Options:=ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"

            MFA = MFAOLD
            Call AdoFctyFile()
            Mdb8 = OFctyDir & MFAOLD & ".MDB;"
            SqlString8 = "TABLE1"
            Conn8 = New ConnectionClass
            Rs8 = New RecordsetClass

            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = CursorLocationEnum.adUseServer
            Rs8.Index = "NBR"

            Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, Options:=ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"

            ' An empty old file skips the copy, but the Else branch still closes everything and
            ' deletes it.
            If Rs8.RecordCount > 0 Then
                Rs8.MoveFirst()

                Do Until Rs8.EOF
                    '利用開啟ＭＦＡＯＬＤ.MDB舊檔 將資料移動到新ＭＦＡＮＥＷ.MDB檔
                    MNBR = Rs8.Fields("NBR").Value
                    ' Nulls in the old row are replaced in place, with an empty string for
                    ' adVarWChar and 0 for other types, and saved to the old file before the row
                    ' is copied.
                    For II As Integer = 0 To Rs8.Fields.Count - 1
                        If IsDBNull(Rs8.Fields(II).Value) = True Then
                            If Rs8.Fields(II).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs8.Fields(II).Value = ""
                            Else
                                Rs8.Fields(II).Value = 0
                            End If

                            Rs8.Update()
                        End If
                    Next

                    Rs1.Requery()
                    ' Only NBR values missing from the new file are added, so rows already there
                    ' keep their values.
                    Rs1.Seek(MNBR, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF = True Then
                        Rs1.AddNew()

                        For II As Integer = 0 To Rs1.Fields.Count - 1
                            Rs1.Fields(II).Value = Rs8.Fields(II).Value
                        Next
                        ' The row is saved first with the copied FCTY, then FCTY is set to the
                        ' trimmed new name and saved again.
                        Rs1.Update()
                        Rs1.Fields("FCTY").Value = Trim(MFANEW)
                        Rs1.Update()
                    End If

                    Rs8.MoveNext()
                Loop

                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"

                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"

                ' The old file is deleted only after both connections are closed, and only if Dir
                ' finds it.
                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    Kill(OFctyDir & MFAOLD & ".MDB")
                End If
            Else
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"

                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"

                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    Kill(OFctyDir & MFAOLD & ".MDB")
                End If
            End If
        End If
    End Sub
#End Region

#Region "Leave Panel Click"
    ''' <summary>
    ''' Hides the copy panel, closes this form and returns to EXPALL.
    ''' </summary>
    Private Sub ButtonFR01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFR01.Click
        PanelAllFileCopy.Visible = False
        Me.Close()
        EXPALL.Show()
    End Sub
#End Region
End Class
