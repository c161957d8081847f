' Builds a demonstration customer list by opening the CSTMLIST table of the password-protected Jet
' database directly through ADO, using the Conn1 and Rs1 objects, and appending rows to it. One
' loop driven by FaNowQty does all the work: the first pass looks up the house code with Seek, and
' every later pass derives a code, company name and area from the pass number. Each row is created
' in two steps: AddNew with type-based defaults and an Update, then the box values and a second
' Update. RsOp1 reads "Y" while Rs1 is open and "N" once both objects are closed.
Imports ADODB
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills CSTMLIST.MDB with demonstration customers. Pass 0 adds the house record A000 only if
    ''' it is not already there; passes 1 to 300 each add one CSTM row. Every value goes through the
    ''' form's text boxes, which are then copied into the recordset fields, so the boxes act as the
    ''' record buffer.
    ''' </summary>
    Public Sub CstmListAdd()
        Call ExpTableStru.AdoCstmList()
        ' Fresh Connection and Recordset objects are assigned to Conn1 and Rs1 on every call,
        ' which are declared outside this method, so nothing depends on what those names held
        ' before.
        Conn1 = New ADODB.Connection : Rs1 = New ADODB.Recordset
        ' The trailing semicolon belongs to Mdb1 and ends the Data Source part, so the string
        ' below reads "...CSTMLIST.MDB;Jet OLEDB:Database Password=...". Nothing is inserted
        ' between OFctyDir and the file name, so OFctyDir must already end with a path separator.
        Mdb1 = OFctyDir & "CSTMLIST.MDB;"
        ' Opens the file with the Jet 4.0 OLE DB provider, and the database password comes from
        ' PSWD.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Index and Seek, used on the first pass, work only on a server-side cursor over a table
        ' opened directly, which is why the location is set before the open.
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' Because the open uses adCmdTableDirect, this must be a bare table name, not a SELECT
        ' statement.
        SqlString1 = "CSTMLIST"

        ' The keyset cursor with optimistic locking allows AddNew and Update on this same
        ' recordset. RsOp1 is set to "Y" only after Open returns, so it marks that Rs1 is actually
        ' open.
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) : RsOp1 = "Y"
        ' The keyset cursor returns the real row count here, where a forward-only cursor would
        ' return -1.
        FaTotal = Rs1.RecordCount
        ' Starting at 0 sends the first pass into the house-record branch below.
        FaNowQty = 0
        ' The bound is inclusive, so there are 301 passes: pass 0 is the house record and passes 1
        ' to 300 are the generated customers.
        Do While FaNowQty <= 300
            ' The form caption shows the current pass number as a progress counter.
            Me.Text = "系統建立展示用客戶名錄" & "  " & FaNowQty
            '-----------------------將名稱等清空---------------------------
            Text140.Text = "" : Text141.Text = "" : Text142.Text = "" : Text143.Text = "" : Text144.Text = ""
            Text145.Text = "" : Text146.Text = "" : Text147.Text = "" : Text148.Text = "" : Text149.Text = ""
            Text150.Text = "" : Text151.Text = "" : Text152.Text = "" : Text153.Text = "" : Text154.Text = ""
            Text155.Text = "" : Text156.Text = "" : Text157.Text = "" : Text158.Text = "" : Text159.Text = ""
            Text160.Text = "" : Text161.Text = "" : Text162.Text = "" : Text163.Text = "" : Text164.Text = ""
            Text165.Text = "" : Text166.Text = "" : Text167.Text = "" : Text168.Text = "" : Text169.Text = ""
            '-----------------------------------------------------------------
            If FaNowQty <= 0 Then
                ' FaNowQty starts at 0 and only goes up, so only the first pass enters this
                ' branch.
                If FaNowQty = 0 Then
                    ' On this pass the boxes carry the house record. Text10 becomes SNME, the key
                    ' searched for below, and Text11 and Text12 become NAMEA and NAMEB. Text13 to
                    ' Text16 become ADDA to ADDD, Text17 becomes TEL1, Text19 becomes FAX1,
                    ' Text111 becomes EMAIL1 and Text113 becomes CNTY.
                    Text10.Text = "A000" : Text11.Text = "DEMO TRADING CORPORATION" : Text12.Text = ""
                    Text13.Text = "1st fl., No. 1, Section 1," : Text14.Text = "Sample Road" : Text15.Text = "Sample City" : Text16.Text = ""
                    Text17.Text = "886-2-55501234" : Text18.Text = "" : Text19.Text = "886-2-55505678" : Text110.Text = ""
                    Text111.Text = "sales@demo-trading.example" : Text112.Text = "" : Text113.Text = "ROC" : Text114.Text = "" : Text115.Text = ""
                    Text116.Text = "" : Text117.Text = "" : Text118.Text = "" : Text119.Text = "" : Text120.Text = "" : Text121.Text = ""
                    Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = ""
                    Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = ""
                    Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = ""
                End If
                ' Requery picks up any rows already in the table before the lookup. Index must be
                ' set before Seek, and Seek compares against the SNME index.
                Rs1.Requery() : Rs1.Index = "SNME" : Rs1.Seek(Text10.Text, SeekEnum.adSeekFirstEQ)
                ' After a Seek, EOF means no row matched, so A000 is added only when it is absent.
                ' Running this again therefore does not duplicate the house record. The CSTM rows
                ' below are added without any Seek.
                If Rs1.EOF = True Then
                    ' AddNew runs only when Seek found nothing, so on a rerun this pass writes no
                    ' row and goes straight to the counter.
                    Rs1.AddNew()
                    ' Every column gets a value before the first Update, so no column is left
                    ' Null. Type 202 is adVarWChar and receives "". Every other type receives 0.
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = 202 Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    Next
                    ' This first Update commits a row that holds only the defaults. The recordset
                    ' stays on that row, so the assignments below edit it, and the later Update
                    ' saves the real values. Between the two calls the table holds a row whose
                    ' fields are all blank or zero.
                    Rs1.Update()
                    ' NAMEB, ADDB, ADDD and the RMK fields are stored exactly as typed. All the
                    ' other text fields are trimmed first.
                    Rs1.Fields("SNME").Value = Trim(Text10.Text) : Rs1.Fields("NAMEA").Value = Trim(Text11.Text)
                    Rs1.Fields("NAMEB").Value = Text12.Text : Rs1.Fields("ADDA").Value = Trim(Text13.Text)
                    Rs1.Fields("ADDB").Value = Text14.Text : Rs1.Fields("ADDC").Value = Trim(Text15.Text)
                    Rs1.Fields("ADDD").Value = Text16.Text : Rs1.Fields("TEL1").Value = Trim(Text17.Text)
                    Rs1.Fields("TEL2").Value = Trim(Text18.Text) : Rs1.Fields("FAX1").Value = Trim(Text19.Text)
                    Rs1.Fields("FAX2").Value = Trim(Text110.Text) : Rs1.Fields("EMAIL1").Value = Trim(Text111.Text)
                    Rs1.Fields("EMAIL2").Value = Trim(Text112.Text) : Rs1.Fields("CNTY").Value = Trim(Text113.Text)
                    Rs1.Fields("TERM").Value = Trim(Text114.Text)
                    ' CDbl("") throws, so a blank or non-numeric FRT or PRFT box is stored as 0
                    ' instead.
                    If IsNumeric(Text115.Text) = True Then Rs1.Fields("FRT").Value = CDbl(Text115.Text) Else Rs1.Fields("FRT").Value = 0
                    If IsNumeric(Text116.Text) = True Then Rs1.Fields("PRFT").Value = CDbl(Text116.Text) Else Rs1.Fields("PRFT").Value = 0
                    ' Text117 to Text139 were blanked above for this pass, so GRADE, the SHMK
                    ' fields and the BOSS and OPER fields are all stored as empty strings.
                    Rs1.Fields("GRADE").Value = Trim(Text117.Text) : Rs1.Fields("SHMK1").Value = Trim(Text118.Text)
                    Rs1.Fields("SHMK2").Value = Trim(Text119.Text) : Rs1.Fields("SHMK3").Value = Trim(Text120.Text)
                    Rs1.Fields("SHMK4").Value = Trim(Text121.Text) : Rs1.Fields("SHMK5").Value = Trim(Text122.Text)
                    Rs1.Fields("SHMK6").Value = Trim(Text123.Text) : Rs1.Fields("SHMK7").Value = Trim(Text124.Text)
                    Rs1.Fields("SHMK8").Value = Trim(Text125.Text) : Rs1.Fields("SHMK9").Value = Trim(Text126.Text)
                    Rs1.Fields("SHMK10").Value = Trim(Text127.Text)
                    Rs1.Fields("BOSS").Value = Trim(Text128.Text) : Rs1.Fields("BOSSTEL").Value = Trim(Text129.Text) : Rs1.Fields("BOSSCEL").Value = Trim(Text130.Text)
                    Rs1.Fields("OPERA").Value = Trim(Text131.Text) : Rs1.Fields("OPERATEL").Value = Trim(Text132.Text) : Rs1.Fields("OPERACEL").Value = Trim(Text133.Text)
                    Rs1.Fields("OPERB").Value = Trim(Text134.Text) : Rs1.Fields("OPERBTEL").Value = Trim(Text135.Text) : Rs1.Fields("OPERBCEL").Value = Trim(Text136.Text)
                    Rs1.Fields("OPERC").Value = Trim(Text137.Text) : Rs1.Fields("OPERCTEL").Value = Trim(Text138.Text) : Rs1.Fields("OPERCCEL").Value = Trim(Text139.Text)
                    ' Text140 to Text169 are cleared at the start of every pass, so RMK01 to RMK30
                    ' are always written blank.
                    Rs1.Fields("RMK01").Value = Text140.Text : Rs1.Fields("RMK02").Value = Text141.Text
                    Rs1.Fields("RMK03").Value = Text142.Text : Rs1.Fields("RMK04").Value = Text143.Text
                    Rs1.Fields("RMK05").Value = Text144.Text : Rs1.Fields("RMK06").Value = Text145.Text
                    Rs1.Fields("RMK07").Value = Text146.Text : Rs1.Fields("RMK08").Value = Text147.Text
                    Rs1.Fields("RMK09").Value = Text148.Text : Rs1.Fields("RMK10").Value = Text149.Text
                    Rs1.Fields("RMK11").Value = Text150.Text : Rs1.Fields("RMK12").Value = Text151.Text
                    Rs1.Fields("RMK13").Value = Text152.Text : Rs1.Fields("RMK14").Value = Text153.Text
                    Rs1.Fields("RMK15").Value = Text154.Text : Rs1.Fields("RMK16").Value = Text155.Text
                    Rs1.Fields("RMK17").Value = Text156.Text : Rs1.Fields("RMK18").Value = Text157.Text
                    Rs1.Fields("RMK19").Value = Text158.Text : Rs1.Fields("RMK20").Value = Text159.Text
                    Rs1.Fields("RMK21").Value = Text160.Text : Rs1.Fields("RMK22").Value = Text161.Text
                    Rs1.Fields("RMK23").Value = Text162.Text : Rs1.Fields("RMK24").Value = Text163.Text
                    Rs1.Fields("RMK25").Value = Text164.Text : Rs1.Fields("RMK26").Value = Text165.Text
                    Rs1.Fields("RMK27").Value = Text166.Text : Rs1.Fields("RMK28").Value = Text167.Text
                    Rs1.Fields("RMK29").Value = Text168.Text : Rs1.Fields("RMK30").Value = Text169.Text
                    ' UNINBR is written only when CaseType is "RT". It takes the same box as
                    ' RMK01, so here it is blank.
                    If CaseType = "RT" Then Rs1.Fields("UNINBR").Value = Text140.Text
                    ' Saves the edits to the row that the first Update committed.
                    Rs1.Update()
                End If
                ' Each branch advances its own counter. Both increments are needed, or the loop
                ' never reaches 300.
                FaNowQty += 1
            Else
                ' Every generated pass first reloads the house-record texts into the boxes. The
                ' blocks below then replace the name, address and phone boxes, while Text130 to
                ' Text139, which nothing later touches, stay blank.
                Text10.Text = "A000" : Text11.Text = "DEMO TRADING CORPORATION" : Text12.Text = ""
                Text13.Text = "1st fl., No. 1, Section 1," : Text14.Text = "Sample Road"
                Text15.Text = "Sample City" : Text16.Text = ""
                Text17.Text = "886-2-55501234" : Text18.Text = "" : Text19.Text = "886-2-55505678"
                Text110.Text = ""
                Text111.Text = "sales@demo-trading.example" : Text112.Text = "" : Text113.Text = "ROC" : Text114.Text = "" : Text115.Text = ""
                Text116.Text = "" : Text117.Text = "" : Text118.Text = "" : Text119.Text = "" : Text120.Text = "" : Text121.Text = ""
                Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = "" : Text126.Text = "" : Text127.Text = ""
                Text128.Text = "" : Text129.Text = "" : Text130.Text = "" : Text131.Text = "" : Text132.Text = "" : Text133.Text = ""
                Text134.Text = "" : Text135.Text = "" : Text136.Text = "" : Text137.Text = "" : Text138.Text = "" : Text139.Text = ""
                ' Mid(Format(FaNowQty, "000"), 3, 1) is the last digit, because FaNowQty never
                ' exceeds 300 and always pads to three characters. Pass 47 gives "047" and digit
                ' "7", and pass 300 gives "300" and digit "0". All the blocks below choose by this
                ' digit, so customers ten apart get the same pattern.
                If Mid(Format(FaNowQty, "000"), 3, 1) = "0" Or Mid(Format(FaNowQty, "000"), 3, 1) = "4" Or Mid(Format(FaNowQty, "000"), 3, 1) = "7" Then
                    Text10.Text = "CSTM" & Format(FaNowQty, "000")
                    Text11.Text = "CSTM" & Format(FaNowQty, "000") & "INTERNATIONAL TRADING"
                    Text12.Text = "CA"
                    Text13.Text = ""
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "0" Or Mid(Format(FaNowQty, "000"), 3, 1) = "4" Or Mid(Format(FaNowQty, "000"), 3, 1) = "7" Then
                    Text11.Text = "CSTM" & Format(FaNowQty, "000") & "INTERNATIONAL TRADING"
                    Text12.Text = "CA"
                    Text13.Text = ""
                End If
                ' For digits 0, 4 and 7 this replaces the "CA" set just above, so NAMEB ends as
                ' the Chinese company name. Together with the three blocks below, each of the ten
                ' digits picks exactly one of four company suffixes. For example, pass 12 has
                ' digit "2" and gives "工廠012實業有限公司".
                If Mid(Format(FaNowQty, "000"), 3, 1) = "0" Or Mid(Format(FaNowQty, "000"), 3, 1) = "4" Or Mid(Format(FaNowQty, "000"), 3, 1) = "7" Then
                    Text12.Text = "工廠" & Format(FaNowQty, "000") & "工業有限公司"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "2" Or Mid(Format(FaNowQty, "000"), 3, 1) = "5" Or Mid(Format(FaNowQty, "000"), 3, 1) = "8" Then
                    Text12.Text = "工廠" & Format(FaNowQty, "000") & "實業有限公司"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "3" Or Mid(Format(FaNowQty, "000"), 3, 1) = "6" Or Mid(Format(FaNowQty, "000"), 3, 1) = "9" Then
                    Text12.Text = "工廠" & Format(FaNowQty, "000") & "工業股份有限公司"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "1" Then
                    Text12.Text = "工廠" & Format(FaNowQty, "000") & "企業有限公司"
                End If
                ' Each digit from 0 to 9 matches exactly one of the ten address blocks, so every
                ' generated row gets values in Text13, Text16 and Text18, which are stored in
                ' ADDA, ADDD and TEL2. These blocks come after the ones that blank Text13 for
                ' digits 0, 4 and 7, so the address set here wins; moving them earlier would leave
                ' ADDA empty for those customers.
                If Mid(Format(FaNowQty, "000"), 3, 1) = "1" Then
                    Text13.Text = "台北市XXX區XXXX路XXXX號"
                    Text16.Text = "02-XXXXXXXX" : Text18.Text = "02-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "2" Then
                    Text13.Text = "台南市XX工業區XXXX路XXXX號"
                    Text16.Text = "06-XXXXXXXX"
                    Text18.Text = "06-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "3" Then
                    Text13.Text = "台中市XX區XXXX路XXXX號"
                    Text16.Text = "04-XXXXXXXX"
                    Text18.Text = "04-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "4" Then
                    Text13.Text = "高雄市XX區XX工業區XXXX路XXXX號"
                    Text16.Text = "07-XXXXXXXX"
                    Text18.Text = "07-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "5" Then
                    Text13.Text = "彰化縣XX鎮XXXX路XX巷XXXX號"
                    Text16.Text = "04-XXXXXXXX"
                    Text18.Text = "04-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "6" Then
                    Text13.Text = "新北市XX區XX工業區XXXX路XXXX號"
                    Text16.Text = "02-XXXXXXXX"
                    Text18.Text = "02-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "7" Then
                    Text13.Text = "桃園市XXXX區XXXX路XXXX號"
                    Text16.Text = "03-XXXXXXXX"
                    Text18.Text = "03-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "8" Then
                    Text13.Text = "嘉義縣XXXX鄉XXXX路XXXX號"
                    Text16.Text = "05-XXXXXXXX"
                    Text18.Text = "05-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "0" Then
                    Text13.Text = "台南市XXXX區XXXX路XXXX號"
                    Text16.Text = "06-XXXXXXXX" : Text18.Text = "06-XXXXXXXX"
                End If
                If Mid(Format(FaNowQty, "000"), 3, 1) = "9" Then
                    Text13.Text = "新北市XXXX區XXXX路XXXX號"
                    Text16.Text = "02-XXXXXXXX" : Text18.Text = "02-XXXXXXXX"
                End If
                ' The code is zero-padded to three digits, so the values stay fixed-width and sort
                ' in numeric order as text. For example, pass 7 gives "CSTM007" and pass 300 gives
                ' "CSTM300".
                Text10.Text = "CSTM" & Format(FaNowQty, "000")
                ' The first name follows the same numbering, so pass 7 gives "工廠007".
                Text11.Text = "工廠" & Format(FaNowQty, "000") : Text14.Text = "" : Text15.Text = "" : Text17.Text = "" : Text19.Text = ""
                ' From here through Text129 every box gets a fixed or blank value, so all
                ' generated customers share the same FAX2 and EMAIL2 placeholders. TERM, FRT,
                ' PRFT, GRADE and the SHMK fields are blank or zero for all of them.
                Text110.Text = "xxxxx@xxx.xxxxxxx.xxx" : Text111.Text = "" : Text112.Text = "XXXXXXXXXX" : Text113.Text = ""
                Text114.Text = "" : Text115.Text = "" : Text116.Text = "" : Text117.Text = "" : Text118.Text = "" : Text119.Text = ""
                Text120.Text = "" : Text121.Text = "" : Text122.Text = "" : Text123.Text = "" : Text124.Text = "" : Text125.Text = ""
                Text126.Text = "" : Text127.Text = "" : Text128.Text = "" : Text129.Text = ""
                ' Unlike the first pass, no lookup comes before AddNew, so each run appends 300
                ' new rows whatever the table already holds.
                Rs1.AddNew()
                ' These are the same type-based defaults as on the first pass, so any field that
                ' no box is copied into keeps "" or 0.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                ' As on the first pass, this commits the row with its defaults and leaves the
                ' cursor on it for the edits below.
                Rs1.Update()
                ' Traced for pass 7, SNME is "CSTM007", NAMEA is "工廠007" and NAMEB is
                ' "工廠007工業有限公司". ADDA gets the 桃園市 address, and ADDD and TEL2 are both
                ' "03-XXXXXXXX".
                Rs1.Fields("SNME").Value = Trim(Text10.Text) : Rs1.Fields("NAMEA").Value = Trim(Text11.Text)
                Rs1.Fields("NAMEB").Value = Text12.Text : Rs1.Fields("ADDA").Value = Trim(Text13.Text)
                Rs1.Fields("ADDB").Value = Text14.Text : Rs1.Fields("ADDC").Value = Trim(Text15.Text)
                Rs1.Fields("ADDD").Value = Text16.Text : Rs1.Fields("TEL1").Value = Trim(Text17.Text)
                Rs1.Fields("TEL2").Value = Trim(Text18.Text) : Rs1.Fields("FAX1").Value = Trim(Text19.Text)
                Rs1.Fields("FAX2").Value = Trim(Text110.Text) : Rs1.Fields("EMAIL1").Value = Trim(Text111.Text)
                Rs1.Fields("EMAIL2").Value = Trim(Text112.Text) : Rs1.Fields("CNTY").Value = Trim(Text113.Text)
                Rs1.Fields("TERM").Value = Trim(Text114.Text)
                ' Text115 and Text116 are blank on every generated pass, so IsNumeric returns
                ' False and FRT and PRFT are always stored as 0.
                If IsNumeric(Text115.Text) = True Then Rs1.Fields("FRT").Value = CDbl(Text115.Text) Else Rs1.Fields("FRT").Value = 0
                If IsNumeric(Text116.Text) = True Then Rs1.Fields("PRFT").Value = CDbl(Text116.Text) Else Rs1.Fields("PRFT").Value = 0
                Rs1.Fields("GRADE").Value = Trim(Text117.Text) : Rs1.Fields("SHMK1").Value = Trim(Text118.Text)
                Rs1.Fields("SHMK2").Value = Trim(Text119.Text) : Rs1.Fields("SHMK3").Value = Trim(Text120.Text)
                Rs1.Fields("SHMK4").Value = Trim(Text121.Text) : Rs1.Fields("SHMK5").Value = Trim(Text122.Text)
                Rs1.Fields("SHMK6").Value = Trim(Text123.Text) : Rs1.Fields("SHMK7").Value = Trim(Text124.Text)
                Rs1.Fields("SHMK8").Value = Trim(Text125.Text) : Rs1.Fields("SHMK9").Value = Trim(Text126.Text)
                Rs1.Fields("SHMK10").Value = Trim(Text127.Text)
                Rs1.Fields("BOSS").Value = Trim(Text128.Text) : Rs1.Fields("BOSSTEL").Value = Trim(Text129.Text) : Rs1.Fields("BOSSCEL").Value = Trim(Text130.Text)
                Rs1.Fields("OPERA").Value = Trim(Text131.Text) : Rs1.Fields("OPERATEL").Value = Trim(Text132.Text) : Rs1.Fields("OPERACEL").Value = Trim(Text133.Text)
                Rs1.Fields("OPERB").Value = Trim(Text134.Text) : Rs1.Fields("OPERBTEL").Value = Trim(Text135.Text) : Rs1.Fields("OPERBCEL").Value = Trim(Text136.Text)
                Rs1.Fields("OPERC").Value = Trim(Text137.Text) : Rs1.Fields("OPERCTEL").Value = Trim(Text138.Text) : Rs1.Fields("OPERCCEL").Value = Trim(Text139.Text)
                Rs1.Fields("RMK01").Value = Text140.Text : Rs1.Fields("RMK02").Value = Text141.Text
                Rs1.Fields("RMK03").Value = Text142.Text : Rs1.Fields("RMK04").Value = Text143.Text
                Rs1.Fields("RMK05").Value = Text144.Text : Rs1.Fields("RMK06").Value = Text145.Text
                Rs1.Fields("RMK07").Value = Text146.Text : Rs1.Fields("RMK08").Value = Text147.Text
                Rs1.Fields("RMK09").Value = Text148.Text : Rs1.Fields("RMK10").Value = Text149.Text
                Rs1.Fields("RMK11").Value = Text150.Text : Rs1.Fields("RMK12").Value = Text151.Text
                Rs1.Fields("RMK13").Value = Text152.Text : Rs1.Fields("RMK14").Value = Text153.Text
                Rs1.Fields("RMK15").Value = Text154.Text : Rs1.Fields("RMK16").Value = Text155.Text
                Rs1.Fields("RMK17").Value = Text156.Text : Rs1.Fields("RMK18").Value = Text157.Text
                Rs1.Fields("RMK19").Value = Text158.Text : Rs1.Fields("RMK20").Value = Text159.Text
                Rs1.Fields("RMK21").Value = Text160.Text : Rs1.Fields("RMK22").Value = Text161.Text
                Rs1.Fields("RMK23").Value = Text162.Text : Rs1.Fields("RMK24").Value = Text163.Text
                Rs1.Fields("RMK25").Value = Text164.Text : Rs1.Fields("RMK26").Value = Text165.Text
                Rs1.Fields("RMK27").Value = Text166.Text : Rs1.Fields("RMK28").Value = Text167.Text
                Rs1.Fields("RMK29").Value = Text168.Text : Rs1.Fields("RMK30").Value = Text169.Text
                ' When CaseType is anything other than "RT", UNINBR keeps the value the defaults
                ' loop gave it, "" or 0 depending on its type.
                If CaseType = "RT" Then Rs1.Fields("UNINBR").Value = Text140.Text
                ' Commits the box values onto the row created above, and the counter advances only
                ' after this save.
                Rs1.Update()

                ' This is the only increment on the generated-row path. Once it runs after pass
                ' 300, the loop ends.
                FaNowQty += 1
            End If
        Loop
        ' The recordset is closed before its connection. RsOp1 returns to "N" only after both are
        ' closed, pairing with the "Y" set when Rs1 was opened.
        Rs1.Close() : Conn1.Close() : RsOp1 = "N"

    End Sub


End Class
