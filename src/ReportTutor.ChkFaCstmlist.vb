' Seeds two Jet databases with fixed sample records: ten factory entries for FCTYLIST (two of them
' share one code) and two customer entries for CSTMLIST. A record is written only when its key is
' not already in the table. For each entry the values are first placed in the form's text boxes
' and then copied from those boxes into the columns of a new row, so the boxes act as a shared
' staging area whose contents carry from one entry to the next unless reset. Both passes reuse the
' form-level Conn1, Rs1, Mdb1, SqlString1, RsOp1 and FaNowQty, opening and closing the connection
' and recordset in turn. After the customer table is closed, PIQT and Para are set and
' InputPiQtNoCstm is called.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the factory pass, then the customer pass, then InputPiQtNoCstm, calling AdoFaList and
    ''' AdoCstmList just before their tables are opened. Sample values never overwrite existing
    ''' data: a factory code that is already present is skipped, and an existing customer only has
    ''' its null columns filled.
    ''' </summary>
    Sub ChkFaCstmlist()

        'CALL EXPTABLESTRU.VB
        AdoFaList()


        '======================================檢查FCTYLIST=======================================
        Conn1 = New ADODB.Connection
        ' Fresh connection and recordset objects are created for each pass, and the factory pass
        ' closes both before the customer pass creates its own.
        Rs1 = New ADODB.Recordset
        ' Mdb1 ends with a semicolon so it can sit directly before the password key, giving Data
        ' Source=<dir>FCTYLIST.MDB;Jet OLEDB:Database Password=<PSWD>;. No separator is added, so
        ' OFctyDir must already end with one.
        Mdb1 = OFctyDir & "FCTYLIST.MDB;"
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side cursor, opened with adCmdTableDirect on the bare table name, is what
        ' allows the Index property and Seek below; a client-side cursor or an SQL query would not
        ' support Seek.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "FCTYLIST"
        ' A keyset cursor with optimistic locking lets AddNew and Update write rows through this
        ' same recordset.
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp1 records whether Rs1 is open; this method sets it to Y after each Open and back to
        ' N after each Close.
        RsOp1 = "Y" 'RS STATE

        ' FaNowQty is both the loop counter and the selector for the sample entry. It starts at 0
        ' and the loop runs while it is at most 9, so entries 0 through 9 are processed.
        FaNowQty = 0
        Do While FaNowQty <= 9

            ' Shows progress in the window caption; on the third pass, for example, the title is
            ' followed by two spaces and 2.
            Me.Text = "系統建立展示用工廠名錄" & "  " & FaNowQty

            '清除 TEXT2
            '----------
            Text130.Text = ""
            ' Text130 to Text159 are blanked at the top of every pass so that remark lines set for
            ' one entry, as cases 3 to 5 do, do not leak into the RMK columns of the next entry.
            Text131.Text = ""
            Text132.Text = ""
            Text133.Text = ""
            Text134.Text = ""
            Text135.Text = ""
            Text136.Text = ""
            Text137.Text = ""
            Text138.Text = ""
            Text139.Text = ""
            Text140.Text = ""
            Text141.Text = ""
            Text142.Text = ""
            Text143.Text = ""
            Text144.Text = ""
            Text145.Text = ""
            Text146.Text = ""
            Text147.Text = ""
            Text148.Text = ""
            Text149.Text = ""
            Text150.Text = ""
            Text151.Text = ""
            Text152.Text = ""
            Text153.Text = ""
            Text154.Text = ""
            Text155.Text = ""
            Text156.Text = ""
            Text157.Text = ""
            Text158.Text = ""
            Text159.Text = ""
            '---------


            If FaNowQty <= 9 Then '一般戶

                ' Exactly one of these If blocks matches on each pass. Cases 0 to 2 set every box
                ' from Text10 to Text129, while later cases leave Text117 to Text129 unchanged.
                ' Those boxes therefore keep the empty values left by case 2, and reordering the
                ' cases or filling them in an early case would pass the values on to later rows.
                If FaNowQty = 0 Then
                    Text10.Text = "A000"
                    Text11.Text = "宏範"
                    Text12.Text = "宏範貿易公司"
                    Text13.Text = "台北市示範路一段1號1樓"
                    Text14.Text = ""
                    Text15.Text = "100"
                    Text16.Text = "02-12345678"
                    Text17.Text = ""
                    Text18.Text = "02-12345679"
                    Text19.Text = ""
                    Text110.Text = "service@tradedemo.example"
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = "12345678"
                    Text114.Text = "電腦軟體"
                    Text115.Text = ""
                    Text116.Text = ""
                    Text117.Text = ""
                    Text118.Text = ""
                    Text119.Text = ""
                    Text120.Text = ""
                    Text121.Text = ""
                    Text122.Text = ""
                    Text123.Text = ""
                    Text124.Text = ""
                    Text125.Text = ""
                    Text126.Text = ""
                    Text127.Text = ""
                    Text128.Text = ""
                    Text129.Text = ""
                    Text161.Text = ""
                    Text162.Text = ""
                    ' Text163 is converted with CDbl into TAXRATE below, so every case must set a
                    ' numeric string here; each case uses 0.05.
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 1 Then
                    Text10.Text = "A0000"
                    Text11.Text = "倉庫"
                    Text12.Text = "出貨後30天期票"
                    Text13.Text = "台北縣林口鄉XX路XXX號"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-XXXXXXXX"
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = "王先生"
                    Text117.Text = ""
                    Text118.Text = ""
                    Text119.Text = ""
                    Text120.Text = ""
                    Text121.Text = ""
                    Text122.Text = ""
                    Text123.Text = ""
                    Text124.Text = ""
                    Text125.Text = ""
                    Text126.Text = ""
                    Text127.Text = ""
                    Text128.Text = ""
                    Text129.Text = ""
                    Text161.Text = ""
                    Text162.Text = ""
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 2 Then
                    Text10.Text = "HOUSE"
                    Text11.Text = "通知"
                    Text12.Text = "出貨通知指示工廠交貨的地點"
                    Text13.Text = "XX 貨櫃場, 碼頭, 公司倉庫...等"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-12345678"
                    Text17.Text = ""
                    Text18.Text = "02-12345679"
                    Text19.Text = ""
                    Text110.Text = "service@tradedemo.example"
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = ""
                    Text117.Text = ""
                    Text118.Text = ""
                    Text119.Text = ""
                    Text120.Text = ""
                    Text121.Text = ""
                    Text122.Text = ""
                    Text123.Text = ""
                    Text124.Text = ""
                    Text125.Text = ""
                    Text126.Text = ""
                    Text127.Text = ""
                    Text128.Text = ""
                    Text129.Text = ""
                    Text161.Text = ""
                    Text162.Text = ""
                    Text163.Text = "0.05"
                End If

                ' Cases 3 and 4 both use the code GENERAL. Case 3 inserts it, the Requery on the
                ' next pass makes it visible, Seek finds it, and case 4 adds nothing. Only the
                ' first entry's values reach the table.
                If FaNowQty = 3 Then
                    Text10.Text = "GENERAL"
                    Text11.Text = "附註"
                    Text12.Text = "下訂單的一般附註條款"
                    Text13.Text = "附註內容在下一頁"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = ""
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = ""
                    '------------------
                    Text130.Text = "1.所有產品及包裝都要標示產地."
                    ' Remark lines keep their leading numbers and are stored untrimmed in RMK01
                    ' onward.
                    Text131.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text132.Text = "3.務請依指示準時交貨"
                    Text133.Text = "4."
                    Text134.Text = "5."
                    '------------------
                    Text161.Text = ""
                    Text162.Text = ""
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 4 Then
                    Text10.Text = "GENERAL"
                    Text11.Text = "附註"
                    Text12.Text = "下訂單的一般附註條款"
                    Text13.Text = "附註內容在下一頁"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = ""
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = ""
                    '------------------
                    Text130.Text = "1.所有產品及包裝都要標示產地."
                    Text131.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text132.Text = "3.務請依指示準時交貨"
                    Text133.Text = "4."
                    Text134.Text = "5."
                    '------------------
                    Text161.Text = ""
                    Text162.Text = ""
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 5 Then
                    Text10.Text = "ENGRMK"
                    Text11.Text = "英文附註"
                    Text12.Text = "英文下訂單的一般附註條款"
                    Text13.Text = "附註內容在下一頁"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = ""
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = ""
                    '------------------
                    Text130.Text = "1. ALL PRODUCTS AND PACKING BOX MUST MARK MADE IN TAIWAN"
                    Text131.Text = "2. EACH ITEM IN PACKING LIST PLEASE MARK ORDER'S REC. NO. "
                    Text132.Text = "3. PLEASE SEND PACKING DETAIL AS SOON AS POSSIBLE."
                    Text133.Text = "4. PLEASE DELIVER GOODS BEFORE ORDER'S DLEIVERY DATE."
                    Text134.Text = "5."
                    '------------------
                    Text161.Text = ""
                    Text162.Text = ""
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 6 Then
                    Text10.Text = "ENGA000"
                    Text11.Text = "英文倉庫"
                    Text12.Text = "NO. XXXX, YYYYYY ROAD, "
                    Text13.Text = "LIN-KO, NEW TAIPEI CITY"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "886-2-XXXXXXXX"
                    Text17.Text = ""
                    Text18.Text = ""
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = "MR. WANG"
                    ' Cases 6 to 9 also blank Text130 to Text134 explicitly, which repeats the
                    ' reset done at the top of each pass.
                    Text130.Text = ""
                    Text131.Text = ""
                    Text132.Text = ""
                    Text133.Text = ""
                    Text134.Text = ""
                    Text161.Text = ""
                    Text162.Text = ""
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 7 Then
                    Text10.Text = "MEGA"
                    Text11.Text = "甲盛"
                    Text12.Text = "甲盛機車零件公司"
                    Text13.Text = "彰化縣XXXX鎮XXXX路XXXX號"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "04-8XXXXXXX"
                    Text17.Text = ""
                    Text18.Text = "04-8XXXXXX"
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = "引擎大修包"
                    Text115.Text = ""
                    Text116.Text = ""
                    Text130.Text = ""
                    Text131.Text = ""
                    Text132.Text = ""
                    Text133.Text = ""
                    Text134.Text = ""
                    ' Text161 and Text162 feed CSTDLR and CFTCBM. Cases 0 to 6 leave them empty,
                    ' and cases 7 to 9 set a currency label and 1.
                    Text161.Text = "NT$"
                    Text162.Text = "1"
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 8 Then
                    Text10.Text = "AMPLE"
                    Text11.Text = "DS"
                    Text12.Text = "丁盛漁具公司"
                    Text13.Text = "新北市XX區XXXX路XXX號"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-XXXXXXXX"
                    Text17.Text = ""
                    Text18.Text = "02-XXXXXXX"
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = "釣具用品"
                    Text115.Text = ""
                    Text116.Text = ""
                    Text130.Text = ""
                    Text131.Text = ""
                    Text132.Text = ""
                    Text133.Text = ""
                    Text134.Text = ""
                    Text161.Text = "NT$"
                    Text162.Text = "1"
                    Text163.Text = "0.05"
                End If

                If FaNowQty = 9 Then
                    Text10.Text = "TEST"
                    Text11.Text = "TEST"
                    Text12.Text = "做報表用的工廠"
                    Text13.Text = "XXXXXXXXXXXXXXXXXXXXXXXXX"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "06-XXXXXXXX"
                    Text17.Text = ""
                    Text18.Text = "06-XXXXXXXX"
                    Text19.Text = ""
                    Text110.Text = ""
                    Text111.Text = ""
                    Text112.Text = ""
                    Text113.Text = ""
                    Text114.Text = ""
                    Text115.Text = ""
                    Text116.Text = ""
                    Text130.Text = ""
                    Text131.Text = ""
                    Text132.Text = ""
                    Text133.Text = ""
                    Text134.Text = ""
                    Text161.Text = "NT$"
                    Text162.Text = "1"
                    Text163.Text = "0.05"
                End If

                ' Requery re-reads the table so that rows added on earlier passes are included in
                ' the keyset that Seek searches.
                Rs1.Requery()
                'ADD NEW/DEL 前一定要先INDEX再FIELD
                Rs1.Index = "CODE"

                ' Seek looks for the first row whose CODE index key equals the untrimmed Text10.
                ' When nothing matches, the recordset is left at EOF, which is the only case that
                ' inserts a row.
                Rs1.Seek(Text10.Text, ADODB.SeekEnum.adSeekFirstEQ)

                If Rs1.EOF = True Then
                    ' A new row is first saved with a placeholder in every column, an empty string
                    ' for adVarWChar columns and 0 for all other types. This leaves no column
                    ' null, including columns that are not assigned below.
                    Rs1.AddNew()
                    For DI As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(DI).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(DI).Value = ""
                        Else
                            Rs1.Fields(DI).Value = 0
                        End If
                    Next DI
                    ' The first Update saves the placeholder row and leaves it current, so the
                    ' named assignments below edit that same row and the final Update saves them.
                    Rs1.Update()
                    ' Identity and contact boxes are trimmed before storing, while the Seek above
                    ' used Text10 untrimmed. None of the sample codes has surrounding spaces, so
                    ' the two values agree.
                    Rs1.Fields("CODE").Value = Trim(Text10.Text)
                    Rs1.Fields("SNME").Value = Trim(Text11.Text)
                    Rs1.Fields("NAME").Value = Trim(Text12.Text)
                    Rs1.Fields("ADD1").Value = Trim(Text13.Text)
                    Rs1.Fields("ADD2").Value = Trim(Text14.Text)
                    Rs1.Fields("MAILCODE").Value = Trim(Text15.Text)
                    Rs1.Fields("TEL1").Value = Trim(Text16.Text)
                    Rs1.Fields("TEL2").Value = Trim(Text17.Text)
                    Rs1.Fields("FAX1").Value = Trim(Text18.Text)
                    Rs1.Fields("FAX2").Value = Trim(Text19.Text)
                    Rs1.Fields("EMAIL1").Value = Trim(Text110.Text)
                    Rs1.Fields("EMAIL2").Value = Trim(Text111.Text)
                    Rs1.Fields("REGISNBR").Value = Trim(Text112.Text)
                    Rs1.Fields("UNINBR").Value = Trim(Text113.Text)
                    Rs1.Fields("PROD").Value = Trim(Text114.Text)
                    Rs1.Fields("BOSS").Value = Trim(Text115.Text)
                    Rs1.Fields("OPER").Value = Trim(Text116.Text)
                    Rs1.Fields("ASIT").Value = Trim(Text117.Text)
                    Rs1.Fields("SHIP").Value = Trim(Text118.Text)
                    Rs1.Fields("SUBNAME").Value = Trim(Text119.Text)
                    Rs1.Fields("SUBADD1").Value = Trim(Text120.Text)
                    Rs1.Fields("SUBADD2").Value = Trim(Text121.Text)
                    Rs1.Fields("SUBTEL1").Value = Trim(Text122.Text)
                    Rs1.Fields("SUBTEL2").Value = Trim(Text123.Text)
                    Rs1.Fields("SUBFAX1").Value = Trim(Text124.Text)
                    Rs1.Fields("SUBFAX2").Value = Trim(Text125.Text)
                    Rs1.Fields("SUBEMAIL1").Value = Trim(Text126.Text)
                    Rs1.Fields("SUBEMAIL2").Value = Trim(Text127.Text)
                    Rs1.Fields("SUBOPER").Value = Trim(Text128.Text)
                    Rs1.Fields("SUBASIT").Value = Trim(Text129.Text)
                    ' Remark columns take the box text without Trim, so spacing within a remark
                    ' line is kept exactly.
                    Rs1.Fields("RMK01").Value = Text130.Text
                    Rs1.Fields("RMK02").Value = Text131.Text
                    Rs1.Fields("RMK03").Value = Text132.Text
                    Rs1.Fields("RMK04").Value = Text133.Text
                    Rs1.Fields("RMK05").Value = Text134.Text
                    Rs1.Fields("RMK06").Value = Text135.Text
                    Rs1.Fields("RMK07").Value = Text136.Text
                    Rs1.Fields("RMK08").Value = Text137.Text
                    Rs1.Fields("RMK09").Value = Text138.Text
                    Rs1.Fields("RMK10").Value = Text139.Text
                    Rs1.Fields("RMK11").Value = Text140.Text
                    Rs1.Fields("RMK12").Value = Text141.Text
                    Rs1.Fields("RMK13").Value = Text142.Text
                    Rs1.Fields("RMK14").Value = Text143.Text
                    Rs1.Fields("RMK15").Value = Text144.Text
                    Rs1.Fields("RMK16").Value = Text145.Text
                    Rs1.Fields("RMK17").Value = Text146.Text
                    Rs1.Fields("RMK18").Value = Text147.Text
                    Rs1.Fields("RMK19").Value = Text148.Text
                    Rs1.Fields("RMK20").Value = Text149.Text
                    Rs1.Fields("RMK21").Value = Text150.Text
                    Rs1.Fields("RMK22").Value = Text151.Text
                    Rs1.Fields("RMK23").Value = Text152.Text
                    Rs1.Fields("RMK24").Value = Text153.Text
                    Rs1.Fields("RMK25").Value = Text154.Text
                    Rs1.Fields("RMK26").Value = Text155.Text
                    Rs1.Fields("RMK27").Value = Text156.Text
                    Rs1.Fields("RMK28").Value = Text157.Text
                    Rs1.Fields("RMK29").Value = Text158.Text
                    Rs1.Fields("RMK30").Value = Text159.Text
                    ' CFTCBM receives the text of Text162, which is 1 for cases 7 to 9 and empty
                    ' otherwise.
                    Rs1.Fields("CSTDLR").Value = Text161.Text
                    Rs1.Fields("CFTCBM").Value = Text162.Text
                    ' CDbl turns the text 0.05 into the number 0.05. A non-numeric Text163 would
                    ' raise an exception here, after the placeholder row has already been saved.
                    Rs1.Fields("TAXRATE").Value = CDbl(Text163.Text)
                    Rs1.Update()
                Else

                End If


                ' The counter advances whether the code was found or inserted. After case 9 it
                ' reaches 10 and the loop ends.
                FaNowQty = FaNowQty + 1

            End If

        Loop
        ' Both objects are closed before the customer pass assigns new ones to the same variables.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N" 'RS STATE CLOSE

        '======================================檢查CSTMLIST=======================================
        AdoCstmList()
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        ' The customer pass repeats the open sequence against CSTMLIST.MDB under OCstmDir, using
        ' the same password and cursor settings so that Index and Seek work again.
        Mdb1 = OCstmDir & "CSTMLIST.MDB;"
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "CSTMLIST"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y" 'RS STATE

        ' The counter is reset and reused; this loop runs twice, for entries 0 and 1.
        FaNowQty = 0
        Do While FaNowQty <= 1
            ' The box meanings differ from the factory pass. Text10 is the key stored in SNME,
            ' Text11 goes to NAMEA, Text17 to TEL1, Text113 to CNTY and so on, following the
            ' assignments further down.
            If FaNowQty = 0 Then
                Text10.Text = "A000"
                Text11.Text = "HONGFAN TRADING INC."
                Text12.Text = ""
                Text13.Text = "1st.,fl.,No. 1,Section1,"
                Text14.Text = "Sample Road"
                Text15.Text = "Taipei, Taiwan R.O.C."
                Text16.Text = ""
                Text17.Text = "886-2-12345678"
                Text18.Text = ""
                Text19.Text = "886-2-12345679"
                Text110.Text = ""
                Text111.Text = "service@tradedemo.example"
                Text112.Text = ""
                Text113.Text = "ROC"
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = "1"
                Text117.Text = ""
                Text118.Text = "US$"
                Text119.Text = "OUR COMPANY"
                ' 清除 TEXT2
                '---------
                For IC As Integer = 20 To 69
                    ' Each name is built from IC, so 20 gives Text120 and 69 gives Text169. This
                    ' blanks the fifty boxes that feed the SHMK, contact and RMK columns,
                    ' including Text161 to Text163, which still hold values from the last factory
                    ' entry.
                    Me.Controls("Text1" & IC).Text = ""
                Next IC
                '---------
            End If

            If FaNowQty = 1 Then
                Text10.Text = "TEST"
                Text11.Text = "TEST CO., LTD."
                Text12.Text = ""
                Text13.Text = "P. O. BOX 2578"
                Text14.Text = ""
                Text15.Text = "KUWAIT"
                Text16.Text = ""
                Text17.Text = "XXX-XXXXXXX"
                Text18.Text = ""
                Text19.Text = "XXX-XXXXXXX"
                Text110.Text = ""
                Text111.Text = "test@test.com"
                Text112.Text = ""
                Text113.Text = "KUWAIT"
                ' Case 1 fills TERM and FRT. Its FRT text 1.2 passes IsNumeric and is stored as
                ' 1.2.
                Text114.Text = "C&F KUWAIT"
                Text115.Text = "1.2"
                Text116.Text = "1"
                Text117.Text = ""
                Text118.Text = "US$"
                Text119.Text = "IMPORTER"
                ' 清除 TEXT2
                '---------
                For IC As Integer = 20 To 69
                    ' Same reset as in case 0, done after the fixed values so that the boxes from
                    ' Text120 upward are empty for this row as well.
                    Me.Controls("Text1" & IC).Text = ""
                Next IC
                '---------
            End If

            ' Rows are re-read so that the entry added on the first pass is visible to this pass's
            ' Seek.
            Rs1.Requery()
            'ADD NEW/DEL 前一定要先INDEX再FIELD
            Rs1.Index = "SNME"

            ' The lookup uses the SNME index, which is the column that receives Text10 on insert.
            ' EOF means no customer with that key exists yet.
            Rs1.Seek(Text10.Text, ADODB.SeekEnum.adSeekFirstEQ)

            If Rs1.EOF = True Then
                ' Same placeholder-then-fill sequence as the factory pass: typed defaults are
                ' saved first, then the named values are written and saved.
                Rs1.AddNew()
                For DI As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(DI).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(DI).Value = ""
                    Else
                        Rs1.Fields(DI).Value = 0
                    End If
                Next DI
                Rs1.Update()
                Rs1.Fields("SNME").Value = Trim(Text10.Text)
                Rs1.Fields("NAMEA").Value = Trim(Text11.Text)
                ' NAMEB, ADDB and ADDD are copied without Trim, unlike the fields around them.
                Rs1.Fields("NAMEB").Value = Text12.Text
                Rs1.Fields("ADDA").Value = Trim(Text13.Text)
                Rs1.Fields("ADDB").Value = Text14.Text
                Rs1.Fields("ADDC").Value = Trim(Text15.Text)
                Rs1.Fields("ADDD").Value = Text16.Text
                Rs1.Fields("TEL1").Value = Trim(Text17.Text)
                Rs1.Fields("TEL2").Value = Trim(Text18.Text)
                Rs1.Fields("FAX1").Value = Trim(Text19.Text)
                Rs1.Fields("FAX2").Value = Trim(Text110.Text)
                Rs1.Fields("EMAIL1").Value = Trim(Text111.Text)
                Rs1.Fields("EMAIL2").Value = Trim(Text112.Text)
                Rs1.Fields("CNTY").Value = Trim(Text113.Text)
                Rs1.Fields("TERM").Value = Trim(Text114.Text)
                ' FRT and PRFT fall back to 0 when the box is not numeric. For case 0, Text115 is
                ' empty, IsNumeric fails and FRT gets 0; for case 1, the text 1.2 gives 1.2.
                If IsNumeric(Text115.Text) = True Then
                    Rs1.Fields("FRT").Value = CDbl(Text115.Text)
                Else
                    Rs1.Fields("FRT").Value = 0
                End If
                ' A blank Text116 stores 1 in CFTCBM; both sample entries already supply 1.
                If Trim(Text116.Text) = "" Then
                    Rs1.Fields("CFTCBM").Value = "1"
                Else
                    Rs1.Fields("CFTCBM").Value = Trim(Text116.Text)
                End If
                If IsNumeric(Text117.Text) = True Then
                    Rs1.Fields("PRFT").Value = CDbl(Text117.Text)
                Else
                    Rs1.Fields("PRFT").Value = 0
                End If
                ' QDLR defaults to US$ when Text118 is blank.
                If Trim(Text118.Text) = "" Then
                    Rs1.Fields("QDLR").Value = "US$"
                Else
                    Rs1.Fields("QDLR").Value = Trim(Text118.Text)
                End If
                ' Text120 to Text138 were emptied by the reset loop, so the SHMK and contact
                ' columns receive empty strings for both samples.
                Rs1.Fields("GRADE").Value = Trim(Text119.Text)
                Rs1.Fields("SHMK1").Value = Trim(Text120.Text)
                Rs1.Fields("SHMK2").Value = Trim(Text121.Text)
                Rs1.Fields("SHMK3").Value = Trim(Text122.Text)
                Rs1.Fields("SHMK4").Value = Trim(Text123.Text)
                Rs1.Fields("SHMK5").Value = Trim(Text124.Text)
                Rs1.Fields("SHMK6").Value = Trim(Text125.Text)
                Rs1.Fields("SHMK7").Value = Trim(Text126.Text)
                Rs1.Fields("SHMK8").Value = Trim(Text127.Text)
                Rs1.Fields("SHMK9").Value = Trim(Text128.Text)
                Rs1.Fields("SHMK10").Value = Trim(Text129.Text)
                Rs1.Fields("BOSS").Value = Trim(Text130.Text)
                Rs1.Fields("BOSSTEL").Value = Trim(Text131.Text)
                Rs1.Fields("BOSSCEL").Value = Trim(Text132.Text)
                Rs1.Fields("OPERA").Value = Trim(Text133.Text)
                Rs1.Fields("OPERATEL").Value = Trim(Text134.Text)
                Rs1.Fields("OPERACEL").Value = Trim(Text135.Text)
                Rs1.Fields("OPERB").Value = Trim(Text136.Text)
                Rs1.Fields("OPERBTEL").Value = Trim(Text137.Text)
                Rs1.Fields("OPERBCEL").Value = Trim(Text138.Text)
                ' Remarks start at Text140, so Text139 is not stored in this table.
                Rs1.Fields("RMK01").Value = Text140.Text
                Rs1.Fields("RMK02").Value = Text141.Text
                Rs1.Fields("RMK03").Value = Text142.Text
                Rs1.Fields("RMK04").Value = Text143.Text
                Rs1.Fields("RMK05").Value = Text144.Text
                Rs1.Fields("RMK06").Value = Text145.Text
                Rs1.Fields("RMK07").Value = Text146.Text
                Rs1.Fields("RMK08").Value = Text147.Text
                Rs1.Fields("RMK09").Value = Text148.Text
                Rs1.Fields("RMK10").Value = Text149.Text
                Rs1.Fields("RMK11").Value = Text150.Text
                Rs1.Fields("RMK12").Value = Text151.Text
                Rs1.Fields("RMK13").Value = Text152.Text
                Rs1.Fields("RMK14").Value = Text153.Text
                Rs1.Fields("RMK15").Value = Text154.Text
                Rs1.Fields("RMK16").Value = Text155.Text
                Rs1.Fields("RMK17").Value = Text156.Text
                Rs1.Fields("RMK18").Value = Text157.Text
                Rs1.Fields("RMK19").Value = Text158.Text
                Rs1.Fields("RMK20").Value = Text159.Text
                Rs1.Fields("RMK21").Value = Text160.Text
                Rs1.Fields("RMK22").Value = Text161.Text
                Rs1.Fields("RMK23").Value = Text162.Text
                Rs1.Fields("RMK24").Value = Text163.Text
                Rs1.Fields("RMK25").Value = Text164.Text
                Rs1.Fields("RMK26").Value = Text165.Text
                Rs1.Fields("RMK27").Value = Text166.Text
                Rs1.Fields("RMK28").Value = Text167.Text
                Rs1.Fields("RMK29").Value = Text168.Text
                Rs1.Fields("RMK30").Value = Text169.Text
                ' When CaseType is RT, UNINBR also takes Text140, which the reset loop emptied, so
                ' the value stored is an empty string.
                If CaseType = "RT" Then
                    Rs1.Fields("UNINBR").Value = Text140.Text
                End If
                Rs1.Update()
            Else
                ' For a customer that already exists, only null columns are filled: adVarWChar
                ' nulls become empty strings and other types become 0, and stored values are left
                ' as they are. The loop starts at index 1, so the first column is never checked.
                For DI As Integer = 1 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(DI).Value) Then '當字串是空白的時候
                        If Rs1.Fields(DI).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(DI).Value = ""
                        Else
                            Rs1.Fields(DI).Value = 0
                        End If
                    End If
                Next DI
                ' Saves the null replacements on the found row; if no column was null, the row's
                ' values stay the same.
                Rs1.Update()
            End If

            ' After the second entry the counter reaches 2 and the loop ends.
            FaNowQty = FaNowQty + 1
        Loop
        Rs1.Close()
        Conn1.Close()
        ' The recordset flag returns to N once the customer table is closed, so nothing opened by
        ' this method remains open.
        RsOp1 = "N" 'RS STATE CLOSE

        ' PIQT and Para are set in shared fields immediately before InputPiQtNoCstm runs, so at
        ' that call they hold PI and ODAD.
        PIQT = "PI"
        Para = "ODAD"
        '-----------------------------
        InputPiQtNoCstm()


    End Sub


End Class
