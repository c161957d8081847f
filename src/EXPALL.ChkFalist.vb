' Seeds the factory list table of a Jet database with ten fixed sample records, and builds the
' quotation submenu that appears when the pointer moves over its menu button. ChkFalist stages
' each sample in the form's text boxes and seeks its code through the table's CODE index. It
' inserts a row built from those boxes only when the code is absent, so records already present
' are left as they are. The ADO connection and recordset it opens are kept in the shared fields
' Conn5 and Rs5, and RsOp5 reads "Y" while they are open and "N" after both are closed.
' CmdQtStm_MouseMove places, labels and enables thirteen buttons below the menu button, and the
' MAUT level decides which of them can be pressed.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports office = Microsoft.Office.Core
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs ten iterations, with FaNowQty going from 0 to 9; each one stages one record in the text
    ''' boxes and inserts it only if its code is not found, so calling this again adds nothing for
    ''' codes already stored.
    ''' </summary>
    Sub ChkFalist()
        ' AdoFaList runs before Conn5 and Rs5 are replaced with new objects below.
        AdoFaList()
        ' New objects are assigned on each call, replacing whatever Conn5 and Rs5 held before.
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        ' The trailing semicolon belongs to the path string: the connection string below appends
        ' the password key directly after Mdb5, so without it the file name and the next key would
        ' run together. For example, OFctyDir "D:\DATA\" gives "Data
        ' Source=D:\DATA\FCTYLIST.MDB;Jet OLEDB:Database Password=". OFctyDir must end with a path
        ' separator, because nothing is inserted between it and the file name.
        Mdb5 = OFctyDir + "FCTYLIST.MDB;"
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Index and Seek below rely on a server-side cursor over a table opened directly.
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString5 = "FCTYLIST"
        ' Opens the whole FCTYLIST table as a keyset cursor (1) with optimistic locking (3) in
        ' table-direct mode, which is what lets the CODE index be selected and searched.
        Rs5.Open(SqlString5, Conn5, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 marks the recordset as open until it is set back to "N" after both objects are
        ' closed at the end.
        RsOp5 = "Y"
        ' FaNowQty is the index of the sample record being processed; it selects the case below
        ' and ends the loop after index 9.
        FaNowQty = 0
        Do While FaNowQty <= 9
            ' The caption shows the current index as progress; for example, it ends in "  3" while
            ' the fourth record is handled.
            Me.Text = "系統建立展示用工廠名錄" & "  " & FaNowQty
            ' The thirty remark boxes Text230 to Text259 are emptied on every iteration because
            ' only some cases fill Text230 to Text234; without this, the remarks from cases 3 to 5
            ' would be written into later records. Text235 to Text259 are never filled, so RMK06
            ' to RMK30 are always stored empty.
            Text230.Text = "" : Text231.Text = "" : Text232.Text = "" : Text233.Text = "" : Text234.Text = "" : Text235.Text = ""
            Text236.Text = "" : Text237.Text = "" : Text238.Text = "" : Text239.Text = "" : Text240.Text = "" : Text241.Text = ""
            Text242.Text = "" : Text243.Text = "" : Text244.Text = "" : Text245.Text = "" : Text246.Text = "" : Text247.Text = ""
            Text248.Text = "" : Text249.Text = "" : Text250.Text = "" : Text251.Text = "" : Text252.Text = "" : Text253.Text = ""
            Text254.Text = "" : Text255.Text = "" : Text256.Text = "" : Text257.Text = "" : Text258.Text = "" : Text259.Text = ""
            ' Always true inside the loop, since the loop condition is the same; the counter
            ' increment sits inside this block, so it must stay reachable or the loop never ends.
            If FaNowQty <= 9 Then
                ' Each case sets Text20, which is stored as CODE and searched for below; Text263
                ' is "0.05" in every case and becomes the stored tax rate.
                If FaNowQty = 0 Then
                    Text20.Text = "A000"
                    Text21.Text = "示範"
                    Text22.Text = "示範企業有限公司"
                    Text23.Text = "台北市範例路一段1號1樓"
                    Text24.Text = ""
                    Text25.Text = "100"
                    Text26.Text = "02-20000000"
                    Text27.Text = ""
                    Text28.Text = "02-20000001"
                    Text29.Text = ""
                    Text210.Text = "export@sample.example"
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = "12345678"
                    Text214.Text = "電腦軟體"
                    Text215.Text = ""
                    Text216.Text = ""
                    Text217.Text = ""
                    Text218.Text = ""
                    Text219.Text = ""
                    Text220.Text = ""
                    Text221.Text = ""
                    Text222.Text = ""
                    Text223.Text = ""
                    Text224.Text = ""
                    Text225.Text = ""
                    Text226.Text = ""
                    Text227.Text = ""
                    Text228.Text = ""
                    Text229.Text = ""
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                If FaNowQty = 1 Then
                    Text20.Text = "A0000"
                    Text21.Text = "倉庫"
                    Text22.Text = "出貨後30天期票"
                    Text23.Text = "台北縣林口鄉XX路XXX號"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = "02-XXXXXXXX"
                    Text27.Text = ""
                    Text28.Text = ""
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = "陳先生"
                    Text217.Text = ""
                    Text218.Text = ""
                    Text219.Text = ""
                    Text220.Text = ""
                    Text221.Text = ""
                    Text222.Text = ""
                    Text223.Text = ""
                    Text224.Text = ""
                    Text225.Text = ""
                    Text226.Text = ""
                    Text227.Text = ""
                    Text228.Text = ""
                    Text229.Text = ""
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                If FaNowQty = 2 Then
                    Text20.Text = "HOUSE"
                    Text21.Text = "通知"
                    Text22.Text = "出貨通知指示工廠交貨的地點"
                    Text23.Text = "XX 貨櫃場, 碼頭, 公司倉庫...等"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = "02-20000000"
                    Text27.Text = ""
                    Text28.Text = "02-20000001"
                    Text29.Text = ""
                    Text210.Text = "export@sample.example"
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = ""
                    Text217.Text = ""
                    Text218.Text = ""
                    Text219.Text = ""
                    Text220.Text = ""
                    Text221.Text = ""
                    Text222.Text = ""
                    Text223.Text = ""
                    Text224.Text = ""
                    Text225.Text = ""
                    Text226.Text = ""
                    Text227.Text = ""
                    Text228.Text = ""
                    Text229.Text = ""
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                ' Cases 3 to 9 do not assign Text217 to Text229, so those boxes keep the values
                ' set in case 2, which are all empty; a non-empty value given there in case 2
                ' would be copied into every later record.
                If FaNowQty = 3 Then
                    Text20.Text = "GENERAL"
                    Text21.Text = "附註"
                    Text22.Text = "下訂單的一般附註條款"
                    Text23.Text = "附註內容在下一頁"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = ""
                    Text27.Text = ""
                    Text28.Text = ""
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = ""
                    Text230.Text = "1.所有產品及包裝都要標示產地."
                    Text231.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text232.Text = "3.務請依指示準時交貨"
                    Text233.Text = "4."
                    Text234.Text = "5."
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                ' Uses the same code "GENERAL" as case 3, so the Seek below finds the row added in
                ' case 3 (or in an earlier run) and this iteration inserts nothing.
                If FaNowQty = 4 Then
                    Text20.Text = "GENERAL"
                    Text21.Text = "附註"
                    Text22.Text = "下訂單的一般附註條款"
                    Text23.Text = "附註內容在下一頁"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = ""
                    Text27.Text = ""
                    Text28.Text = ""
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = ""
                    Text230.Text = "1.所有產品及包裝都要標示產地."
                    Text231.Text = "2.請儘速寄包裝明細以便安排箱號, 包裝明細須標示訂單序號."
                    Text232.Text = "3.務請依指示準時交貨"
                    Text233.Text = "4."
                    Text234.Text = "5."
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                If FaNowQty = 5 Then
                    Text20.Text = "ENGRMK"
                    Text21.Text = "英文附註"
                    Text22.Text = "英文下訂單的一般附註條款"
                    Text23.Text = "附註內容在下一頁"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = ""
                    Text27.Text = ""
                    Text28.Text = ""
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = ""
                    Text230.Text = "1. ALL PRODUCTS AND PACKING BOX MUST MARK MADE IN TAIWAN"
                    Text231.Text = "2. EACH ITEM IN PACKING LIST PLEASE MARK ORDER'S REC. NO. "
                    Text232.Text = "3. PLEASE SEND PACKING DETAIL AS SOON AS POSSIBLE."
                    Text233.Text = "4. PLEASE DELIVER GOODS BEFORE ORDER'S DLEIVERY DATE."
                    Text234.Text = "5."
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                If FaNowQty = 6 Then
                    Text20.Text = "ENGA000"
                    Text21.Text = "英文倉庫"
                    Text22.Text = "NO. XXXX, YYYYYY ROAD, "
                    Text23.Text = "LIN-KO, NEW TAIPEI CITY"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = "886-2-XXXXXXXX"
                    Text27.Text = ""
                    Text28.Text = ""
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = "MR. CHEN"
                    Text230.Text = ""
                    Text231.Text = ""
                    Text232.Text = ""
                    Text233.Text = ""
                    Text234.Text = ""
                    Text261.Text = ""
                    Text262.Text = ""
                    Text263.Text = "0.05"
                End If
                ' Cases 7 to 9 are the only ones that fill CSTDLR and CFTCBM, with "NT$" and "1";
                ' earlier cases store empty strings in both.
                If FaNowQty = 7 Then
                    Text20.Text = "MEGA"
                    Text21.Text = "東方"
                    Text22.Text = "東方交通工業股份有限公司"
                    Text23.Text = "彰化縣XXXX鎮XXXX路XXXX號"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = "04-8XXXXXXX"
                    Text27.Text = ""
                    Text28.Text = "04-8XXXXXX"
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = "引擎大修包"
                    Text215.Text = ""
                    Text216.Text = ""
                    Text230.Text = ""
                    Text231.Text = ""
                    Text232.Text = ""
                    Text233.Text = ""
                    Text234.Text = ""
                    Text261.Text = "NT$"
                    Text262.Text = "1"
                    Text263.Text = "0.05"
                End If
                If FaNowQty = 8 Then
                    Text20.Text = "AMPLE"
                    Text21.Text = "AO"
                    Text22.Text = "漁樂交通工業有限公司"
                    Text23.Text = "新北市景美區XXXX路168號"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = "02-XXXXXXXX"
                    Text27.Text = ""
                    Text28.Text = "02-XXXXXXX"
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = "釣具用品"
                    Text215.Text = ""
                    Text216.Text = ""
                    Text230.Text = ""
                    Text231.Text = ""
                    Text232.Text = ""
                    Text233.Text = ""
                    Text234.Text = ""
                    Text261.Text = "NT$"
                    Text262.Text = "1"
                    Text263.Text = "0.05"
                End If
                If FaNowQty = 9 Then
                    Text20.Text = "TEST"
                    Text21.Text = "TEST"
                    Text22.Text = "做報表用的工廠"
                    Text23.Text = "XXXXXXXXXXXXXXXXXXXXXXXXX"
                    Text24.Text = ""
                    Text25.Text = ""
                    Text26.Text = "06-XXXXXXXX"
                    Text27.Text = ""
                    Text28.Text = "06-XXXXXXXX"
                    Text29.Text = ""
                    Text210.Text = ""
                    Text211.Text = ""
                    Text212.Text = ""
                    Text213.Text = ""
                    Text214.Text = ""
                    Text215.Text = ""
                    Text216.Text = ""
                    Text230.Text = ""
                    Text231.Text = ""
                    Text232.Text = ""
                    Text233.Text = ""
                    Text234.Text = ""
                    Text261.Text = "NT$"
                    Text262.Text = "1"
                    Text263.Text = "0.05"
                End If
                ' Requery rebuilds the cursor so that the row inserted in the previous iteration
                ' is part of the set being searched; -1 passes no execute options.
                Rs5.Requery(-1)
                ' The CODE index has to be selected before Seek, which searches that index.
                Rs5.Index = "CODE"
                ' Seeks the first row whose CODE equals Text20 as staged, without trimming; when
                ' none matches, the cursor is left at EOF.
                Rs5.Seek(Text20.Text, SeekEnum.adSeekFirstEQ)
                ' Only missing codes are inserted; the empty Else means an existing row is never
                ' updated, so changes to the sample values here do not reach rows already in the
                ' table.
                If Rs5.EOF = True Then
                    ' The new row first gets a value in every column. Fields of type 202
                    ' (adVarWChar) get an empty string, and all other types, including other text
                    ' types, get 0, so no column is left Null when the blank row is saved.
                    Rs5.AddNew()
                    For J5 As Integer = 0 To Rs5.Fields.Count - 1
                        If Rs5.Fields(J5).Type = 202 Then
                            Rs5.Fields(J5).Value = ""
                        Else
                            Rs5.Fields(J5).Value = 0
                        End If
                    Next
                    ' The first Update saves the blank row; the recordset stays on it, so the
                    ' assignments below edit that same row and the second Update commits them.
                    Rs5.Update()
                    ' Text20 to Text229 are trimmed before storage; for example, " A000 " would be
                    ' stored as "A000".
                    Rs5.Fields("CODE").Value = Trim(Text20.Text)
                    Rs5.Fields("SNME").Value = Trim(Text21.Text)
                    Rs5.Fields("NAME").Value = Trim(Text22.Text)
                    Rs5.Fields("ADD1").Value = Trim(Text23.Text)
                    Rs5.Fields("ADD2").Value = Trim(Text24.Text)
                    Rs5.Fields("MAILCODE").Value = Trim(Text25.Text)

                    Rs5.Fields("TEL1").Value = Trim(Text26.Text)
                    Rs5.Fields("TEL2").Value = Trim(Text27.Text)
                    Rs5.Fields("FAX1").Value = Trim(Text28.Text)
                    Rs5.Fields("FAX2").Value = Trim(Text29.Text)
                    Rs5.Fields("EMAIL1").Value = Trim(Text210.Text)
                    Rs5.Fields("EMAIL2").Value = Trim(Text211.Text)

                    Rs5.Fields("REGISNBR").Value = Trim(Text212.Text)
                    Rs5.Fields("UNINBR").Value = Trim(Text213.Text)
                    Rs5.Fields("PROD").Value = Trim(Text214.Text)
                    Rs5.Fields("BOSS").Value = Trim(Text215.Text)
                    Rs5.Fields("OPER").Value = Trim(Text216.Text)
                    Rs5.Fields("ASIT").Value = Trim(Text217.Text)

                    Rs5.Fields("SHIP").Value = Trim(Text218.Text)
                    Rs5.Fields("SUBNAME").Value = Trim(Text219.Text)
                    Rs5.Fields("SUBADD1").Value = Trim(Text220.Text)
                    Rs5.Fields("SUBADD2").Value = Trim(Text221.Text)
                    Rs5.Fields("SUBTEL1").Value = Trim(Text222.Text)
                    Rs5.Fields("SUBTEL2").Value = Trim(Text223.Text)
                    Rs5.Fields("SUBFAX1").Value = Trim(Text224.Text)
                    Rs5.Fields("SUBFAX2").Value = Trim(Text225.Text)
                    Rs5.Fields("SUBEMAIL1").Value = Trim(Text226.Text)
                    Rs5.Fields("SUBEMAIL2").Value = Trim(Text227.Text)
                    Rs5.Fields("SUBOPER").Value = Trim(Text228.Text)
                    Rs5.Fields("SUBASIT").Value = Trim(Text229.Text)
                    ' Remark lines are stored without Trim, so their leading and trailing spaces
                    ' are kept, such as the trailing space after "NO." in the second English
                    ' remark of case 5.
                    Rs5.Fields("RMK01").Value = Text230.Text
                    Rs5.Fields("RMK02").Value = Text231.Text
                    Rs5.Fields("RMK03").Value = Text232.Text
                    Rs5.Fields("RMK04").Value = Text233.Text
                    Rs5.Fields("RMK05").Value = Text234.Text
                    Rs5.Fields("RMK06").Value = Text235.Text
                    Rs5.Fields("RMK07").Value = Text236.Text
                    Rs5.Fields("RMK08").Value = Text237.Text
                    Rs5.Fields("RMK09").Value = Text238.Text
                    Rs5.Fields("RMK10").Value = Text239.Text
                    Rs5.Fields("RMK11").Value = Text240.Text
                    Rs5.Fields("RMK12").Value = Text241.Text
                    Rs5.Fields("RMK13").Value = Text242.Text
                    Rs5.Fields("RMK14").Value = Text243.Text
                    Rs5.Fields("RMK15").Value = Text244.Text
                    Rs5.Fields("RMK16").Value = Text245.Text
                    Rs5.Fields("RMK17").Value = Text246.Text
                    Rs5.Fields("RMK18").Value = Text247.Text
                    Rs5.Fields("RMK19").Value = Text248.Text
                    Rs5.Fields("RMK20").Value = Text249.Text
                    Rs5.Fields("RMK21").Value = Text250.Text
                    Rs5.Fields("RMK22").Value = Text251.Text
                    Rs5.Fields("RMK23").Value = Text252.Text
                    Rs5.Fields("RMK24").Value = Text253.Text
                    Rs5.Fields("RMK25").Value = Text254.Text
                    Rs5.Fields("RMK26").Value = Text255.Text
                    Rs5.Fields("RMK27").Value = Text256.Text
                    Rs5.Fields("RMK28").Value = Text257.Text
                    Rs5.Fields("RMK29").Value = Text258.Text
                    Rs5.Fields("RMK30").Value = Text259.Text

                    ' CSTDLR and CFTCBM receive the box text unchanged, while TAXRATE goes through
                    ' CDbl, so Text263 must hold a number; "0.05" becomes 0.05.
                    Rs5.Fields("CSTDLR").Value = Text261.Text
                    Rs5.Fields("CFTCBM").Value = Text262.Text
                    Rs5.Fields("TAXRATE").Value = CDbl(Text263.Text)
                    Rs5.Update()
                Else
                End If
                ' Moves to the next case; after index 9 the counter becomes 10 and the loop ends.
                FaNowQty = FaNowQty + 1
            End If
        Loop

        '*  End of for FaNowQty
        Rs5.Close()
        ' The recordset is closed first and then its connection; RsOp5 is set to "N" only after
        ' both closes have run.
        Conn5.Close()
        RsOp5 = "N"
    End Sub

    ''' <summary>
    ''' Hovering over CmdQtStm opens its submenu: Label19 is hidden, Mnu is reset to 0 and
    ''' ControlHide2 runs before the thirteen CmdQtA buttons are laid out and enabled.
    ''' </summary>
    Private Sub CmdQtStm_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdQtStm.MouseMove
        Label19.Visible = False
        Mnu = 0
        ControlHide2()
        ' The buttons are found by name through Me.Controls, so CmdQtA0 to CmdQtA12 must be direct
        ' children of the form; the Double counter holds whole numbers here and formats as names
        ' such as "CmdQtA7".
        For I As Double = 0 To 12 Step 1
            Me.Controls("CmdQtA" & I).Visible = True
            ' Font size scales with FontRate; for example, FontRate 1.2 gives a 10.8-point bold
            ' font.
            Me.Controls("CmdQtA" & I).Font = New System.Drawing.Font("細明體", CSng(((FontRate) * (9))), (System.Drawing.FontStyle.Bold))
            ' Each item is placed ScrRate * 300 lower than the one before, starting at the
            ' button's bottom edge; with ScrRate 0.1, item 0 touches that edge and item 2 sits 60
            ' pixels lower. Item height is 75% of the button height, so whether items overlap or
            ' leave gaps depends on how that height compares with ScrRate * 300.
            Me.Controls("CmdQtA" & I).Top = CmdQtStm.Top + CmdQtStm.Height + (ScrRate * I * 400) * 0.75
            Me.Controls("CmdQtA" & I).Left = CmdQtStm.Left
            Me.Controls("CmdQtA" & I).Height = (CmdQtStm.Height) * 0.75
            ' Items 0 and 1 carry the longest captions and are drawn blue at ScrRate2 * 5500 wide,
            ' against 2500 for the others; the other items' ForeColor is not set here and keeps
            ' its current value.
            If I = 0 Or I = 1 Then
                Me.Controls("CmdQtA" & I).ForeColor = Color.Blue
                Me.Controls("CmdQtA" & I).Width = (ScrRate2 * 5500)
            Else
                Me.Controls("CmdQtA" & I).Width = (ScrRate2 * 2500)
            End If
        Next I
        ' Captions are set on every hover; CmdQtA2 and CmdQtA3 get empty text but are still shown
        ' and may be enabled below.
        CmdQtA0.Text = "*報價單資料添加同時整合總檔,客戶,工廠檔...[不用先建產品檔]"
        CmdQtA1.Text = "*報價單資料修改同時整合總檔,客戶,工廠檔...[不用先建產品檔]"
        CmdQtA2.Text = ""
        CmdQtA3.Text = ""
        CmdQtA4.Text = "*報價單資料印表"
        CmdQtA5.Text = "*報價單轉EXCEL[圖片]"
        CmdQtA6.Text = "*客戶EXCEL表轉入報價單"
        CmdQtA7.Text = "*報價記錄查詢修改"
        CmdQtA8.Text = "*報價單重算單價"
        CmdQtA9.Text = "*報價單資料複製"
        CmdQtA10.Text = "*報價單轉官式發票"
        CmdQtA11.Text = "*報價單毛利分析"
        CmdQtA12.Text = "*印工廠詢價單"

        ' MAUT decides which items can be pressed; "0" disables all thirteen.
        If MAUT = "0" Then
            CmdQtA0.Enabled = False
            CmdQtA1.Enabled = False
            CmdQtA2.Enabled = False
            CmdQtA3.Enabled = False
            CmdQtA4.Enabled = False
            CmdQtA5.Enabled = False
            CmdQtA6.Enabled = False
            CmdQtA7.Enabled = False
            CmdQtA8.Enabled = False
            CmdQtA9.Enabled = False
            CmdQtA10.Enabled = False
            CmdQtA11.Enabled = False
            CmdQtA12.Enabled = False
        ElseIf MAUT = "1" Then
            CmdQtA0.Enabled = True
            CmdQtA1.Enabled = True
            CmdQtA2.Enabled = False
            CmdQtA3.Enabled = False
            CmdQtA4.Enabled = True
            CmdQtA5.Enabled = False
            CmdQtA6.Enabled = False
            CmdQtA7.Enabled = True
            CmdQtA8.Enabled = False
            CmdQtA9.Enabled = False
            CmdQtA10.Enabled = False
            CmdQtA11.Enabled = False
            CmdQtA12.Enabled = True
        ElseIf MAUT = "2" Then
            CmdQtA0.Enabled = True
            CmdQtA1.Enabled = True
            CmdQtA2.Enabled = True
            CmdQtA3.Enabled = True
            CmdQtA4.Enabled = True
            CmdQtA5.Enabled = True
            CmdQtA6.Enabled = False
            CmdQtA7.Enabled = True
            CmdQtA8.Enabled = False
            CmdQtA9.Enabled = False
            CmdQtA10.Enabled = True
            CmdQtA11.Enabled = True
            CmdQtA12.Enabled = True
        ElseIf MAUT = "3" Then
            CmdQtA0.Enabled = True
            CmdQtA1.Enabled = True
            CmdQtA2.Enabled = True
            CmdQtA3.Enabled = True
            CmdQtA4.Enabled = True
            CmdQtA5.Enabled = True
            CmdQtA6.Enabled = False
            CmdQtA7.Enabled = True
            CmdQtA8.Enabled = True
            CmdQtA9.Enabled = True
            CmdQtA10.Enabled = True
            CmdQtA11.Enabled = True
            CmdQtA12.Enabled = True
        Else
            CmdQtA0.Enabled = True
            CmdQtA1.Enabled = True
            CmdQtA2.Enabled = True
            CmdQtA3.Enabled = True
            CmdQtA4.Enabled = True
            CmdQtA5.Enabled = True
            CmdQtA6.Enabled = True
            CmdQtA7.Enabled = True
            CmdQtA8.Enabled = True
            CmdQtA9.Enabled = True
            CmdQtA10.Enabled = True
            CmdQtA11.Enabled = True
            CmdQtA12.Enabled = True
        End If


    End Sub

End Class
