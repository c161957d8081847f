' Opens the process BOM database for the product number in MPRN and fills in, for each parts-list
' row, the neighbouring process numbers on every level. RsOp5 makes the open happen once, and
' Conn5 and Rs5 stay open in shared fields. Missing data is reported by message box and CanDoOrNo
' is set to "NO", but processing continues.
Imports System.IO
Imports System.Data.OleDb
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub CallRs5()
        ' Dir returns an empty string when the folder is absent, so MAKEBOM exists before any path
        ' under it is used.
        If Trim(Dir(ProdDir & "MAKEBOM", FileAttribute.Directory)) = "" Then MkDir(ProdDir & "MAKEBOM")
        ' RsOp5 is set to "Y" once the recordset is open, so later calls do nothing.
        If RsOp5 <> "Y" Then
            '製成品的的建立
            TemBomFile = Trim(MPRN)
            ' With no database named after MPRN, TemMakeBomParts is called and the run is flagged,
            ' yet the open below still targets that same file.
            If Trim(Dir(ProdDir & "MAKEBOM\" & MPRN & ".MDB", FileAttribute.Normal)) = "" Then
                TemMakeBomParts()
                MsgBox("MRP 必須糾正 ! 因為 製成總編號 " & MPRN & " 是製程 1階 [M0 或 BM] 的 ! 但並沒有建立製程的 BOM !! 請用筆寫下此編號 !! 以便修正 [製程的 BOM] !!")
                CanDoOrNo = "NO"
            End If

            ' The trailing semicolon closes the Data Source part, because the password option is
            ' appended right after it.
            Mdb5 = ProdDir & "MAKEBOM\" & TemBomFile & ".MDB;"
            SqlString5 = "PARTSLIST"
            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs5.CursorLocation = CursorLocationEnum.adUseServer
            ' Index must be set before Open when the table is opened with adCmdTableDirect.
            Rs5.Index = "PNO"
            Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"
            ' Zero rows, or one row with a blank first-level process, means no upstream process
            ' exists.
            If Rs5.RecordCount = 0 Or Rs5.RecordCount = 1 Then
                If Rs5.RecordCount = 1 Then
                    If Trim(Rs5.Fields("MAKENBR01").Value) = "" Then
                        MsgBox("NO MRP 必須糾正 ! 因為 製成總編號 " & MPRN & " 是製程 1階 [M0 或 BM] 的 ! 但並沒有任何上游的製程 !! 請用筆寫下此編號 !! 以便修正 [製程的 BOM] !!")
                        CanDoOrNo = "NO"
                    End If
                End If

                If Rs5.RecordCount = 0 Then
                    MsgBox(" NO MRP 必須糾正 ! 因為 製成總編號 " & MPRN & " 是製程 1階 [M0 或 BM] 的 ! 但並沒有任何上游的製程 !! 請用筆寫下此編號 !! 以便修正 [製程的 BOM] !!")
                    CanDoOrNo = "NO"
                End If
            End If

            If Rs5.RecordCount > 0 Then
                Rs5.MoveFirst()
                While Not Rs5.EOF
                    ' LOWR n copies level n+1. UPR n copies level n-1, or GMAKENBR for level one,
                    ' only when level n is filled. For example, MAKENBR01 "A" and MAKENBR02 "B"
                    ' give LOWR01 "B", UPR01 GMAKENBR and UPR02 "A".
                    Rs5.Fields("LOWR01").Value = Trim(Rs5.Fields("MAKENBR02").Value)
                    Rs5.Fields("LOWR02").Value = Trim(Rs5.Fields("MAKENBR03").Value)
                    Rs5.Fields("LOWR03").Value = Trim(Rs5.Fields("MAKENBR04").Value)
                    Rs5.Fields("LOWR04").Value = Trim(Rs5.Fields("MAKENBR05").Value)
                    Rs5.Fields("LOWR05").Value = Trim(Rs5.Fields("MAKENBR06").Value)
                    Rs5.Fields("LOWR06").Value = ""

                    If Trim(Rs5.Fields("MAKENBR01").Value) <> "" Then
                        Rs5.Fields("UPR01").Value = Trim(Rs5.Fields("GMAKENBR").Value)
                    Else
                        Rs5.Fields("UPR01").Value = ""
                    End If

                    If Trim(Rs5.Fields("MAKENBR02").Value) <> "" Then
                        Rs5.Fields("UPR02").Value = Trim(Rs5.Fields("MAKENBR01").Value)
                    Else
                        Rs5.Fields("UPR02").Value = ""
                    End If

                    If Trim(Rs5.Fields("MAKENBR03").Value) <> "" Then
                        Rs5.Fields("UPR03").Value = Trim(Rs5.Fields("MAKENBR02").Value)
                    Else
                        Rs5.Fields("UPR03").Value = ""
                    End If

                    If Trim(Rs5.Fields("MAKENBR04").Value) <> "" Then
                        Rs5.Fields("UPR04").Value = Trim(Rs5.Fields("MAKENBR03").Value)
                    Else
                        Rs5.Fields("UPR04").Value = ""
                    End If

                    If Trim(Rs5.Fields("MAKENBR05").Value) <> "" Then
                        Rs5.Fields("UPR05").Value = Trim(Rs5.Fields("MAKENBR04").Value)
                    Else
                        Rs5.Fields("UPR05").Value = ""
                    End If

                    If Trim(Rs5.Fields("MAKENBR06").Value) <> "" Then
                        Rs5.Fields("UPR06").Value = Trim(Rs5.Fields("MAKENBR05").Value)
                    Else
                        Rs5.Fields("UPR06").Value = ""
                    End If

                    ' Update saves each row before the cursor moves on.
                    Rs5.Update()
                    Rs5.MoveNext()
                End While
                Rs5.MoveFirst()
            End If
        End If
    End Sub

End Class
