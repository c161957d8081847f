' Seeds the factory list table in FCTYLIST.MDB with demonstration rows: four fixed entries (A000,
' A0000, HOUSE, GENERAL) followed by generated factories MFA004 through MFA300. FAListAdd opens a
' Jet connection and a table-direct recordset, then builds each row by writing its values into the
' form's text boxes Text10–Text159 and copying those boxes into the matching columns. Before each
' insert, the code is looked up on the CODE index, and a row is added only when that code is
' absent, so rerunning the routine leaves existing rows untouched. Conn1, Rs1, RsOp1, FaTotal and
' FaNowQty are shared state, and AdoFaList is called before any of them are set up here.
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs exactly 301 passes, with FaNowQty going from 0 to 300. It returns nothing; its results
    ''' are the rows written to the table and the text boxes, which are left holding the values of
    ''' the last row staged (MFA300).
    ''' </summary>
    Public Sub FAListAdd()
        ' Called before Conn1 and Rs1 are replaced with the new objects created below.
        Call AdoFaList()
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        ' Mdb1 keeps its trailing semicolon so that appending "Jet OLEDB:Database Password="
        ' directly after it still gives a valid connection string, e.g. "Data
        ' Source=<dir>FCTYLIST.MDB;Jet OLEDB:Database Password=…;". OFctyDir is joined to the file
        ' name with nothing in between, so it needs a trailing path separator.
        Mdb1 = OFctyDir & "FCTYLIST.MDB;"
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" & PSWD & ";")
        ' The Jet provider supports Index and Seek only on a server-side cursor over a table
        ' opened directly, which is why the cursor is server-side.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString1 = "FCTYLIST"
        ' The arguments are adOpenKeyset (1), adLockOptimistic (3) and adCmdTableDirect (512);
        ' opening the table by name rather than through SQL is what makes the Index and Seek calls
        ' below work.
        Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        ' RsOp1 marks Rs1 as open; it is set back to "N" only after both Close calls at the end.
        RsOp1 = "Y"
        ' Taken once, before any rows are added, so it counts only the rows that already existed.
        FaTotal = Rs1.RecordCount
        FaNowQty = 0
        ' The bound is inclusive: passes 0–3 write the fixed rows and passes 4–300 write generated
        ' ones. Both branches increment FaNowQty, so every pass advances the counter and the loop
        ' always ends.
        Do While FaNowQty <= 300
            ' The caption shows progress, e.g. on pass 57 it ends with two spaces and "57".
            Me.Text = "系統建立展示用工廠名錄" & Space(2) & CStr(FaNowQty)
            ' The thirty remark boxes are cleared at the start of every pass, so the five remark
            ' lines set on pass 3 are not copied into any MFA row.
            Text130.Text = ""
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
            ' Each of the four fixed passes is chosen by an exact value of FaNowQty, and every
            ' fixed row goes through the same lookup and insert below.
            If FaNowQty <= 3 Then
                ' Pass 0 stages a sample company row under code A000, with its phone, fax, email,
                ' tax number and product line filled in.
                If FaNowQty = 0 Then
                    Text10.Text = "A000"
                    Text11.Text = "示範"
                    Text12.Text = "示範企業有限公司"
                    Text13.Text = "台北市範例路一段1號1樓"
                    Text14.Text = ""
                    Text15.Text = "100"
                    Text16.Text = "02-20000001"
                    Text17.Text = ""
                    Text18.Text = "02-20000002"
                    Text19.Text = ""
                    Text110.Text = "office@export.example"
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
                End If
                ' A0000 differs from A000 only by one extra zero, so the two are separate keys on
                ' the CODE index and both get inserted.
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
                End If
                ' Pass 2 stages the HOUSE row, reusing the phone, fax and email values from pass
                ' 0.
                If FaNowQty = 2 Then
                    Text10.Text = "HOUSE"
                    Text11.Text = "通知"
                    Text12.Text = "出貨通知指示工廠交貨的地點"
                    Text13.Text = "XX 貨櫃場, 碼頭, 公司倉庫...等"
                    Text14.Text = ""
                    Text15.Text = ""
                    Text16.Text = "02-20000001"
                    Text17.Text = ""
                    Text18.Text = "02-20000002"
                    Text19.Text = ""
                    Text110.Text = "office@export.example"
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
                End If
                ' Pass 3 assigns only Text10–Text116 and the remark boxes Text130–Text134.
                ' Text117–Text129 keep whatever pass 2 left in them, which is all blank, so
                ' changing pass 2 would also change this row.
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
                    Text130.Text = "1.所有產品及包裝都要標示產地."
                    Text131.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text132.Text = "3.務請依指示準時交貨"
                    Text133.Text = "4."
                    Text134.Text = "5."
                End If
                ' Requery refreshes Rs1 so that rows inserted on earlier passes are visible to the
                ' Seek that follows.
                Rs1.Requery()
                ' The index is assigned only in this branch. Pass 0 always runs first, so the
                ' generated-row branch relies on the index already being set to CODE.
                Rs1.Index = "CODE"
                ' Seek looks for the staged code on the CODE index; when no row matches, Rs1.EOF
                ' is true, and that is the only case in which a row is inserted.
                Rs1.Seek(Text10.Text)
                If Rs1.EOF Then
                    ' Every column first gets a default value — "" for adWChar columns and 0 for
                    ' columns of any other type — so no column is saved as Null.
                    Rs1.AddNew()
                    For I% = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I%).Type = ADODB.DataTypeEnum.adWChar Then
                            Rs1.Fields(I%).Value = ""
                        Else
                            Rs1.Fields(I%).Value = 0
                        End If
                    Next
                    ' This first Update saves the row with its defaults. The recordset stays
                    ' positioned on that row, so the assignments below edit it and the second
                    ' Update saves the staged values.
                    Rs1.Update()
                    ' Code, name, address, contact and registration fields are trimmed before
                    ' storing, so leading or trailing spaces typed into a box are not saved.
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
                    ' The remark fields RMK01–RMK30 are stored exactly as typed, without trimming,
                    ' so spacing around numbered lines such as "1." is kept.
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
                    ' Second save: it writes the staged values over the defaults stored by the
                    ' first Update.
                    Rs1.Update()
                End If
                ' The counter advances whether or not a row was inserted, so an existing code is
                ' simply skipped.
                FaNowQty = FaNowQty + 1
            Else
                ' Mid$(Format$(FaNowQty, "000"), 3, 1) takes the units digit, e.g. 47 → "047" →
                ' "7". The four name rules cover the digits 0–9 once each, so Text12 is
                ' overwritten on every generated pass; for 47 the result is "工廠047工業有限公司".
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "0" Or Mid$(Format$(FaNowQty, "000"), 3, 1) = "4" Or Mid$(Format$(FaNowQty, "000"), 3, 1) = "7" Then
                    Text12.Text = "工廠" & Format$(FaNowQty, "000") & "工業有限公司"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "2" Or Mid$(Format$(FaNowQty, "000"), 3, 1) = "5" Or Mid$(Format$(FaNowQty, "000"), 3, 1) = "8" Then
                    Text12.Text = "工廠" & Format$(FaNowQty, "000") & "實業有限公司"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "3" Or Mid$(Format$(FaNowQty, "000"), 3, 1) = "6" Or Mid$(Format$(FaNowQty, "000"), 3, 1) = "9" Then
                    Text12.Text = "工廠" & Format$(FaNowQty, "000") & "工業股份有限公司"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "1" Then
                    Text12.Text = "工廠" & Format$(FaNowQty, "000") & "企業有限公司"
                End If
                ' The region address and the area code used for both phone and fax are also chosen
                ' by the units digit. Each digit matches exactly one block, e.g. 47 gives the 桃園市
                ' address with 03 numbers, and 120 (digit "0") gives the 台南市 address with 06
                ' numbers.
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "1" Then
                    Text13.Text = "台北市XXX區XXXX路XXXX號"
                    Text16.Text = "02-XXXXXXXX"
                    Text18.Text = "02-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "2" Then
                    Text13.Text = "台南市XX工業區XXXX路XXXX號"
                    Text16.Text = "06-XXXXXXXX"
                    Text18.Text = "06-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "3" Then
                    Text13.Text = "台中市XX區XXXX路XXXX號"
                    Text16.Text = "04-XXXXXXXX"
                    Text18.Text = "04-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "4" Then
                    Text13.Text = "高雄市XX區XX工業區XXXX路XXXX號"
                    Text16.Text = "07-XXXXXXXX"
                    Text18.Text = "07-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "5" Then
                    Text13.Text = "彰化縣XX鎮XXXX路XX巷XXXX號"
                    Text16.Text = "04-XXXXXXXX"
                    Text18.Text = "04-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "6" Then
                    Text13.Text = "新北市XX區XX工業區XXXX路XXXX號"
                    Text16.Text = "02-XXXXXXXX"
                    Text18.Text = "02-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "7" Then
                    Text13.Text = "桃園市XXXX區XXXX路XXXX號"
                    Text16.Text = "03-XXXXXXXX"
                    Text18.Text = "03-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "8" Then
                    Text13.Text = "嘉義縣XXXX鄉XXXX路XXXX號"
                    Text16.Text = "05-XXXXXXXX"
                    Text18.Text = "05-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "0" Then
                    Text13.Text = "台南市XXXX區XXXX路XXXX號"
                    Text16.Text = "06-XXXXXXXX"
                    Text18.Text = "06-XXXXXXXX"
                End If
                If Mid$(Format$(FaNowQty, "000"), 3, 1) = "9" Then
                    Text13.Text = "新北市XXXX區XXXX路XXXX號"
                    Text16.Text = "02-XXXXXXXX"
                    Text18.Text = "02-XXXXXXXX"
                End If
                ' The code is "MFA" followed by the three-digit counter, giving MFA004 through
                ' MFA300. Because the counter stops at 300, every code is exactly six characters
                ' long.
                Text10.Text = "MFA" & Format$(FaNowQty, "000")
                Text11.Text = "工廠" & Format$(FaNowQty, "000")
                ' These boxes are reset on every generated pass, so no value left over from the
                ' fixed rows or from an earlier factory reaches the MFA rows. The email and
                ' registration boxes get fixed placeholder patterns.
                Text14.Text = ""
                Text15.Text = ""
                Text17.Text = ""
                Text19.Text = ""
                Text110.Text = "xxxxx@xxx.xxxxxxx.xxx"
                Text111.Text = ""
                Text112.Text = "XXXXXXXXXX"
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
                ' Requery before Seek again; this lookup reuses the CODE index set during the
                ' fixed passes.
                Rs1.Requery()
                Rs1.Seek(Text10.Text)
                ' Only codes that are not yet in the table are added, so a second run inserts
                ' nothing for MFA rows that already exist.
                If Rs1.EOF Then
                    ' Uses the same two-step insert as the fixed rows: save the typed defaults
                    ' first, then assign the staged values and save again.
                    Rs1.AddNew()
                    For I% = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I%).Type = ADODB.DataTypeEnum.adWChar Then
                            Rs1.Fields(I%).Value = ""
                        Else
                            Rs1.Fields(I%).Value = 0
                        End If
                    Next
                    Rs1.Update()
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
                    Rs1.Update()
                End If
                ' Advancing here as well ensures the loop reaches 301 and exits after the MFA300
                ' pass.
                FaNowQty = FaNowQty + 1
            End If
        Loop
        ' The recordset is closed before the connection that it uses, and RsOp1 is set back to "N"
        ' only once both are closed.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
    End Sub
End Class
