' Makes sure two fixed rows exist in the CSTMLIST table of a password-protected Jet database: an
' own-company row keyed "A000" and a test importer row keyed "TEST". For each key, the routine
' fills the form's text boxes with preset values and seeks the key. If the key is missing, it
' inserts a row built from those boxes. If the key exists, it only replaces the row's null fields
' with empty strings or zero. The connection, the recordset and the RsOp5 open flag are shared
' form-level fields, and the form's text boxes are left holding the test row's values.
Imports ADODB
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Public Sub ChkCstmList()
        Call ExpTableStru.AdoCstmList()

        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        ' Mdb5 ends with ";", which closes the Data Source value so that the password key can
        ' follow directly; OCstmDir is joined as is, so it must already end with a path separator.
        Mdb5 = OCstmDir & "CSTMLIST.MDB;"
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" + PSWD + ";")

        ' The Jet provider supports Index and Seek only on a server-side cursor over a table
        ' opened with adCmdTableDirect, so these settings are required by the lookup below.
        Rs5.CursorLocation = CursorLocationEnum.adUseServer
        SqlString5 = "CSTMLIST"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 marks the recordset as open and goes back to "N" once both rows are handled.
        RsOp5 = "Y"

        ' FaNowQty drives exactly two passes: 0 builds the "A000" row, 1 builds the "TEST" row,
        ' and the loop stops at 2.
        FaNowQty = 0
        Do While FaNowQty <= 1
            If FaNowQty = 0 Then
                Text20.Text = "A000"
                Text21.Text = "SAMPLE TRADING CO., LTD."
                Text22.Text = ""
                Text23.Text = "5th fl., No. 10, Section 1,"
                Text24.Text = "Main Road"
                Text25.Text = "Sample City, Taiwan R.O.C."
                Text26.Text = ""
                Text27.Text = "886-2-5550100"
                Text28.Text = ""
                Text29.Text = "886-2-5550101"
                Text210.Text = ""
                Text211.Text = "sales@sampletrading.example"
                Text212.Text = ""
                Text213.Text = "ROC"
                Text214.Text = ""
                Text215.Text = ""
                Text216.Text = "1"
                Text217.Text = ""
                Text218.Text = "US$"
                Text219.Text = "OUR COMPANY"

                ' "Text2" & 20 gives "Text220", so this loop blanks Text220 to Text269 (the
                ' shipping-mark, contact and remark boxes), not Text20 to Text29 set above. A name
                ' not found among the form's direct controls returns Nothing and is skipped.
                For f As Integer = 20 To 69
                    Dim CtlName As String = "Text2" & f
                    If Me.Controls(CtlName) IsNot Nothing Then
                        Me.Controls(CtlName).Text = ""
                    End If
                Next
            End If
            If FaNowQty = 1 Then
                Text20.Text = "TEST"
                Text21.Text = "TEST CO., LTD."
                Text22.Text = ""
                Text23.Text = "P. O. BOX 2578"
                Text24.Text = ""
                Text25.Text = "KUWAIT"
                Text26.Text = ""
                Text27.Text = "XXX-XXXXXXX"
                Text28.Text = ""
                Text29.Text = "XXX-XXXXXXX"
                Text210.Text = ""
                Text211.Text = "test@test.com"
                Text212.Text = ""
                Text213.Text = "KUWAIT"
                Text214.Text = "C&F KUWAIT"
                Text215.Text = "1.2"
                Text216.Text = "1"
                Text217.Text = ""
                Text218.Text = "US$"
                Text219.Text = "IMPORTER"

                ' Same blanking for the test row, so leftovers from the form or the previous pass
                ' are not written into the new record.
                For I As Integer = 20 To 69
                    Dim CtlName As String = "Text2" & I
                    If Me.Controls(CtlName) IsNot Nothing Then
                        Me.Controls(CtlName).Text = ""
                    End If
                Next
            End If

            ' Requery refreshes the keyset so that rows added earlier, including one inserted on
            ' the previous pass, are visible to Seek.
            Rs5.Requery()
            Rs5.Index = "SNME"
            ' Seek moves to the first row whose SNME equals the untrimmed key, while inserts store
            ' the trimmed key. No match leaves the recordset at EOF.
            Rs5.Seek(Text20.Text, SeekEnum.adSeekFirstEQ)
            If Rs5.EOF Then
                Rs5.AddNew()
                ' Every new field gets an empty string if it is adVarWChar and 0 otherwise, so no
                ' column of the inserted row stays null.
                For X As Integer = 0 To Rs5.Fields.Count - 1
                    If Rs5.Fields(X).Type = DataTypeEnum.adVarWChar Then
                        Rs5.Fields(X).Value = ""
                    Else
                        Rs5.Fields(X).Value = 0
                    End If
                Next
                ' This first Update saves the blanked row, and the new record stays current, so
                ' the assignments below edit that same row. Fields not assigned keep the blank or
                ' zero value.
                Rs5.Update()

                ' Name line B, address lines B and D and all remark fields are stored untrimmed;
                ' the other text fields are trimmed.
                Rs5.Fields("SNME").Value = Trim(Text20.Text)
                Rs5.Fields("NAMEA").Value = Trim(Text21.Text) '姓名A
                Rs5.Fields("NAMEB").Value = Text22.Text '姓名B
                Rs5.Fields("ADDA").Value = Trim(Text23.Text) '地址A
                Rs5.Fields("ADDB").Value = Text24.Text  '地址B
                Rs5.Fields("ADDC").Value = Trim(Text25.Text) '地址C
                Rs5.Fields("ADDD").Value = Text26.Text  '地址D
                Rs5.Fields("TEL1").Value = Trim(Text27.Text) '電話1
                Rs5.Fields("TEL2").Value = Trim(Text28.Text) '電話2
                Rs5.Fields("FAX1").Value = Trim(Text29.Text) '傳真1
                Rs5.Fields("FAX2").Value = Trim(Text210.Text) '傳真2
                Rs5.Fields("EMAIL1").Value = Trim(Text211.Text) 'email1
                Rs5.Fields("EMAIL2").Value = Trim(Text212.Text) 'email2
                Rs5.Fields("CNTY").Value = Trim(Text213.Text)
                Rs5.Fields("TERM").Value = Trim(Text214.Text)
                ' FRT takes the numeric value, for example "1.2" gives 1.2 on the test row; an
                ' empty or non-numeric box gives 0.
                If IsNumeric(Text215.Text) Then
                    Rs5.Fields("FRT").Value = CDbl(Text215.Text) '運費
                Else
                    Rs5.Fields("FRT").Value = 0 '運費
                End If
                ' CFTCBM is stored as text, and a blank box becomes "1". Both preset rows supply
                ' "1".
                If Trim(Text216.Text) = "" Then
                    Rs5.Fields("CFTCBM").Value = "1" '預設volume使用
                Else
                    Rs5.Fields("CFTCBM").Value = Trim(Text216.Text) 'volume基數:預設為１
                End If
                If IsNumeric(Text217.Text) Then
                    Rs5.Fields("PRFT").Value = CDbl(Text217.Text) '利潤
                Else
                    Rs5.Fields("PRFT").Value = 0 '利潤
                End If
                ' A blank currency box falls back to "US$", the same value both preset rows
                ' already set.
                If Trim(Text218.Text) = "" Then
                    Rs5.Fields("QDLR").Value = "US$" '報價幣別
                Else
                    Rs5.Fields("QDLR").Value = Trim(Text218.Text) '報價幣別
                End If
                Rs5.Fields("GRADE").Value = Trim(Text219.Text)
                Rs5.Fields("SHMK1").Value = Trim(Text220.Text)
                Rs5.Fields("SHMK2").Value = Trim(Text221.Text)
                Rs5.Fields("SHMK3").Value = Trim(Text222.Text)
                Rs5.Fields("SHMK4").Value = Trim(Text223.Text)
                Rs5.Fields("SHMK5").Value = Trim(Text224.Text)
                Rs5.Fields("SHMK6").Value = Trim(Text225.Text)
                Rs5.Fields("SHMK7").Value = Trim(Text226.Text)
                Rs5.Fields("SHMK8").Value = Trim(Text227.Text)
                Rs5.Fields("SHMK9").Value = Trim(Text228.Text)
                Rs5.Fields("SHMK10").Value = Trim(Text229.Text)

                Rs5.Fields("BOSS").Value = Trim(Text230.Text) 'Boss
                Rs5.Fields("BOSSTEL").Value = Trim(Text231.Text)
                Rs5.Fields("BOSSCEL").Value = Trim(Text232.Text)
                Rs5.Fields("OPERA").Value = Trim(Text233.Text)
                Rs5.Fields("OPERATEL").Value = Trim(Text234.Text)
                Rs5.Fields("OPERACEL").Value = Trim(Text235.Text)
                Rs5.Fields("OPERB").Value = Trim(Text236.Text) '操作員-採購
                Rs5.Fields("OPERBTEL").Value = Trim(Text237.Text)
                Rs5.Fields("OPERBCEL").Value = Trim(Text238.Text)
                Rs5.Fields("RMK01").Value = Text240.Text
                Rs5.Fields("RMK02").Value = Text241.Text
                Rs5.Fields("RMK03").Value = Text242.Text
                Rs5.Fields("RMK04").Value = Text243.Text
                Rs5.Fields("RMK05").Value = Text244.Text
                Rs5.Fields("RMK06").Value = Text245.Text
                Rs5.Fields("RMK07").Value = Text246.Text
                Rs5.Fields("RMK08").Value = Text247.Text
                Rs5.Fields("RMK09").Value = Text248.Text
                Rs5.Fields("RMK10").Value = Text249.Text
                Rs5.Fields("RMK11").Value = Text250.Text
                Rs5.Fields("RMK12").Value = Text251.Text
                Rs5.Fields("RMK13").Value = Text252.Text
                Rs5.Fields("RMK14").Value = Text253.Text
                Rs5.Fields("RMK15").Value = Text254.Text
                Rs5.Fields("RMK16").Value = Text255.Text
                Rs5.Fields("RMK17").Value = Text256.Text
                Rs5.Fields("RMK18").Value = Text257.Text
                Rs5.Fields("RMK19").Value = Text258.Text
                Rs5.Fields("RMK20").Value = Text259.Text
                Rs5.Fields("RMK21").Value = Text260.Text
                Rs5.Fields("RMK22").Value = Text261.Text
                Rs5.Fields("RMK23").Value = Text262.Text
                Rs5.Fields("RMK24").Value = Text263.Text
                Rs5.Fields("RMK25").Value = Text264.Text
                Rs5.Fields("RMK26").Value = Text265.Text
                Rs5.Fields("RMK27").Value = Text266.Text
                Rs5.Fields("RMK28").Value = Text267.Text
                Rs5.Fields("RMK29").Value = Text268.Text
                Rs5.Fields("RMK30").Value = Text269.Text
                ' Only when CaseType is "RT" is the first remark box (Text240) also copied into
                ' UNINBR.
                If CaseType = "RT" Then
                    Rs5.Fields("UNINBR").Value = Text240.Text
                End If
                ' The second Update commits the filled-in values of the inserted row.
                Rs5.Update()
            Else
                ' For an existing row, the form's values are not written. Only null fields are
                ' replaced, by an empty string or 0 depending on type, and the loop starts at
                ' index 1, so field 0 is left as it is.
                For I As Integer = 1 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(I).Value) Then
                        If Rs5.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                    End If
                Next
                ' Update is called even when no field was null.
                Rs5.Update()
            End If
            FaNowQty = FaNowQty + 1
        Loop
        ' The recordset and connection are closed here on the normal path; an error before this
        ' point leaves them open and RsOp5 still "Y".
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
    End Sub

End Class
