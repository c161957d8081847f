' Loads the stored PI or QT record for the current number PINO and puts its values into shared
' variables and the form's text boxes, then lays out the form for the print mode in PRTFORM. When
' GoVer is neither "LOCAL" nor "AZURE", it opens its own connection Conn2 to the record database.
' Otherwise it opens Rs2 on TempConn, which CheckDbConnecting supplies. Both paths seek PINO on
' the PINUMBER index. In LOCAL mode it also keeps a row per number in TOHISTORY.MDB and sets
' PiHisDone, before either handing off to PiQtRcdChk or showing the edit or convert buttons.
Imports ADODB
Imports ADOX

Partial Public Class ExpPiQtP
   Inherits System.Windows.Forms.Form

   Sub PiRcdChk()
      '「設定 PI/QT-BOOKING 為有效資料輸入狀態
      Me.Top = 0
      Me.Left = 0
      ' Form size is scaled by ScrRate vertically and ScrRate2 horizontally, the same pair used
      ' for every control position below.
      Me.Height = 7200 * ScrRate
      Me.Width = 9600 * ScrRate2
      ' For any GoVer other than LOCAL or AZURE, this branch opens a dedicated Conn2. Here
      ' AdoPiRcFile/AdoQtrcFile are called every time, not only when the file is missing as in the
      ' other branch.
      If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
         If PIQT = "PI" Then
            AdoPiRcFile()
            ' The trailing semicolon is required because Mdb2 is concatenated straight in front of
            ' the "Jet OLEDB:Database Password" part of the connection string.
            Mdb2 = OperDir + "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
         End If
         If PIQT = "QT" Then
            AdoQtrcFile()
            Mdb2 = OperDir + "QTRECORD.MDB;"
            SqlString2 = "QTRECORD"
         End If
         Conn2 = New ADODB.Connection
         Rs2 = New ADODB.Recordset
         Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
         ' Options 1, 3 and 512 are adOpenKeyset, adLockOptimistic and adCmdTableDirect. Opening
         ' the table directly with Index set is what lets Seek on PINUMBER work below.
         Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
         Rs2.Index = "PINUMBER"
         Rs2.Open(SqlString2, Conn2, 1, 3, 512)
         ' RsOp2 = "Y" records that Rs2 is now open.
         RsOp2 = "Y"
      Else
         If PIQT = "PI" Then
            TempMdb = OperDir + "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            ' Dir returns an empty string when the file does not exist, so the creating routine
            ' runs only for a missing database.
            If Trim(Dir(TempMdb)) = "" Then
               AdoPiRcFile()
            End If
         End If
         If PIQT = "QT" Then
            TempMdb = OperDir + "QTRECORD.MDB"
            TempsqlStr = "QTRECORD"
            If Trim(Dir(TempMdb)) = "" Then
               AdoQtrcFile()
            End If
         End If
         ' Rs2 is opened on TempConn right after this call, so CheckDbConnecting must leave
         ' TempConn open on the database named by TempMdb.
         CheckDbConnecting()
         Rs2 = New ADODB.Recordset
         Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
         Rs2.Index = "PINUMBER"
         Rs2.Open(TempsqlStr, TempConn, 1, 3, 512)
         RsOp2 = "Y"
      End If
      ' Seek leaves Rs2 at EOF when PINO is not in the index. In that case everything down to the
      ' layout code is skipped and the form is neither filled nor rearranged.
      Rs2.Seek(PINO)
      If Not Rs2.EOF Then
         ' Each text field is copied only when it is not blank after trimming; a blank field sets
         ' the variable to an empty string.
         If Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
            CSTMNAME = Rs2.Fields("CUSTOMER").Value
         Else
            CSTMNAME = ""
         End If
         If Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
            MADDA = Rs2.Fields("ADDRESS").Value
         Else
            MADDA = ""
         End If
         If Trim(Rs2.Fields("CITY").Value) <> "" Then
            MADDB = Rs2.Fields("CITY").Value
         Else
            MADDB = ""
         End If
         If Trim(Rs2.Fields("TERMS").Value) <> "" Then
            MTERM = Rs2.Fields("TERMS").Value
         Else
            MTERM = ""
         End If
         If Trim(Rs2.Fields("PTERM").Value) <> "" Then
            MPTERM = Rs2.Fields("PTERM").Value
         Else
            MPTERM = ""
         End If
         If Trim(Rs2.Fields("QDLR").Value) <> "" Then
            MDLR = Rs2.Fields("QDLR").Value
         Else
            MDLR = ""
         End If
         If Trim(Rs2.Fields("AM").Value) <> "" Then
            MDCI = Rs2.Fields("AM").Value
         Else
            MDCI = ""
         End If
         If Trim(Rs2.Fields("DATE").Value) <> "" Then
            MDATE = Rs2.Fields("DATE").Value
         Else
            MDATE = ""
         End If
         ' These fields are copied as they are, with no blank check.
         MCSODR = Rs2.Fields("CSODR").Value
         MCSTM = Rs2.Fields("TLE").Value
         MCNTY = Rs2.Fields("COUNTRY").Value
         MQRAT = Rs2.Fields("QRAT").Value
         MQDLR = Rs2.Fields("QDLR").Value
         MODDT = Rs2.Fields("ODRDTE").Value
         MDLDT = Rs2.Fields("DELDTE").Value
         MPUMK = Rs2.Fields("PUMRK").Value
         FRTCAC = Rs2.Fields("SHMK").Value
         Label10.Text = "交貨期間:"
         Label11.Text = "付款條件:"
         Label12.Text = "包裝方式:"
         Label13.Text = "附註 1 行:"
         Label14.Text = "附註 2 行:"
         If Trim(Rs2.Fields("TERM1").Value) <> "" Then
            Text10.Text = Rs2.Fields("TERM1").Value
         Else
            ' A blank TERM1 to TERM3 gets default wording for delivery, payment and packing, while
            ' blank TERM4/TERM5 stay empty.
            Text10.Text = "WITHIN   DAYS AFTER RECEIPT OF YOUR L/C."
         End If
         If Trim(Rs2.Fields("TERM2").Value) <> "" Then
            Text11.Text = Rs2.Fields("TERM2").Value
         Else
            Text11.Text = "BY IRREVOCABLE L/C AT SIGHT IN OUR FAVOR."
         End If
         If Trim(Rs2.Fields("TERM3").Value) <> "" Then
            Text12.Text = Rs2.Fields("TERM3").Value
         Else
            Text12.Text = "BY STANDARD EXPORTING PACKING."
         End If
         If Trim(Rs2.Fields("TERM4").Value) <> "" Then
            Text13.Text = Rs2.Fields("TERM4").Value
         Else
            Text13.Text = ""
         End If
         If Trim(Rs2.Fields("TERM5").Value) <> "" Then
            Text14.Text = Rs2.Fields("TERM5").Value
         Else
            Text14.Text = ""
         End If
         ' Each of the five term boxes is limited to 80 characters.
         Text10.MaxLength = 80
         Text11.MaxLength = 80
         Text12.MaxLength = 80
         Text13.MaxLength = 80
         Text14.MaxLength = 80
         ' The extra lines (OTPN, OTDE, shipping marks, OLN) are loaded only for these PI print
         ' forms.
         If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIMAIL" _
         Or PRTFORM = "PIMAIL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
            If Trim(Rs2.Fields("OTPN1").Value) <> "" Then
               Text15.Text = Rs2.Fields("OTPN1").Value
            Else
               Text15.Text = ""
            End If
            Text15.MaxLength = 55
            If Trim(Rs2.Fields("OTPN2").Value) <> "" Then
               Text16.Text = Rs2.Fields("OTPN2").Value
            Else
               Text16.Text = ""
            End If
            Text16.MaxLength = 55
            If Trim(Rs2.Fields("OTPN3").Value) <> "" Then
               Text17.Text = Rs2.Fields("OTPN3").Value
            Else
               Text17.Text = ""
            End If
            Text17.MaxLength = 55
            If Trim(Rs2.Fields("OTPN4").Value) <> "" Then
               Text18.Text = Rs2.Fields("OTPN4").Value
            Else
               Text18.Text = ""
            End If
            Text18.MaxLength = 55
            If Trim(Rs2.Fields("OTPN5").Value) <> "" Then
               Text19.Text = Rs2.Fields("OTPN5").Value
            Else
               Text19.Text = ""
            End If
            Text19.MaxLength = 55
            If Trim(Rs2.Fields("OTPN6").Value) <> "" Then
               Text110.Text = Rs2.Fields("OTPN6").Value
            Else
               Text110.Text = ""
            End If
            Text110.MaxLength = 55
            ' Amount fields are numeric, so zero, rather than blank, is what shows as an empty
            ' box. Their boxes are limited to 9 characters.
            If Rs2.Fields("OTPNA1").Value <> 0 Then
               Text111.Text = Rs2.Fields("OTPNA1").Value
            Else
               Text111.Text = ""
            End If
            Text111.MaxLength = 9
            If Rs2.Fields("OTPNA2").Value <> 0 Then
               Text112.Text = Rs2.Fields("OTPNA2").Value
            Else
               Text112.Text = ""
            End If
            Text112.MaxLength = 9
            If Rs2.Fields("OTPNA3").Value <> 0 Then
               Text113.Text = Rs2.Fields("OTPNA3").Value
            Else
               Text113.Text = ""
            End If
            Text113.MaxLength = 9
            If Rs2.Fields("OTPNA4").Value <> 0 Then
               Text114.Text = Rs2.Fields("OTPNA4").Value
            Else
               Text114.Text = ""
            End If
            Text114.MaxLength = 9
            If Rs2.Fields("OTPNA5").Value <> 0 Then
               Text115.Text = Rs2.Fields("OTPNA5").Value
            Else
               Text115.Text = ""
            End If
            Text115.MaxLength = 9
            If Rs2.Fields("OTPNA6").Value <> 0 Then
               Text116.Text = Rs2.Fields("OTPNA6").Value
            Else
               Text116.Text = ""
            End If
            Text116.MaxLength = 9
            If Trim(Rs2.Fields("OTDE1").Value) <> "" Then
               Text117.Text = Rs2.Fields("OTDE1").Value
            Else
               Text117.Text = ""
            End If
            Text117.MaxLength = 55
            If Trim(Rs2.Fields("OTDE2").Value) <> "" Then
               Text118.Text = Rs2.Fields("OTDE2").Value
            Else
               Text118.Text = ""
            End If
            Text118.MaxLength = 55
            If Trim(Rs2.Fields("OTDE3").Value) <> "" Then
               Text119.Text = Rs2.Fields("OTDE3").Value
            Else
               Text119.Text = ""
            End If
            Text119.MaxLength = 55
            If Trim(Rs2.Fields("OTDE4").Value) <> "" Then
               Text120.Text = Rs2.Fields("OTDE4").Value
            Else
               Text120.Text = ""
            End If
            Text120.MaxLength = 55
            If Trim(Rs2.Fields("OTDE5").Value) <> "" Then
               Text121.Text = Rs2.Fields("OTDE5").Value
            Else
               Text121.Text = ""
            End If
            Text121.MaxLength = 55
            If Trim(Rs2.Fields("OTDE6").Value) <> "" Then
               Text122.Text = Rs2.Fields("OTDE6").Value
            Else
               Text122.Text = ""
            End If
            Text122.MaxLength = 55
            If Rs2.Fields("OTDEA1").Value <> 0 Then
               Text123.Text = Rs2.Fields("OTDEA1").Value
            Else
               Text123.Text = ""
            End If
            Text123.MaxLength = 9
            If Rs2.Fields("OTDEA2").Value <> 0 Then
               Text124.Text = Rs2.Fields("OTDEA2").Value
            Else
               Text124.Text = ""
            End If
            Text124.MaxLength = 9
            If Rs2.Fields("OTDEA3").Value <> 0 Then
               Text125.Text = Rs2.Fields("OTDEA3").Value
            Else
               Text125.Text = ""
            End If
            Text125.MaxLength = 9
            If Rs2.Fields("OTDEA4").Value <> 0 Then
               Text126.Text = Rs2.Fields("OTDEA4").Value
            Else
               Text126.Text = ""
            End If
            Text126.MaxLength = 9
            If Rs2.Fields("OTDEA5").Value <> 0 Then
               Text127.Text = Rs2.Fields("OTDEA5").Value
            Else
               Text127.Text = ""
            End If
            Text127.MaxLength = 9
            If Rs2.Fields("OTDEA6").Value <> 0 Then
               Text128.Text = Rs2.Fields("OTDEA6").Value
            Else
               Text128.Text = ""
            End If
            Text128.MaxLength = 9
            ' SHMK and SDMK fields map to Text129–Text138 and Text139–Text148. Example: I = 0
            ' gives "SHMK1" → Text129, and I = 9 gives "SHMK10" → Text138 and "SDMK10" → Text148.
            For I As Integer = 0 To 9
               SHMRK = "SHMK" & Format((I + 1), "##")
               SDMRK = "SDMK" & Format((I + 1), "##")
               If Not (IsDBNull(Rs2.Fields(SHMRK))) And (Trim(Rs2.Fields(SHMRK).Value) <> "") Then
                  Me.Controls("Text1" & CStr(I + 29)).Text = Rs2.Fields(SHMRK).Value
               Else
                  Me.Controls("Text1" & CStr(I + 29)).Text = ""
               End If
               If Not (IsDBNull(Rs2.Fields(SDMRK))) And (Trim(Rs2.Fields(SDMRK).Value) <> "") Then
                  Me.Controls("Text1" & CStr(I + 39)).Text = Rs2.Fields(SDMRK).Value
               Else
                  Me.Controls("Text1" & CStr(I + 39)).Text = ""
               End If
            Next
            ' OLN11 to OLN50 fill Text149 to Text188. Example: I = 49 gives "OLN" & (49 − 38) =
            ' "OLN11" → Text149.
            For I As Integer = 49 To 88
               SHMRK = "OLN" & Format((I - 38), "##")
               ' The literal value "TextBox1" is treated like a blank field and clears the box.
               If Not (IsDBNull(Rs2.Fields(SHMRK))) And (Trim(Rs2.Fields(SHMRK).Value) <> "") And (Trim(Rs2.Fields(SHMRK).Value) <> "TextBox1") Then
                  Me.Controls("Text1" & CStr(I)).Text = Rs2.Fields(SHMRK).Value
               Else
                  Me.Controls("Text1" & CStr(I)).Text = ""
               End If
            Next
         End If
         ' Only LOCAL mode keeps the TOHISTORY table. Every other mode, and records whose TYPE is
         ' P or O, end with PiHisDone = "Y".
         If GoVer = "LOCAL" Then
            If Trim(Rs2.Fields("TYPE").Value) <> "P" And Trim(Rs2.Fields("TYPE").Value) <> "O" Then
               ' The history database is built by ChkPiToHistory when Dir finds no file at this
               ' fixed path.
               If Trim(Dir("C:\TOPEXP\OPERATE\TOHISTORY.MDB")) = "" Then
                  ChkPiToHistory()
               End If
               Mdb10 = "C:\TOPEXP\OPERATE\TOHISTORY.MDB;"
               SqlString10 = "TABLE1"
               Conn10 = New ADODB.Connection
               Rs10 = New ADODB.Recordset
               Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
               Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseClient
               Rs10.Index = "PINUMBER"
               Rs10.Open(SqlString10, Conn10, 1, 3, 512)
               RsOp10 = "Y"
               ' Requery refreshes the table before Index is set again and the seek for PINO runs.
               Rs10.Requery()
               Rs10.Index = "PINUMBER"
               Rs10.Seek(PINO)
               ' No history row yet: one is added with an empty STATUS, and PiHisDone = "N".
               If Rs10.EOF Then
                  Rs10.AddNew()
                  Rs10.Fields("PINUMBER").Value = PINO
                  Rs10.Fields("STATUS").Value = ""
                  Rs10.Update()
                  PiHisDone = "N"
               Else
                  ' An existing row whose STATUS is P or O is deleted and PiHisDone becomes "Y".
                  ' Any other status keeps the row and gives "N".
                  If Trim(Rs10.Fields("STATUS").Value) = "P" Or Trim(Rs10.Fields("STATUS").Value) = "O" Then
                     Rs10.Delete()
                     Rs10.Update()
                     PiHisDone = "Y"
                  Else
                     PiHisDone = "N"
                  End If
               End If
            Else
               PiHisDone = "Y"
            End If
         Else
            PiHisDone = "Y"
         End If
         '--------------------------------------------------------------------
         If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "CNPIEXCEL" _
         Or PRTFORM = "PIPRNT" Or PRTFORM = "PIMAIL" _
         Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIBIG" Then
            ' OTEXPN is set to "1" before PiQtRcdChk is called. This list also includes CNPIEXCEL
            ' and PIPRNT, which did not get the extra-line loading above.
            OTEXPN = "1"
            PiQtRcdChk()
         ElseIf PRTFORM <> "PIMEAGW" And PRTFORM <> "QTCATALOG" Then
            For I As Double = 0 To 4
               ' Rows are spaced 300 units apart starting at 100, all scaled by ScrRate. Example:
               ' I = 2 puts Label12 and Text12 at Top = 100·ScrRate + 600·ScrRate = 700·ScrRate.
               Me.Controls("Label1" & CStr(I)).Visible = True
               Me.Controls("Label1" & CStr(I)).Top = 100 * ScrRate + I * 300 * ScrRate
               Me.Controls("Label1" & CStr(I)).Left = 0
               Me.Controls("Label1" & CStr(I)).Height = (290) * ScrRate
               Me.Controls("Label1" & CStr(I)).Width = (980) * ScrRate2
               Me.Controls("Text1" & CStr(I)).Visible = True
               Me.Controls("Text1" & CStr(I)).Top = 100 * ScrRate + I * 300 * ScrRate
               Me.Controls("Text1" & CStr(I)).Left = (990) * ScrRate2
               Me.Controls("Text1" & CStr(I)).Height = (290) * ScrRate
               Me.Controls("Text1" & CStr(I)).Width = (8600) * ScrRate2
            Next I
            CmdDo.Visible = True
            ' Text14.Top is 1300·ScrRate from the loop above, so both buttons land at
            ' 4300·ScrRate.
            CmdDo.Top = Text14.Top + 3000 * ScrRate
            CmdDo.Left = 0
            CmdDo.Width = (4800) * ScrRate2
            CmdDo.Height = (400) * ScrRate
            CmdDo.Text = "修改好後請點此一下或 按 PageDown 鍵 !"
            CmdEnd.Visible = True
            CmdEnd.Top = Text14.Top + 3000 * ScrRate
            CmdEnd.Left = (4800) * ScrRate2
            CmdEnd.Width = (4800) * ScrRate2
            CmdEnd.Height = (400) * ScrRate
            CmdEnd.Text = "如要結束, 請於此點一下 !!"
            ' Focus starts on the first term box, Text10.
            Text10.Focus()
         Else
            'PRTFORM = "PIMEAGW" Or PRTFORM = "QTCATALOG"
            ControlHide()
            ' For PIMEAGW and QTCATALOG the other controls are hidden and only the convert and end
            ' buttons remain. Me.Top was set to 0 at the start, so the buttons sit at
            ' 3000·ScrRate.
            CmdDo.Visible = True
            CmdDo.Top = Me.Top + ScrRate * 3000
            CmdDo.Left = Me.Left
            CmdDo.Width = ScrRate2 * 4800
            CmdDo.Height = ScrRate * 400
            CmdDo.Text = "請點此一下  [轉檔] !"
            CmdEnd.Visible = True
            CmdEnd.Top = Me.Top + ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 400
            CmdEnd.Text = "如要結束, 請於此點一下 !!"
         End If
      End If
      If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
         If ReportTurn = 3 Then
         End If
      End If
      '-------------------------------
   End Sub
End Class
