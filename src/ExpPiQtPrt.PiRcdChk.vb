' Loads one record for a proforma invoice or a quotation into shared variables and form controls,
' then decides what happens next. PIQT picks the PIRECORD or QTRECORD table, and GoVer picks the
' connection: a dedicated Jet connection, or the shared TempConn. The record is found by seeking
' PINO on the PINUMBER index of Rs2, which stays open with RsOp2 set to "Y". Print, bind and mail
' forms, and CNPIEXCEL, hand straight on to PiQtRcdChk. Every other PRTFORM instead gets a layout
' of labels, text boxes and two command buttons so the user can edit before continuing.
Partial Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing happens after the seek when PINO has no match, so the form keeps whatever layout and
    ''' contents it already had.
    ''' </summary>
    Public Sub PiRcdChk()
        Dim I As Double
        Top = 0 : Left = 0
        ' Height scales by ScrRate and width by ScrRate2; the later layout uses the same pair, so
        ' it fits inside this 9600-wide area.
        Height = 7200 * ScrRate : Width = 9600 * ScrRate2
        ' Every GoVer other than LOCAL and AZURE opens its own password-protected Jet database.
        ' LOCAL and AZURE reuse TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Then
                ' In this branch the routine runs on every call, unlike the LOCAL/AZURE branch,
                ' where it runs only when the file is absent.
                AdoPiRcFile()
                ' The trailing semicolon is needed because Mdb2 is joined directly to the password
                ' clause of the connection string.
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If
            If PIQT = "QT" Then
                AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"
            End If
            ' If PIQT is neither "PI" nor "QT", Mdb2 and SqlString2 keep whatever values they held
            ' before.
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & _
            "Jet OLEDB:Database Password=" & PSWD & ";")
            ' The server-side cursor (2), keyset cursor (1), optimistic locking (3) and direct
            ' table access (512) are what let ADO Seek work through the PINUMBER index.
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, 1, 3, 512)
            RsOp2 = "Y"
        Else
            If PIQT = "PI" Then
                TempMdb = OperDir & "PIRECORD.MDB" : TempsqlStr = "PIRECORD"
                ' Dir returns an empty string for a missing file, so the routine runs only when
                ' that database is not found.
                If Trim(Dir(TempMdb)) = "" Then AdoPiRcFile()
            End If
            If PIQT = "QT" Then
                TempMdb = OperDir & "QTRECORD.MDB" : TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb)) = "" Then AdoQtrcFile()
            End If
            ' Rs2 is then opened on TempConn, so that connection must be usable once
            ' CheckDbConnecting returns.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp2 = "Y"
        End If
        ' Seek option 1 positions on the first key equal to PINO; a miss leaves Rs2 at EOF and
        ' skips everything below.
        Rs2.Seek(PINO, 1)
        If Not Rs2.EOF Then
            ' A blank text field becomes "" in its shared variable rather than keeping spaces.
            If Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then CSTMNAME = Rs2.Fields("CUSTOMER").Value : Else : CSTMNAME = ""
            If Trim(Rs2.Fields("ADDRESS").Value) <> "" Then MADDA = Rs2.Fields("ADDRESS").Value : Else : MADDA = ""
            If Trim(Rs2.Fields("CITY").Value) <> "" Then MADDB = Rs2.Fields("CITY").Value : Else : MADDB = ""
            If Trim(Rs2.Fields("TERMS").Value) <> "" Then MTERM = Rs2.Fields("TERMS").Value : Else : MTERM = ""
            If Trim(Rs2.Fields("PTERM").Value) <> "" Then MPTERM = Rs2.Fields("PTERM").Value : Else : MPTERM = ""
            If Trim(Rs2.Fields("QDLR").Value) <> "" Then MDLR = Rs2.Fields("QDLR").Value : Else : MDLR = ""
            If Trim(Rs2.Fields("AM").Value) <> "" Then MDCI = Rs2.Fields("AM").Value : Else : MDCI = ""
            If Trim(Rs2.Fields("DATE").Value) <> "" Then MDATE = Rs2.Fields("DATE").Value : Else : MDATE = ""
            ' These fields are copied as stored, with no blank check.
            MCSODR = Rs2.Fields("CSODR").Value : MCSTM = Rs2.Fields("TLE").Value : MCNTY = Rs2.Fields("COUNTRY").Value
            MQRAT = Rs2.Fields("QRAT").Value : MQDLR = Rs2.Fields("QDLR").Value : MODDT = Rs2.Fields("ODRDTE").Value
            MDLDT = Rs2.Fields("DELDTE").Value : MPUMK = Rs2.Fields("PUMRK").Value : FRTCAC = Rs2.Fields("SHMK").Value

            Label10.Text = "交貨期間:" : Label11.Text = "付款條件:" : Label12.Text = "包裝方式:"
            Label13.Text = "附註 1 行:" : Label14.Text = "附註 2 行:"
            ' An empty TERM1, TERM2 or TERM3 gets fixed English default text, while an empty TERM4
            ' or TERM5 gets an empty box.
            If Trim(Rs2.Fields("TERM1").Value) <> "" Then Text10.Text = Rs2.Fields("TERM1").Value : Else : Text10.Text = "WITHIN   DAYS AFTER RECEIPT OF YOUR L/C."
            If Trim(Rs2.Fields("TERM2").Value) <> "" Then Text11.Text = Rs2.Fields("TERM2").Value : Else : Text11.Text = "BY IRREVOCABLE L/C AT SIGHT IN OUR FAVOR."
            If Trim(Rs2.Fields("TERM3").Value) <> "" Then Text12.Text = Rs2.Fields("TERM3").Value : Else : Text12.Text = "BY STANDARD EXPORTING PACKING."
            If Trim(Rs2.Fields("TERM4").Value) <> "" Then Text13.Text = Rs2.Fields("TERM4").Value : Else : Text13.Text = ""
            If Trim(Rs2.Fields("TERM5").Value) <> "" Then Text14.Text = Rs2.Fields("TERM5").Value : Else : Text14.Text = ""
            ' The extra charge, deduction, mark and line fields are loaded only for these print
            ' forms.
            If PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIMAIL" Then
                If Trim(Rs2.Fields("OTPN1").Value) <> "" Then Text15.Text = Rs2.Fields("OTPN1").Value : Else : Text15.Text = ""
                If Trim(Rs2.Fields("OTPN2").Value) <> "" Then Text16.Text = Rs2.Fields("OTPN2").Value : Else : Text16.Text = ""
                If Trim(Rs2.Fields("OTPN3").Value) <> "" Then Text17.Text = Rs2.Fields("OTPN3").Value : Else : Text17.Text = ""
                If Trim(Rs2.Fields("OTPN4").Value) <> "" Then Text18.Text = Rs2.Fields("OTPN4").Value : Else : Text18.Text = ""
                If Trim(Rs2.Fields("OTPN5").Value) <> "" Then Text19.Text = Rs2.Fields("OTPN5").Value : Else : Text19.Text = ""
                If Trim(Rs2.Fields("OTPN6").Value) <> "" Then Text110.Text = Rs2.Fields("OTPN6").Value : Else : Text110.Text = ""
                ' A numeric amount of zero shows as an empty box. For example, OTPNA1 = 0 leaves
                ' Text111 blank, while 125.5 shows "125.5".
                If Rs2.Fields("OTPNA1").Value <> 0 Then Text111.Text = Rs2.Fields("OTPNA1").Value : Else : Text111.Text = ""
                If Rs2.Fields("OTPNA2").Value <> 0 Then Text112.Text = Rs2.Fields("OTPNA2").Value : Else : Text112.Text = ""
                If Rs2.Fields("OTPNA3").Value <> 0 Then Text113.Text = Rs2.Fields("OTPNA3").Value : Else : Text113.Text = ""
                If Rs2.Fields("OTPNA4").Value <> 0 Then Text114.Text = Rs2.Fields("OTPNA4").Value : Else : Text114.Text = ""
                If Rs2.Fields("OTPNA5").Value <> 0 Then Text115.Text = Rs2.Fields("OTPNA5").Value : Else : Text115.Text = ""
                If Rs2.Fields("OTPNA6").Value <> 0 Then Text116.Text = Rs2.Fields("OTPNA6").Value : Else : Text116.Text = ""
                If Trim(Rs2.Fields("OTDE1").Value) <> "" Then Text117.Text = Rs2.Fields("OTDE1").Value : Else : Text117.Text = ""
                If Trim(Rs2.Fields("OTDE2").Value) <> "" Then Text118.Text = Rs2.Fields("OTDE2").Value : Else : Text118.Text = ""
                If Trim(Rs2.Fields("OTDE3").Value) <> "" Then Text119.Text = Rs2.Fields("OTDE3").Value : Else : Text119.Text = ""
                If Trim(Rs2.Fields("OTDE4").Value) <> "" Then Text120.Text = Rs2.Fields("OTDE4").Value : Else : Text120.Text = ""
                If Trim(Rs2.Fields("OTDE5").Value) <> "" Then Text121.Text = Rs2.Fields("OTDE5").Value : Else : Text121.Text = ""
                If Trim(Rs2.Fields("OTDE6").Value) <> "" Then Text122.Text = Rs2.Fields("OTDE6").Value : Else : Text122.Text = ""
                If Rs2.Fields("OTDEA1").Value <> 0 Then Text123.Text = Rs2.Fields("OTDEA1").Value : Else : Text123.Text = ""
                If Rs2.Fields("OTDEA2").Value <> 0 Then Text124.Text = Rs2.Fields("OTDEA2").Value : Else : Text124.Text = ""
                If Rs2.Fields("OTDEA3").Value <> 0 Then Text125.Text = Rs2.Fields("OTDEA3").Value : Else : Text125.Text = ""
                If Rs2.Fields("OTDEA4").Value <> 0 Then Text126.Text = Rs2.Fields("OTDEA4").Value : Else : Text126.Text = ""
                If Rs2.Fields("OTDEA5").Value <> 0 Then Text127.Text = Rs2.Fields("OTDEA5").Value : Else : Text127.Text = ""
                If Rs2.Fields("OTDEA6").Value <> 0 Then Text128.Text = Rs2.Fields("OTDEA6").Value : Else : Text128.Text = ""

                ' J from 0 to 9 maps SHMK1..SHMK10 to Text129..Text138 and SDMK1..SDMK10 to
                ' Text139..Text148. For example, J = 9 gives field SHMK10 and control "Text1" &
                ' 38, which is Text138.
                For J As Integer = 0 To 9
                    SHMRK = "SHMK" & Format(J + 1, "##") : SDMRK = "SDMK" & Format(J + 1, "##")
                    ' IsDBNull is checked first, and AndAlso stops evaluation before Trim meets a
                    ' null value.
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) AndAlso Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        Me.Controls("Text1" & J + 29).Text = Rs2.Fields(SHMRK).Value
                    Else : Me.Controls("Text1" & J + 29).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) AndAlso Trim(Rs2.Fields(SDMRK).Value) <> "" Then
                        Me.Controls("Text1" & J + 39).Text = Rs2.Fields(SDMRK).Value
                    Else : Me.Controls("Text1" & J + 39).Text = ""
                    End If
                Next
                ' K from 49 to 88 maps OLN11..OLN50 to Text149..Text188; for example, K = 49 gives
                ' 49 - 38 = 11, so OLN11 goes to Text149.
                For K As Integer = 49 To 88
                    SHMRK = "OLN" & Format(K - 38, "##")
                    ' A stored value of "TextBox1" is treated as blank.
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) AndAlso Trim(Rs2.Fields(SHMRK).Value) <> "" AndAlso Trim(Rs2.Fields(SHMRK).Value) <> "TextBox1" Then
                        Me.Controls("Text1" & K).Text = Rs2.Fields(SHMRK).Value
                    Else : Me.Controls("Text1" & K).Text = ""
                    End If
                Next

            End If
            ' These forms set OTEXPN to "1", continue in PiQtRcdChk and return at once, skipping
            ' the layout below.
            If PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIMAIL" Then
                OTEXPN = "1" : Call PiQtRcdChk() : Exit Sub
            Else
                If PRTFORM <> "PIMEAGW" Then
                    ' Label/text rows start at 100*ScrRate and sit 300*ScrRate apart; for example,
                    ' I = 2 gives a Top of 700*ScrRate. Each label is 980 wide, and its text box
                    ' starts just right of it at 990.
                    For I = 0 To 4
                        If I <= 4 Then
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Top = 100 * ScrRate + I * 300 * ScrRate
                            Me.Controls("Label1" & I).Left = 0
                            Me.Controls("Label1" & I).Height = 290 * ScrRate
                            Me.Controls("Label1" & I).Width = 980 * ScrRate2
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Top = 100 * ScrRate + I * 300 * ScrRate
                            Me.Controls("Text1" & I).Left = 990 * ScrRate2
                            Me.Controls("Text1" & I).Height = 290 * ScrRate
                            Me.Controls("Text1" & I).Width = 8600 * ScrRate2
                        End If
                    Next
                    ' Both buttons sit 3000*ScrRate below Text14 and are 4800 wide each, so side
                    ' by side they span the 9600 form width.
                    CmdDo.Visible = True
                    CmdDo.Top = Text14.Top + 3000 * ScrRate
                    CmdDo.Left = 0
                    CmdDo.Width = 4800 * ScrRate2
                    CmdDo.Height = 400 * ScrRate
                    CmdDo.Text = "修改好後請點此一下或 按 PageDown 鍵 !"
                    CmdEnd.Visible = True
                    CmdEnd.Top = Text14.Top + 3000 * ScrRate
                    CmdEnd.Left = 4800 * ScrRate2
                    CmdEnd.Width = 4800 * ScrRate2
                    CmdEnd.Height = 400 * ScrRate
                    CmdEnd.Text = "如要結束, 請於此點一下 !!"
                    ' Focus starts on the first term box, so the user can edit straight away.
                    Text10.Focus()
                Else
                    ' For PIMEAGW the rows are not laid out; only the two buttons are shown, and
                    ' CmdDo carries a different caption.
                    CmdDo.Visible = True
                    CmdDo.Top = Text14.Top + 3000 * ScrRate
                    CmdDo.Left = 0
                    CmdDo.Width = 4800 * ScrRate2
                    CmdDo.Height = 400 * ScrRate
                    CmdDo.Text = "請點此一下或 按 PageDown 鍵[轉檔] !"
                    CmdEnd.Visible = True
                    CmdEnd.Top = Text14.Top + 3000 * ScrRate
                    CmdEnd.Left = 4800 * ScrRate2
                    CmdEnd.Width = 4800 * ScrRate2
                    CmdEnd.Height = 400 * ScrRate
                    CmdEnd.Text = "如要結束, 請於此點一下 !!"
                End If
            End If
        End If
    End Sub

End Class
