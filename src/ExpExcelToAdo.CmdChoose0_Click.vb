' Handles the choose button on the Excel-import form by loading or creating a per-key settings row
' in a password-protected Jet database, picked by the mode string in ExpTableStru.PIQT. Each mode
' first settles the key in Text80, which is either typed by the user, cleaned of wildcard
' characters, or fixed to "FCTYLIST". It then calls an ExpTableStru preparation routine and opens
' the table through ADO with an index so it can Seek that key. A missing row is inserted with
' blank and zero defaults and the twenty caption/field pairs on the form are cleared, while an
' existing row fills Label40–Label419 and Text10–Text119 from its TEXTA–TEXTT and FLDA–FLDT
' columns. Conn5, Rs5 and the related strings are not declared or closed here, so later code finds
' whatever this handler leaves in them.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports System.Runtime.InteropServices.Marshal
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four mode blocks are separate If statements tested in order, not an ElseIf chain.
    ''' Because the mode strings differ, one PIQT value matches at most one block, and a block that
    ''' closes the form still lets the remaining tests run before the handler returns.
    ''' </summary>
    Private Sub CmdChoose0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdChoose0.Click
        ' Barcode mode needs an existing customer database named after the code before anything is
        ' written, and it keeps its rows in the separate CSXLSRCDAUS table.
        If ExpTableStru.PIQT = "CSXLSTOCSTMBARCODE" Then
            ' Trim makes an entry of only spaces count as empty, which sends control to the
            ' message in the Else branch below.
            If Trim(Me.Text80.Text) <> "" Then
                ' File.Exists returns False when no file has exactly this name. This branch therefore runs
                ' only when OCstmDir has no .MDB named after the entered code.
                If Not System.IO.File.Exists(OCstmDir & Trim(Me.Text80.Text) & ".MDB") Then
                    ' When the customer file is missing, the form hides its controls, closes and
                    ' hands control back to EXPALL. Exit Sub stops here, so no record is created
                    ' for an unknown customer.
                    MsgBox("系統中沒有 " & Me.Text80.Text & " 這個客戶檔, 無法匯 !!")
                    ControlHide()
                    Me.Close()
                    EXPALL.Show()
                    Exit Sub
                Else
                    ' Runs before the database is opened. The barcode path uses XlsToAusCstmRcd,
                    ' while the other modes use XlsToPiQtRcd.
                    ExpTableStru.XlsToAusCstmRcd()
                    Conn5 = New ADODB.Connection
                    Rs5 = New ADODB.Recordset
                    ' The trailing semicolon in Mdb5 separates Data Source from the password
                    ' property in the joined connection string, e.g. "Data
                    ' Source=<OperDir>CSXLSRCDAUS.MDB;Jet OLEDB:Database Password=...".
                    Mdb5 = OperDir & "CSXLSRCDAUS.MDB;"
                    Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' Seek works only with a server-side cursor on a table opened directly with an
                    ' index set, so CursorLocation and Index must be set before Open.
                    Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs5.Index = "CSTMFCTY"
                    SqlString5 = "CSXLSRCDAUS"
                    ' The last argument, 512, is ADO's adCmdTableDirect option, which opens
                    ' SqlString5 as a table name rather than as a query. The keyset cursor and
                    ' optimistic locking allow the AddNew and Update below.
                    Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
                    ' RsOp5 is set to "Y" right after Rs5 opens in this branch and in the PI/QT
                    ' branch; the FALIST and FAXLSTOSTM/WORKSHEET branches leave it unchanged.
                    RsOp5 = "Y"
                    ' adSeekFirstEQ moves to the first row whose CSTMFCTY index key equals the
                    ' text in Text80.
                    Rs5.Seek(Me.Text80.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    ' EOF after the Seek means no row has this key, so a new one is created;
                    ' otherwise the current row is the match.
                    If Rs5.EOF = True Then
                        Rs5.AddNew()
                        '按鈕以外一律預設為0
                        With Rs5
                            ' Every column gets a value before Update. Type 202 is ADO's
                            ' adVarWChar (variable-length Unicode text) and gets an empty string,
                            ' and any other type gets 0; CSTMFCTY is overwritten with the key
                            ' afterwards.
                            For I As Integer = 0 To .Fields.Count - 1
                                If .Fields(I).Type = 202 Then
                                    .Fields(I).Value = ""
                                Else
                                    .Fields(I).Value = 0
                                End If
                            Next I
                            .Fields("CSTMFCTY").Value = Me.Text80.Text
                            ' Update writes the new row at once, so a second click with the same
                            ' key finds it through Seek and takes the Else path.
                            .Update()
                            For I As Integer = 0 To 19
                                Me.Controls("Label4" & I).Text = "----空欄"
                                Me.Controls("Text1" & I).Text = ""
                            Next
                        End With
                    Else
                        ' Column letters map in order to control suffixes: TEXTA..TEXTT go to
                        ' Label40..Label419 and FLDA..FLDT go to Text10..Text119, twenty pairs in
                        ' all.
                        Me.Label40.Text = Rs5.Fields("TEXTA").Value
                        Me.Label41.Text = Rs5.Fields("TEXTB").Value
                        Me.Label42.Text = Rs5.Fields("TEXTC").Value
                        Me.Label43.Text = Rs5.Fields("TEXTD").Value
                        Me.Label44.Text = Rs5.Fields("TEXTE").Value
                        Me.Label45.Text = Rs5.Fields("TEXTF").Value
                        Me.Label46.Text = Rs5.Fields("TEXTG").Value
                        Me.Label47.Text = Rs5.Fields("TEXTH").Value
                        Me.Label48.Text = Rs5.Fields("TEXTI").Value
                        Me.Label49.Text = Rs5.Fields("TEXTJ").Value
                        Me.Label410.Text = Rs5.Fields("TEXTK").Value
                        Me.Label411.Text = Rs5.Fields("TEXTL").Value
                        Me.Label412.Text = Rs5.Fields("TEXTM").Value
                        Me.Label413.Text = Rs5.Fields("TEXTN").Value
                        Me.Label414.Text = Rs5.Fields("TEXTO").Value
                        Me.Label415.Text = Rs5.Fields("TEXTP").Value
                        Me.Label416.Text = Rs5.Fields("TEXTQ").Value
                        Me.Label417.Text = Rs5.Fields("TEXTR").Value
                        Me.Label418.Text = Rs5.Fields("TEXTS").Value
                        Me.Label419.Text = Rs5.Fields("TEXTT").Value
                        Me.Text10.Text = Rs5.Fields("FLDA").Value
                        Me.Text11.Text = Rs5.Fields("FLDB").Value
                        Me.Text12.Text = Rs5.Fields("FLDC").Value
                        Me.Text13.Text = Rs5.Fields("FLDD").Value
                        Me.Text14.Text = Rs5.Fields("FLDE").Value
                        Me.Text15.Text = Rs5.Fields("FLDF").Value
                        Me.Text16.Text = Rs5.Fields("FLDG").Value
                        Me.Text17.Text = Rs5.Fields("FLDH").Value
                        Me.Text18.Text = Rs5.Fields("FLDI").Value
                        Me.Text19.Text = Rs5.Fields("FLDJ").Value
                        Me.Text110.Text = Rs5.Fields("FLDK").Value
                        Me.Text111.Text = Rs5.Fields("FLDL").Value
                        Me.Text112.Text = Rs5.Fields("FLDM").Value
                        Me.Text113.Text = Rs5.Fields("FLDN").Value
                        Me.Text114.Text = Rs5.Fields("FLDO").Value
                        Me.Text115.Text = Rs5.Fields("FLDP").Value
                        Me.Text116.Text = Rs5.Fields("FLDQ").Value
                        Me.Text117.Text = Rs5.Fields("FLDR").Value
                        Me.Text118.Text = Rs5.Fields("FLDS").Value
                        Me.Text119.Text = Rs5.Fields("FLDT").Value
                    End If
                End If
                ' Reached after either branch, once the form shows the row for this key.
                ChoseFile()
            Else
                ' With an empty key, the form closes and EXPALL is shown without any database
                ' being opened.
                MsgBox(" 一定要輸入客戶簡名 !  否則無法做 !!")
                Me.Close()
                EXPALL.Show()
            End If
        End If
        ' PI and QT imports share one path and one table, CSXLSRCD, keyed by the customer short
        ' name.
        If ExpTableStru.PIQT = "CSXLSINPI" Or ExpTableStru.PIQT = "CSXLSINQT" Then
            If Trim(Me.Text80.Text) <> "" Then
                ' WildChrChk reads its input from WCStr and reports through WCChk and NewStr, so
                ' WCStr must be assigned first.
                ExpTableStru.WCStr = Trim(Me.Text80.Text)
                ExpTableStru.WildChrChk()
                ' WCChk = "R" means a replacement was made, with such symbols turned into "-".
                ' Text80 then takes NewStr, so the Seek and the stored CSTMFCTY both use the
                ' corrected key.
                If ExpTableStru.WCChk = "R" Then
                    MsgBox("你在編 客戶簡名 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    Me.Text80.Text = ExpTableStru.NewStr
                End If
                ' Same preparation routine as the FALIST and factory modes, called before CSXLSRCD
                ' is opened.
                ExpTableStru.XlsToPiQtRcd()
                Conn5 = New ADODB.Connection
                Rs5 = New ADODB.Recordset
                ' PI/QT, FALIST, FAXLSTOSTM and WORKSHEET all use this one table, so their keys
                ' share a single CSTMFCTY index and must not collide.
                Mdb5 = OperDir & "CSXLSRCD.MDB;"
                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs5.Index = "CSTMFCTY"
                SqlString5 = "CSXLSRCD"
                Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
                RsOp5 = "Y"
                ' Looks up the key as it stands after any wildcard replacement above.
                Rs5.Seek(Me.Text80.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = True Then
                    Rs5.AddNew()
                    '按鈕以外一律預設為0
                    With Rs5
                        For I As Integer = 0 To .Fields.Count - 1
                            If .Fields(I).Type = 202 Then
                                .Fields(I).Value = ""
                            Else
                                .Fields(I).Value = 0
                            End If
                        Next I
                        ' Stores the possibly replaced key, the same value the Seek looked for.
                        .Fields("CSTMFCTY").Value = Me.Text80.Text
                        .Update()
                        ' Clears all twenty caption/field pairs, because a new row has no saved
                        ' captions or field values to show.
                        For I As Integer = 0 To 19
                            Me.Controls("Label4" & I).Text = "----空欄"
                            Me.Controls("Text1" & I).Text = ""
                        Next
                    End With
                Else
                    ' Fills the form from the saved row, using the same letter-to-suffix mapping
                    ' as the barcode branch.
                    Me.Label40.Text = Rs5.Fields("TEXTA").Value
                    Me.Label41.Text = Rs5.Fields("TEXTB").Value
                    Me.Label42.Text = Rs5.Fields("TEXTC").Value
                    Me.Label43.Text = Rs5.Fields("TEXTD").Value
                    Me.Label44.Text = Rs5.Fields("TEXTE").Value
                    Me.Label45.Text = Rs5.Fields("TEXTF").Value
                    Me.Label46.Text = Rs5.Fields("TEXTG").Value
                    Me.Label47.Text = Rs5.Fields("TEXTH").Value
                    Me.Label48.Text = Rs5.Fields("TEXTI").Value
                    Me.Label49.Text = Rs5.Fields("TEXTJ").Value
                    Me.Label410.Text = Rs5.Fields("TEXTK").Value
                    Me.Label411.Text = Rs5.Fields("TEXTL").Value
                    Me.Label412.Text = Rs5.Fields("TEXTM").Value
                    Me.Label413.Text = Rs5.Fields("TEXTN").Value
                    Me.Label414.Text = Rs5.Fields("TEXTO").Value
                    Me.Label415.Text = Rs5.Fields("TEXTP").Value
                    Me.Label416.Text = Rs5.Fields("TEXTQ").Value
                    Me.Label417.Text = Rs5.Fields("TEXTR").Value
                    Me.Label418.Text = Rs5.Fields("TEXTS").Value
                    Me.Label419.Text = Rs5.Fields("TEXTT").Value
                    Me.Text10.Text = Rs5.Fields("FLDA").Value
                    Me.Text11.Text = Rs5.Fields("FLDB").Value
                    Me.Text12.Text = Rs5.Fields("FLDC").Value
                    Me.Text13.Text = Rs5.Fields("FLDD").Value
                    Me.Text14.Text = Rs5.Fields("FLDE").Value
                    Me.Text15.Text = Rs5.Fields("FLDF").Value
                    Me.Text16.Text = Rs5.Fields("FLDG").Value
                    Me.Text17.Text = Rs5.Fields("FLDH").Value
                    Me.Text18.Text = Rs5.Fields("FLDI").Value
                    Me.Text19.Text = Rs5.Fields("FLDJ").Value
                    Me.Text110.Text = Rs5.Fields("FLDK").Value
                    Me.Text111.Text = Rs5.Fields("FLDL").Value
                    Me.Text112.Text = Rs5.Fields("FLDM").Value
                    Me.Text113.Text = Rs5.Fields("FLDN").Value
                    Me.Text114.Text = Rs5.Fields("FLDO").Value
                    Me.Text115.Text = Rs5.Fields("FLDP").Value
                    Me.Text116.Text = Rs5.Fields("FLDQ").Value
                    Me.Text117.Text = Rs5.Fields("FLDR").Value
                    Me.Text118.Text = Rs5.Fields("FLDS").Value
                    Me.Text119.Text = Rs5.Fields("FLDT").Value
                End If
                ' Called after the row for this customer is loaded or created.
                ChoseFile()
            Else
                ' With an empty customer name, the form closes and returns to EXPALL without
                ' opening CSXLSRCD.
                MsgBox(" 一定要輸入客戶簡名 !  否則無法做 !!")
                Me.Close()
                EXPALL.Show()
            End If
        End If


        ' FALIST needs no user input: the key is forced to the fixed text "FCTYLIST", so this mode
        ' always reads or creates that single row in CSXLSRCD.
        If ExpTableStru.PIQT = "FALIST" Then
            Me.Text80.Text = "FCTYLIST"
            ' Uses the same preparation routine and the same table as the PI/QT path.
            ExpTableStru.XlsToPiQtRcd()
            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset
            Mdb5 = OperDir & "CSXLSRCD.MDB;"
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs5.Index = "CSTMFCTY"
            SqlString5 = "CSXLSRCD"
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            ' Because the key is fixed, this Seek finds the row on every run after the first.
            Rs5.Seek(Me.Text80.Text, ADODB.SeekEnum.adSeekFirstEQ)
            ' On the first FALIST run no "FCTYLIST" row exists yet, so one is inserted with
            ' defaults.
            If Rs5.EOF = True Then
                Rs5.AddNew()
                '按鈕以外一律預設為0
                With Rs5
                    For I As Integer = 0 To .Fields.Count - 1
                        If .Fields(I).Type = 202 Then
                            .Fields(I).Value = ""
                        Else
                            .Fields(I).Value = 0
                        End If
                    Next I
                    ' Stores "FCTYLIST" as the key, so the next FALIST run finds this row.
                    .Fields("CSTMFCTY").Value = Me.Text80.Text
                    .Update()
                    For I As Integer = 0 To 19
                        Me.Controls("Label4" & I).Text = "----空欄"
                        Me.Controls("Text1" & I).Text = ""
                    Next
                End With
            Else
                ' Loads the saved captions and field values of the "FCTYLIST" row into the twenty
                ' control pairs.
                Me.Label40.Text = Rs5.Fields("TEXTA").Value
                Me.Label41.Text = Rs5.Fields("TEXTB").Value
                Me.Label42.Text = Rs5.Fields("TEXTC").Value
                Me.Label43.Text = Rs5.Fields("TEXTD").Value
                Me.Label44.Text = Rs5.Fields("TEXTE").Value
                Me.Label45.Text = Rs5.Fields("TEXTF").Value
                Me.Label46.Text = Rs5.Fields("TEXTG").Value
                Me.Label47.Text = Rs5.Fields("TEXTH").Value
                Me.Label48.Text = Rs5.Fields("TEXTI").Value
                Me.Label49.Text = Rs5.Fields("TEXTJ").Value
                Me.Label410.Text = Rs5.Fields("TEXTK").Value
                Me.Label411.Text = Rs5.Fields("TEXTL").Value
                Me.Label412.Text = Rs5.Fields("TEXTM").Value
                Me.Label413.Text = Rs5.Fields("TEXTN").Value
                Me.Label414.Text = Rs5.Fields("TEXTO").Value
                Me.Label415.Text = Rs5.Fields("TEXTP").Value
                Me.Label416.Text = Rs5.Fields("TEXTQ").Value
                Me.Label417.Text = Rs5.Fields("TEXTR").Value
                Me.Label418.Text = Rs5.Fields("TEXTS").Value
                Me.Label419.Text = Rs5.Fields("TEXTT").Value
                Me.Text10.Text = Rs5.Fields("FLDA").Value
                Me.Text11.Text = Rs5.Fields("FLDB").Value
                Me.Text12.Text = Rs5.Fields("FLDC").Value
                Me.Text13.Text = Rs5.Fields("FLDD").Value
                Me.Text14.Text = Rs5.Fields("FLDE").Value
                Me.Text15.Text = Rs5.Fields("FLDF").Value
                Me.Text16.Text = Rs5.Fields("FLDG").Value
                Me.Text17.Text = Rs5.Fields("FLDH").Value
                Me.Text18.Text = Rs5.Fields("FLDI").Value
                Me.Text19.Text = Rs5.Fields("FLDJ").Value
                Me.Text110.Text = Rs5.Fields("FLDK").Value
                Me.Text111.Text = Rs5.Fields("FLDL").Value
                Me.Text112.Text = Rs5.Fields("FLDM").Value
                Me.Text113.Text = Rs5.Fields("FLDN").Value
                Me.Text114.Text = Rs5.Fields("FLDO").Value
                Me.Text115.Text = Rs5.Fields("FLDP").Value
                Me.Text116.Text = Rs5.Fields("FLDQ").Value
                Me.Text117.Text = Rs5.Fields("FLDR").Value
                Me.Text118.Text = Rs5.Fields("FLDS").Value
                Me.Text119.Text = Rs5.Fields("FLDT").Value
            End If
            ' FALIST always reaches ChoseFile, because it has no empty-input exit.
            ChoseFile()
        End If


        ' FAXLSTOSTM and WORKSHEET treat Text80 as a factory code rather than a customer name, but
        ' they use the same CSXLSRCD table and the same load-or-create steps.
        If ExpTableStru.PIQT = "FAXLSTOSTM" Or ExpTableStru.PIQT = "WORKSHEET" Then
            If Trim(Me.Text80.Text) <> "" Then
                ' Same wildcard check as the PI/QT path, so WCStr is set before WildChrChk runs.
                ExpTableStru.WCStr = Trim(Me.Text80.Text)
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    ' Only the message differs from the PI/QT path: it names the factory code, and
                    ' Text80 takes the replaced value in the same way.
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    Me.Text80.Text = ExpTableStru.NewStr
                End If
                ExpTableStru.XlsToPiQtRcd()
                Conn5 = New ADODB.Connection
                Rs5 = New ADODB.Recordset
                Mdb5 = OperDir & "CSXLSRCD.MDB;"
                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs5.Index = "CSTMFCTY"
                SqlString5 = "CSXLSRCD"
                Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
                ' Looks up the factory code after any wildcard replacement.
                Rs5.Seek(Me.Text80.Text, ADODB.SeekEnum.adSeekFirstEQ)
                ' A new factory code gets a fresh row with defaults, just as in the customer
                ' modes.
                If Rs5.EOF = True Then
                    Rs5.AddNew()
                    '按鈕以外一律預設為0
                    With Rs5
                        For I As Integer = 0 To .Fields.Count - 1
                            If .Fields(I).Type = 202 Then
                                .Fields(I).Value = ""
                            Else
                                .Fields(I).Value = 0
                            End If
                        Next I
                        ' Stores the factory code as the CSTMFCTY key of the new row.
                        .Fields("CSTMFCTY").Value = Me.Text80.Text
                        .Update()
                        For I As Integer = 0 To 19
                            Me.Controls("Label4" & I).Text = "----空欄"
                            Me.Controls("Text1" & I).Text = ""
                        Next
                    End With
                Else
                    ' Loads the saved row for the factory code into the twenty caption/field
                    ' pairs.
                    Me.Label40.Text = Rs5.Fields("TEXTA").Value
                    Me.Label41.Text = Rs5.Fields("TEXTB").Value
                    Me.Label42.Text = Rs5.Fields("TEXTC").Value
                    Me.Label43.Text = Rs5.Fields("TEXTD").Value
                    Me.Label44.Text = Rs5.Fields("TEXTE").Value
                    Me.Label45.Text = Rs5.Fields("TEXTF").Value
                    Me.Label46.Text = Rs5.Fields("TEXTG").Value
                    Me.Label47.Text = Rs5.Fields("TEXTH").Value
                    Me.Label48.Text = Rs5.Fields("TEXTI").Value
                    Me.Label49.Text = Rs5.Fields("TEXTJ").Value
                    Me.Label410.Text = Rs5.Fields("TEXTK").Value
                    Me.Label411.Text = Rs5.Fields("TEXTL").Value
                    Me.Label412.Text = Rs5.Fields("TEXTM").Value
                    Me.Label413.Text = Rs5.Fields("TEXTN").Value
                    Me.Label414.Text = Rs5.Fields("TEXTO").Value
                    Me.Label415.Text = Rs5.Fields("TEXTP").Value
                    Me.Label416.Text = Rs5.Fields("TEXTQ").Value
                    Me.Label417.Text = Rs5.Fields("TEXTR").Value
                    Me.Label418.Text = Rs5.Fields("TEXTS").Value
                    Me.Label419.Text = Rs5.Fields("TEXTT").Value
                    Me.Text10.Text = Rs5.Fields("FLDA").Value
                    Me.Text11.Text = Rs5.Fields("FLDB").Value
                    Me.Text12.Text = Rs5.Fields("FLDC").Value
                    Me.Text13.Text = Rs5.Fields("FLDD").Value
                    Me.Text14.Text = Rs5.Fields("FLDE").Value
                    Me.Text15.Text = Rs5.Fields("FLDF").Value
                    Me.Text16.Text = Rs5.Fields("FLDG").Value
                    Me.Text17.Text = Rs5.Fields("FLDH").Value
                    Me.Text18.Text = Rs5.Fields("FLDI").Value
                    Me.Text19.Text = Rs5.Fields("FLDJ").Value
                    Me.Text110.Text = Rs5.Fields("FLDK").Value
                    Me.Text111.Text = Rs5.Fields("FLDL").Value
                    Me.Text112.Text = Rs5.Fields("FLDM").Value
                    Me.Text113.Text = Rs5.Fields("FLDN").Value
                    Me.Text114.Text = Rs5.Fields("FLDO").Value
                    Me.Text115.Text = Rs5.Fields("FLDP").Value
                    Me.Text116.Text = Rs5.Fields("FLDQ").Value
                    Me.Text117.Text = Rs5.Fields("FLDR").Value
                    Me.Text118.Text = Rs5.Fields("FLDS").Value
                    Me.Text119.Text = Rs5.Fields("FLDT").Value
                End If
                ' Called after the factory row is loaded or created.
                ChoseFile()
            Else
                ' With an empty factory code, the form closes and returns to EXPALL.
                MsgBox(" 一定要輸入工廠代碼 !  否則無法做 !!")
                Me.Close()
                EXPALL.Show()
            End If
        End If


    End Sub

End Class
