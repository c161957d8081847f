' Walks every record of the AUTODATA table in ALLGROUP.MDB and strips leading and trailing spaces
' from the five fields FCTY1 to FCTY5, keeping the per-name .MDB files in OFctyDir in step with
' the new names. For each field whose value changes under Trim, it checks for a file under the
' spaced name and under the trimmed name, picks one of four cases, and then renames the spaced
' file, calls MfaCombineData, or only rewrites the field. All working values are declared outside
' this method, so MfaCombineData is reached with MFAOLD and MFANEW already set for the current
' field. After each field the recordset is requeried and re-seeked by NBR, so the walk resumes at
' the same record.
Imports ADODB
Imports System.Math
Imports System.Double
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs the whole pass in one call with no DoEvents, opening a new ConnAuto and RsAuto on each
    ''' run; the form title is its only progress output until the closing message box.
    ''' </summary>
    Private Sub Cmd043old_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The trailing semicolon belongs to the path string so that, once spliced into the
        ' connection string below, it ends the Data Source entry before the password key.
        MdbAuto = OperDir & "ALLGROUP.MDB;"
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset
        ' Jet 4.0 OLE DB opens the database with PSWD passed as the Jet database password
        ' property.
        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek and Index work only on a server-side cursor over a table opened with
        ' adCmdTableDirect, which is why the cursor location is set here and the open below passes
        ' the bare table name.
        RsAuto.CursorLocation = CursorLocationEnum.adUseServer
        SqlAuto = "AUTODATA"
        RsAuto.Index = "NBR"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOpAuto = "Y"
        ' The keyset cursor reports a real count, used only as the total shown in the title.
        DD1 = RsAuto.RecordCount
        REC = 1
        RsAuto.MoveFirst()
        Do While RsAuto.EOF = False
            ' With 250 records and REC at 3, the title reports 3 of 250.
            Text = "總資料庫有 " & DD1 & " 筆資料 !! 目前做到 " & REC & " 筆 !!!"
            ' The key is saved so the same record can be found again after each Requery below.
            AlldataNbr = RsAuto.Fields("NBR").Value
            MFAOLD = RsAuto.Fields("FCTY1").Value
            MFANEW = Trim(RsAuto.Fields("FCTY1").Value)
            ' Only values with leading or trailing spaces differ in length from their trimmed
            ' form: "A12 " gives 4 against 3 and is processed, while "A12" gives 3 against 3 and
            ' skips all file checks and writes.
            If Len(MFAOLD) <> Len(MFANEW) Then
                ' Dir returns an empty string when nothing matches, so each flag is Y only when
                ' OFctyDir holds a .MDB named after that exact value.
                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    SpcHave = "Y"
                Else
                    SpcHave = "N"
                End If
                If Trim(Dir(OFctyDir & MFANEW & ".MDB")) <> "" Then
                    TrimHave = "Y"
                Else
                    TrimHave = "N"
                End If
                ' Four cases: 1 both files exist, 2 only the spaced file, 3 only the trimmed file,
                ' 4 neither.
                If SpcHave = "Y" And TrimHave = "Y" Then
                    DoMethod = "1"
                Else
                    If SpcHave = "Y" And TrimHave = "N" Then
                        DoMethod = "2"
                    Else
                        If SpcHave = "N" And TrimHave = "Y" Then
                            DoMethod = "3"
                        Else
                            DoMethod = "4"
                        End If
                    End If
                End If
                ' With no spaced file there is nothing on disk to move, so only the field is
                ' trimmed; in case 3 it then names the trimmed file that already exists.
                If DoMethod = "4" Or DoMethod = "3" Then
                    RsAuto.Fields("FCTY1").Value = Trim(MFANEW)
                    RsAuto.Update()
                Else
                    ' Case 2 gives the lone spaced file the trimmed name so the field and file
                    ' stay paired.
                    If DoMethod = "2" Then
                        ' Both names carry OFctyDir, so the file stays in OFctyDir. The
                        ' rename runs before the update, so if it throws, the field keeps its old
                        ' value.
                        Rename(OFctyDir & MFAOLD & ".MDB", OFctyDir & MFANEW & ".MDB")
                        RsAuto.Fields("FCTY1").Value = Trim(MFANEW)
                        RsAuto.Update()
                    Else
                        ' The spaced file is merged into the trimmed one and deleted, so the field
                        ' takes the trimmed name too.
                        MfaCombineData()
                        RsAuto.Fields("FCTY1").Value = Trim(MFANEW)
                        RsAuto.Update()
                    End If
                End If
            End If
            ' Requery rebuilds the recordset and puts the cursor on the first record, so the Index
            ' is set again and Seek on the saved NBR returns to this record; without it the next
            ' field would be read from another record.
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(AlldataNbr)
            ' FCTY2 to FCTY5 repeat the FCTY1 steps with the same shared flags, each read from the
            ' freshly re-seeked record.
            MFAOLD = RsAuto.Fields("FCTY2").Value
            MFANEW = Trim(RsAuto.Fields("FCTY2").Value)
            If Len(MFAOLD) <> Len(MFANEW) Then
                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    SpcHave = "Y"
                Else
                    SpcHave = "N"
                End If
                If Trim(Dir(OFctyDir & MFANEW & ".MDB")) <> "" Then
                    TrimHave = "Y"
                Else
                    TrimHave = "N"
                End If
                If SpcHave = "Y" And TrimHave = "Y" Then
                    DoMethod = "1"
                Else
                    If SpcHave = "Y" And TrimHave = "N" Then
                        DoMethod = "2"
                    Else
                        If SpcHave = "N" And TrimHave = "Y" Then
                            DoMethod = "3"
                        Else
                            DoMethod = "4"
                        End If
                    End If
                End If
                If DoMethod = "4" Or DoMethod = "3" Then
                    RsAuto.Fields("FCTY2").Value = Trim(MFANEW)
                    RsAuto.Update()
                Else
                    If DoMethod = "2" Then
                        Rename(OFctyDir & MFAOLD & ".MDB", OFctyDir & MFANEW & ".MDB")
                        RsAuto.Fields("FCTY2").Value = Trim(MFANEW)
                        RsAuto.Update()
                    Else
                        ' Same merge call as for FCTY1, reached with MFAOLD and MFANEW holding
                        ' this field's names.
                        MfaCombineData()
                        RsAuto.Fields("FCTY2").Value = Trim(MFANEW)
                        RsAuto.Update()
                    End If
                End If
            End If
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(AlldataNbr)

            ' Shared flags still hold the FCTY2 results here, but each is reassigned before use
            ' whenever this field has spaces.
            MFAOLD = RsAuto.Fields("FCTY3").Value
            MFANEW = Trim(RsAuto.Fields("FCTY3").Value)
            If Len(MFAOLD) <> Len(MFANEW) Then
                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    SpcHave = "Y"
                Else
                    SpcHave = "N"
                End If
                If Trim(Dir(OFctyDir & MFANEW & ".MDB")) <> "" Then
                    TrimHave = "Y"
                Else
                    TrimHave = "N"
                End If
                If SpcHave = "Y" And TrimHave = "Y" Then
                    DoMethod = "1"
                Else
                    If SpcHave = "Y" And TrimHave = "N" Then
                        DoMethod = "2"
                    Else
                        If SpcHave = "N" And TrimHave = "Y" Then
                            DoMethod = "3"
                        Else
                            DoMethod = "4"
                        End If
                    End If
                End If
                If DoMethod = "4" Or DoMethod = "3" Then
                    RsAuto.Fields("FCTY3").Value = Trim(MFANEW)
                    RsAuto.Update()
                Else
                    If DoMethod = "2" Then
                        Rename(OFctyDir & MFAOLD & ".MDB", OFctyDir & MFANEW & ".MDB")
                        RsAuto.Fields("FCTY3").Value = Trim(MFANEW)
                        RsAuto.Update()
                    Else
                        MfaCombineData()
                        RsAuto.Fields("FCTY3").Value = Trim(MFANEW)
                        RsAuto.Update()
                    End If
                End If
            End If
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(AlldataNbr)

            MFAOLD = RsAuto.Fields("FCTY4").Value
            MFANEW = Trim(RsAuto.Fields("FCTY4").Value)
            If Len(MFAOLD) <> Len(MFANEW) Then
                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    SpcHave = "Y"
                Else
                    SpcHave = "N"
                End If
                If Trim(Dir(OFctyDir & MFANEW & ".MDB")) <> "" Then
                    TrimHave = "Y"
                Else
                    TrimHave = "N"
                End If
                If SpcHave = "Y" And TrimHave = "Y" Then
                    DoMethod = "1"
                Else
                    If SpcHave = "Y" And TrimHave = "N" Then
                        DoMethod = "2"
                    Else
                        If SpcHave = "N" And TrimHave = "Y" Then
                            DoMethod = "3"
                        Else
                            DoMethod = "4"
                        End If
                    End If
                End If
                If DoMethod = "4" Or DoMethod = "3" Then
                    RsAuto.Fields("FCTY4").Value = Trim(MFANEW)
                    RsAuto.Update()
                Else
                    If DoMethod = "2" Then
                        Rename(OFctyDir & MFAOLD & ".MDB", OFctyDir & MFANEW & ".MDB")
                        RsAuto.Fields("FCTY4").Value = Trim(MFANEW)
                        RsAuto.Update()
                    Else
                        MfaCombineData()
                        RsAuto.Fields("FCTY4").Value = Trim(MFANEW)
                        RsAuto.Update()
                    End If
                End If
            End If
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(AlldataNbr)

            ' FCTY5 differs from the other four only in case 1: no merge is made and no write
            ' happens, so the field keeps its spaces.
            MFAOLD = RsAuto.Fields("FCTY5").Value
            MFANEW = Trim(RsAuto.Fields("FCTY5").Value)
            If Len(MFAOLD) <> Len(MFANEW) Then
                If Trim(Dir(OFctyDir & MFAOLD & ".MDB")) <> "" Then
                    SpcHave = "Y"
                Else
                    SpcHave = "N"
                End If
                If Trim(Dir(OFctyDir & MFANEW & ".MDB")) <> "" Then
                    TrimHave = "Y"
                Else
                    TrimHave = "N"
                End If
                If SpcHave = "Y" And TrimHave = "Y" Then
                    DoMethod = "1"
                Else
                    If SpcHave = "Y" And TrimHave = "N" Then
                        DoMethod = "2"
                    Else
                        If SpcHave = "N" And TrimHave = "Y" Then
                            DoMethod = "3"
                        Else
                            DoMethod = "4"
                        End If
                    End If
                End If
                If DoMethod = "4" Or DoMethod = "3" Then
                    RsAuto.Fields("FCTY5").Value = Trim(MFANEW)
                    RsAuto.Update()
                Else
                    If DoMethod = "2" Then
                        Rename(OFctyDir & MFAOLD & ".MDB", OFctyDir & MFANEW & ".MDB")
                        RsAuto.Fields("FCTY5").Value = Trim(MFANEW)
                        RsAuto.Update()
                    Else
                        '各別組寫
                    End If
                End If
            End If
            ' Even when FCTY5 needed no change, the requery and seek still run, leaving the cursor
            ' on AlldataNbr for the step below.
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(AlldataNbr)

            ' Since the last Seek left the cursor on AlldataNbr, MoveNext steps to the next record
            ' in NBR index order, and REC counts records started.
            RsAuto.MoveNext()
            REC = REC + 1
        Loop
        ' Reached once the walk has passed the last record.
        MsgBox("FINISHED !")
    End Sub
End Class
