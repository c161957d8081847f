' Looks up the company header for a printout from the code typed in Text50 and then starts the
' matching export. ExpTableStru.PRTFORM selects one of two Access tables: CSTMLIST, searched on
' index SNME, or FCTYLIST, searched on index CODE. The matched row fills the OURCO, OURADD1,
' OURADD2, OURTEL, OURFAX and OUREMAIL fields, and these are set before any export routine runs.
' The recordset, and sometimes the connection, live in the shared QuareTecMdl01.Rs12 and Conn12.
' Two buttons step OTEXPN through "1" to "4" and reload the record with PiQtRcdChk after each
' step.
Imports ADODB
Imports System.Windows.Forms
Imports System.DBNull
Imports System.Object
Imports Microsoft.Office.Interop

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Header values filled by OurNameChk. Each one is either an empty string or trimmed text from
    ''' the matched row. Phone, fax and e-mail also get a label prefix.
    ''' </summary>
    Dim OURCO
    Dim OURADD1
    Dim OURADD2
    Dim OURTEL
    Dim OURFAX, OUREMAIL
    Dim XFont As System.Drawing.Font, Xsz As System.Drawing.SizeF, CacalWidth As Object, PIQTTLE As Object
    Dim FONTNME As String, FONTSZ As Object, FONTSZ2 As Double, PAGEHIGH As Object, HAVEPRT As String, TOPRINT As String
    Dim Pag As Integer, Rect As Integer, xxi As Double, PIRECNO As Double, R2 As Microsoft.Office.Interop.Excel.Range
    Dim TAMT, SAMT, SUBA, OTAMT, VOTP1, DESVAR1, OMK, OMK2 As Object
    Dim NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3 As Object
    Dim MDOR As String, CFOB As String, CCIF As String, CFOR As String, NFOB As Double, NCIF As Double
    Dim TFOBA As Double, TCIFA As Double, TFORA As Double, TCUFT As Double, TTNW As Double, TTGW As Double, TTMEA As Double
    Dim ENQPRT As String, ZEROP As String, Qty0PorNo As String, PrintDlr As String, NcmLin As Integer
    Dim BigC, OldBigC As Object, BigcNoRec As String
    Dim BTLLEN As Double, BTL1WIDTH As Double, BTLOK As Integer
    Dim BndLin As Integer, TtlWidth, DifLen, EaMLen As Object
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13 As Object
    Dim pgs As Microsoft.Office.Interop.Excel.PageSetup

    ''' <summary>
    ''' Moves OTEXPN up one step and reloads with PiQtRcdChk, so "2" becomes "3". At "4", or at any
    ''' value outside "1" to "3", nothing happens and nothing is reloaded.
    ''' </summary>
    Private Sub CmdAray1_Click(sender As Object, e As EventArgs) Handles CmdAray1.Click
        If OTEXPN = "1" Then
            OTEXPN = "2"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "2" Then
            OTEXPN = "3"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "3" Then
            OTEXPN = "4"
            Call PiQtRcdChk()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CmdAray1: moves OTEXPN down one step, stopping at "1". For example, "3" becomes
    ''' "2" and the record is reloaded.
    ''' </summary>
    Private Sub CmdAray2_Click(sender As Object, e As EventArgs) Handles CmdAray2.Click
        If OTEXPN = "2" Then
            OTEXPN = "1"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "3" Then
            OTEXPN = "2"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "4" Then
            OTEXPN = "3"
            Call PiQtRcdChk()
        End If
    End Sub

    ''' <summary>
    ''' Fills the header fields for the code in Text50. The CSTMLIST path then calls the export
    ''' routine chosen by PRTFORM; the FCTYLIST path only fills the fields. A blank code clears the
    ''' fields and still runs the export.
    ''' </summary>
    Sub OurNameChk()
        ' A code made only of spaces counts as blank, so no table is opened.
        If Trim(Me.Text50.Text) <> "" Then
            ' These print forms read the header from CSTMLIST. Every other PRTFORM value reads it
            ' from FCTYLIST instead.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIPICTURE" Or _
            ExpTableStru.PRTFORM = "PIFBND" Or _
            ExpTableStru.PRTFORM = "PIPICTURE" Or _
            ExpTableStru.PRTFORM = "PIMAIL" Or _
            ExpTableStru.PRTFORM = "QTEXCEL" Or _
            ExpTableStru.PRTFORM = "QTPICTURE" Or _
            ExpTableStru.PRTFORM = "QTMAIL" Or _
            ExpTableStru.PRTFORM = "PIMEAGW" Or _
            ExpTableStru.PRTFORM = "PIBIG" Or _
            ExpTableStru.PRTFORM = "QTBIG" Or _
            ExpTableStru.PRTFORM = "QTCATALOG" Then
                ' For any GoVer other than LOCAL or AZURE, this method opens its own
                ' password-protected Jet connection. LOCAL and AZURE reuse ExpModule1.TempConn,
                ' which is prepared by CheckDbConnecting.
                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                    Call ExpTableStru.AdoCstmList()

                    ' The trailing semicolon ends the Data Source part, so the password clause can
                    ' be appended directly, giving "...CSTMLIST.MDB;Jet OLEDB:Database
                    ' Password=...;".
                    QuareTecMdl01.Mdb12 = QuareTecMdl01.OCstmDir + "CSTMLIST.MDB;"
                    QuareTecMdl01.SqlString12 = "CSTMLIST"

                    QuareTecMdl01.Conn12 = New ADODB.Connection
                    QuareTecMdl01.Rs12 = New ADODB.Recordset

                    QuareTecMdl01.Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                                            & QuareTecMdl01.Mdb12 & "Jet OLEDB:Database Password=" _
                                            & QuareTecMdl01.PSWD & ";")

                    ' Index and Seek below need a server-side cursor opened with adCmdTableDirect.
                    ' Switching to a client cursor or to a SQL text command would make Seek fail.
                    QuareTecMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                    QuareTecMdl01.Rs12.Open(QuareTecMdl01.SqlString12, QuareTecMdl01.Conn12, _
                                          ADODB.CursorTypeEnum.adOpenKeyset, _
                                          ADODB.LockTypeEnum.adLockOptimistic, _
                                          ADODB.CommandTypeEnum.adCmdTableDirect)
                Else
                    ' GoVer = "LOCAL" (VB.NET) () Or "AZURE" (WEB-SERVICE) =>檢查資料庫是否存在
                    ExpModule1.TempMdb = QuareTecMdl01.OCstmDir + "CSTMLIST.MDB"

                    ExpModule1.TempsqlStr = "CSTMLIST"

                    ' Dir$ returns an empty string when the file is not found. Only in that case
                    ' is AdoCstmList called before connecting.
                    If Trim(Dir$(ExpModule1.TempMdb, FileAttribute.Normal)) = "" Then
                        Call ExpTableStru.AdoCstmList()
                    End If
                    Call ExpModule1.CheckDbConnecting()

                    ' LOCAL 新制檔不開啟 MDB而直接使用 資料庫檔路徑名稱

                    QuareTecMdl01.Rs12 = New ADODB.Recordset
                    QuareTecMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    QuareTecMdl01.Rs12.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

                End If

                ' Requery refreshes the keyset before searching, so the lookup sees the current
                ' table contents.
                QuareTecMdl01.Rs12.Requery()
                ' Seek with adSeekFirstEQ moves to the first row whose SNME equals the code
                ' exactly, untrimmed. With no match, EOF is true.
                QuareTecMdl01.Rs12.Index = "SNME"
                QuareTecMdl01.Rs12.Seek(Me.Text50.Text, ADODB.SeekEnum.adSeekFirstEQ)

                If QuareTecMdl01.Rs12.EOF = False Then
                    ' NAMEB is added only when NAMEA is non-blank. Example: "ABC" and "TRADING"
                    ' give "ABC TRADING", while a blank NAMEA gives "" even if NAMEB has text.
                    If Trim(QuareTecMdl01.Rs12.Fields("NAMEA").Value) <> "" Then
                        OURCO = Trim(QuareTecMdl01.Rs12.Fields("NAMEA").Value) + " " + Trim(QuareTecMdl01.Rs12.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' (ADDA+ADDB,ADDC+ADDD)
                    If Trim(QuareTecMdl01.Rs12.Fields("ADDA").Value) <> "" Or Trim(QuareTecMdl01.Rs12.Fields("ADDB").Value) <> "" Then
                        OURADD1 = Trim(QuareTecMdl01.Rs12.Fields("ADDA").Value) + " " + Trim(QuareTecMdl01.Rs12.Fields("ADDB").Value)
                    Else
                        OURADD1 = ""
                    End If

                    If Trim(QuareTecMdl01.Rs12.Fields("ADDC").Value) <> "" Or Trim(QuareTecMdl01.Rs12.Fields("ADDD").Value) <> "" Then
                        OURADD2 = Trim(QuareTecMdl01.Rs12.Fields("ADDC").Value) + " " + Trim(QuareTecMdl01.Rs12.Fields("ADDD").Value)
                    Else
                        OURADD2 = ""
                    End If
                    'TEL1, FAX1, EMAIL1
                    If Trim(QuareTecMdl01.Rs12.Fields("TEL1").Value) <> "" Then
                        ' Contact lines carry their label only when the field has text. A blank
                        ' TEL1 leaves OURTEL empty, not "TEL: ".
                        OURTEL = "TEL: " + Trim(QuareTecMdl01.Rs12.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(QuareTecMdl01.Rs12.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " + Trim(QuareTecMdl01.Rs12.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(QuareTecMdl01.Rs12.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " + Trim(QuareTecMdl01.Rs12.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                    'OPERCCEL (SIGNATURE JPG)
                    If Trim(QuareTecMdl01.Rs12.Fields("OPERCCEL").Value) <> "" Then
                        QuareTecMdl01.SignJpgName = Trim(QuareTecMdl01.Rs12.Fields("OPERCCEL").Value)
                    Else
                        QuareTecMdl01.SignJpgName = ""
                    End If

                Else
                    ' No matching row: every header field and the signature name are emptied, so
                    ' the export still runs, with a blank header.
                    OURCO = "" : OURADD1 = "" : OURADD2 = "" : OURTEL = "" : OURFAX = "" : OUREMAIL = ""
                    QuareTecMdl01.SignJpgName = ""
                End If

                ' The recordset is always closed. The connection is closed only if this method
                ' opened it, so the shared TempConn stays open for LOCAL and AZURE.
                QuareTecMdl01.Rs12.Close()

                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then QuareTecMdl01.Conn12.Close()
                ' RsOp12 is set to "N" once the recordset has been closed.
                QuareTecMdl01.RsOp12 = "N"

                ' PIEXCEL, PIFBND, QTEXCEL, PIBIG and QTBIG all go to PiQtToExcel. PIMAIL and
                ' QTMAIL use the CSTMLIST lookup but match no branch here, so no export routine is
                ' called for them.
                If ExpTableStru.PRTFORM = "PIPICTURE" Or ExpTableStru.PRTFORM = "QTPICTURE" Then
                    Call PiQtWithPicture()
                ElseIf ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or _
                ExpTableStru.PRTFORM = "QTEXCEL" Then
                    Call PiQtToExcel()
                ElseIf ExpTableStru.PRTFORM = "PIMEAGW" Then
                    Call PiMeaGwToExcel()
                ElseIf ExpTableStru.PRTFORM = "PIBIG" Or ExpTableStru.PRTFORM = "QTBIG" Then
                    Call PiQtToExcel()
                ElseIf ExpTableStru.PRTFORM = "QTCATALOG" Then
                    Call QtCatalogToExcel()
                End If

            Else
                ' 進出口客戶代號, 由廠商/客戶檔 (FCTYLIST.MDB) ----------------------------
                Call ExpTableStru.AdoFaList()

                ' Used for every PRTFORM not listed above; the header comes from the
                ' factory/customer list FCTYLIST.
                QuareTecMdl01.Mdb12 = QuareTecMdl01.OFctyDir + "FCTYLIST.MDB;"
                QuareTecMdl01.SqlString12 = "FCTYLIST"

                QuareTecMdl01.Conn12 = New ADODB.Connection
                QuareTecMdl01.Rs12 = New ADODB.Recordset

                QuareTecMdl01.Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                                        & QuareTecMdl01.Mdb12 & "Jet OLEDB:Database Password=" _
                                        & QuareTecMdl01.PSWD & ";")

                QuareTecMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                QuareTecMdl01.Rs12.Open(QuareTecMdl01.SqlString12, QuareTecMdl01.Conn12, _
                                      ADODB.CursorTypeEnum.adOpenKeyset, _
                                      ADODB.LockTypeEnum.adLockOptimistic, _
                                      ADODB.CommandTypeEnum.adCmdTableDirect)
                ' The recordset and connection just opened are closed at once. The table is then
                ' opened again below, the same way as for CSTMLIST, depending on GoVer.
                QuareTecMdl01.Rs12.Close()
                QuareTecMdl01.Conn12.Close()

                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                    Call ExpTableStru.AdoFaList()

                    QuareTecMdl01.Mdb12 = QuareTecMdl01.OFctyDir + "FCTYLIST.MDB;"
                    QuareTecMdl01.SqlString12 = "FCTYLIST"

                    QuareTecMdl01.Conn12 = New ADODB.Connection
                    QuareTecMdl01.Rs12 = New ADODB.Recordset

                    QuareTecMdl01.Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                                            & QuareTecMdl01.Mdb12 & "Jet OLEDB:Database Password=" _
                                            & QuareTecMdl01.PSWD & ";")

                    QuareTecMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                    QuareTecMdl01.Rs12.Open(QuareTecMdl01.SqlString12, QuareTecMdl01.Conn12, _
                                          ADODB.CursorTypeEnum.adOpenKeyset, _
                                          ADODB.LockTypeEnum.adLockOptimistic, _
                                          ADODB.CommandTypeEnum.adCmdTableDirect)
                Else
                    ' GoVer = "LOCAL" (VB.NET) () Or "AZURE" (WEB-SERVICE) =>檢查資料庫是否存在
                    ExpModule1.TempMdb = QuareTecMdl01.OFctyDir + "FCTYLIST.MDB"

                    ExpModule1.TempsqlStr = "FCTYLIST"

                    ' As with CSTMLIST, AdoFaList is called first only when FCTYLIST.MDB is not
                    ' found on disk.
                    If Trim(Dir$(ExpModule1.TempMdb, FileAttribute.Normal)) = "" Then
                        Call ExpTableStru.AdoFaList()
                    End If
                    Call ExpModule1.CheckDbConnecting()

                    ' LOCAL 新制檔不開啟 MDB而直接使用 資料庫檔路徑名稱

                    QuareTecMdl01.Rs12 = New ADODB.Recordset
                    QuareTecMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    QuareTecMdl01.Rs12.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

                End If

                QuareTecMdl01.Rs12.Requery()
                ' In FCTYLIST the code is matched on index CODE. NAME, ADD1 and ADD2 are each
                ' taken on their own rather than joined in pairs.
                QuareTecMdl01.Rs12.Index = "CODE"
                QuareTecMdl01.Rs12.Seek(Me.Text50.Text, ADODB.SeekEnum.adSeekFirstEQ)

                ' This path never sets SignJpgName, so it keeps whatever value an earlier call
                ' left.
                If QuareTecMdl01.Rs12.EOF = False Then
                    If Trim(QuareTecMdl01.Rs12.Fields("NAME").Value) <> "" Then
                        OURCO = Trim(QuareTecMdl01.Rs12.Fields("NAME").Value)
                    Else
                        OURCO = ""
                    End If

                    If Trim(QuareTecMdl01.Rs12.Fields("ADD1").Value) <> "" Then
                        OURADD1 = Trim(QuareTecMdl01.Rs12.Fields("ADD1").Value)
                    Else
                        OURADD1 = ""
                    End If

                    If Trim(QuareTecMdl01.Rs12.Fields("ADD2").Value) <> "" Then
                        OURADD2 = Trim(QuareTecMdl01.Rs12.Fields("ADD2").Value)
                    Else
                        OURADD2 = ""
                    End If
                    'TEL1, FAX1, EMAIL1
                    If Trim(QuareTecMdl01.Rs12.Fields("TEL1").Value) <> "" Then
                        OURTEL = "TEL: " + Trim(QuareTecMdl01.Rs12.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(QuareTecMdl01.Rs12.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " + Trim(QuareTecMdl01.Rs12.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(QuareTecMdl01.Rs12.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " + Trim(QuareTecMdl01.Rs12.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If

                Else
                    ' No match clears the six header fields but leaves SignJpgName unchanged.
                    OURCO = "" : OURADD1 = "" : OURADD2 = "" : OURTEL = "" : OURFAX = "" : OUREMAIL = ""
                End If

                QuareTecMdl01.Rs12.Close()

                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then QuareTecMdl01.Conn12.Close()
                ' No export routine is called after the FCTYLIST lookup. The header fields are
                ' only left set for later use.
                QuareTecMdl01.RsOp12 = "N"
            End If
        Else
            ' Blank code: the header and signature name are cleared without opening any table. The
            ' same PRTFORM dispatch as the CSTMLIST path then runs, so the document prints with no
            ' company header.
            OURCO = "" : OURADD1 = "" : OURADD2 = "" : OURTEL = "" : OURFAX = "" : OUREMAIL = ""
            QuareTecMdl01.SignJpgName = ""
            If ExpTableStru.PRTFORM = "PIPICTURE" Or ExpTableStru.PRTFORM = "QTPICTURE" Then
                Call PiQtWithPicture()
            ElseIf ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or _
            ExpTableStru.PRTFORM = "QTEXCEL" Then
                Call PiQtToExcel()
            ElseIf ExpTableStru.PRTFORM = "PIMEAGW" Then
                Call PiMeaGwToExcel()
            ElseIf ExpTableStru.PRTFORM = "PIBIG" Or ExpTableStru.PRTFORM = "QTBIG" Then
                Call PiQtToExcel()
            ElseIf ExpTableStru.PRTFORM = "QTCATALOG" Then
                Call QtCatalogToExcel()
            End If
        End If

    End Sub

End Class
