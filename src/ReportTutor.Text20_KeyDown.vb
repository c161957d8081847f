' Handles keyboard navigation across a column of numbered text boxes on the report form, and opens
' the PI or QT record table chosen by Para before showing it. The KeyDown handler keeps the
' current field index in T1, which runs 0 to 39, and builds the next control's name from it. When
' the user leaves the last field, or presses PageDown, it checks three numeric fields and then
' either warns or sets AMDKIND. CallPiQtRcdFile opens Rs2 either on its own Jet connection or on
' TempConn. It then hands control to an input routine or to the record display.
Imports ADODB
Imports System.Data.SqlClient
Imports JRO
Imports JRO.JetEngine
Imports ADOX
Imports excel = Microsoft.Office.Interop.Excel
Imports ACCESS = Microsoft.Office.Interop.Access
Imports Microsoft.Office.Interop
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.CustomerMdl


Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds "Y" when any of Text222, Text223 or Text224 has non-blank, non-numeric text, and "N"
    ''' otherwise.
    ''' </summary>
    Dim ChkNumeric2 As Object

    ''' <summary>
    ''' T1 is the index of the field in focus. The target control's name is "Text2" followed by that
    ''' index, so index 5 gives Text25 and index 12 gives Text212.
    ''' </summary>
    Private Sub Text20_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles _
        Text20.KeyDown,
        Text21.KeyDown,
        Text22.KeyDown,
        Text23.KeyDown,
        Text24.KeyDown,
        Text25.KeyDown,
        Text26.KeyDown,
        Text27.KeyDown,
        Text28.KeyDown,
        Text29.KeyDown,
        Text210.KeyDown,
        Text211.KeyDown,
        Text212.KeyDown,
        Text213.KeyDown,
        Text214.KeyDown,
        Text215.KeyDown,
        Text216.KeyDown,
        Text217.KeyDown,
        Text218.KeyDown,
        Text219.KeyDown,
        Text220.KeyDown,
        Text221.KeyDown,
        Text222.KeyDown,
        Text223.KeyDown,
        Text224.KeyDown,
        Text225.KeyDown,
        Text226.KeyDown,
        Text227.KeyDown,
        Text228.KeyDown,
        Text229.KeyDown,
        Text230.KeyDown,
        Text231.KeyDown,
        Text232.KeyDown,
        Text233.KeyDown,
        Text234.KeyDown,
        Text235.KeyDown,
        Text236.KeyDown,
        Text237.KeyDown,
        Text238.KeyDown,
        Text239.KeyDown,
        Text240.KeyDown,
        Text241.KeyDown,
        Text242.KeyDown,
        Text243.KeyDown,
        Text244.KeyDown,
        Text245.KeyDown,
        Text246.KeyDown,
        Text247.KeyDown,
        Text248.KeyDown,
        Text249.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            ' Enter moves down one field until index 39 (Text239). Enter on Text239 validates
            ' instead of moving.
            If T1 < 39 Then
                Controls("Text2" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                ' Blank fields pass. Only text that is present and not numeric sets the flag, and
                ' the first failing field stops the remaining checks.
                If Not IsNumeric(Text222.Text) And Trim(Text222.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Text223.Text) And Trim(Text223.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        If Not IsNumeric(Text224.Text) And Trim(Text224.Text) <> "" Then
                            ChkNumeric2 = "Y"
                        Else
                            ChkNumeric2 = "N"
                        End If
                    End If
                End If
                If ChkNumeric2 = "Y" Then
                    ' Shows a warning and sends the user back to the first field. AMDKIND is left
                    ' unchanged.
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text20.Focus()
                    T1 = 0
                Else
                    ' On success, AMDKIND is set to "3" and focus returns to Text20 with T1 reset,
                    ' so the handler and focus stay in step.
                    AMDKIND = "3"
                    Text20.Focus()
                    T1 = 0
                End If
            End If
        End If
        If e.KeyCode = Keys.Up Then
            ' At index 0, Up stays on Text20 rather than building a name for index -1.
            If T1 > 0 Then
                Controls("Text2" & (T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text20.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            ' At index 39, Down stays on Text239. For example, T1 = 39 keeps focus on Text239, and
            ' indexes 40 and above are never reached by navigation.
            If T1 < 39 Then
                Controls("Text2" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text239.Focus()
                T1 = 39
            End If
        End If
        ' PageDown runs the same validation as Enter on the last field, but from any position.
        If e.KeyCode = Keys.PageDown Then
            If Not IsNumeric(Text222.Text) And Trim(Text222.Text) <> "" Then
                ChkNumeric2 = "Y"
            Else
                If Not IsNumeric(Text223.Text) And Trim(Text223.Text) <> "" Then
                    ChkNumeric2 = "Y"
                Else
                    If Not IsNumeric(Text224.Text) And Trim(Text224.Text) <> "" Then
                        ChkNumeric2 = "Y"
                    Else
                        ChkNumeric2 = "N"
                    End If
                End If
            End If
            If ChkNumeric2 = "Y" Then
                MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                Text20.Focus()
                T1 = 0
            Else
                AMDKIND = "3"
                Text20.Focus()
                T1 = 0
            End If
        End If
    End Sub

    Sub CallPiQtRcdFile()
        ' Outside LOCAL and AZURE, the handler builds the record file and opens a private Jet
        ' connection, Conn2. Mdb2 ends with ";", so the string reads "Data Source=...PIRECORD.MDB;
        ' Jet OLEDB:Database Password=...".
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or _
               Para = "PIPRC" Or Para = "PIPKGS" Then
                Call AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or _
               Para = "QTPRC" Then
                Call AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"
            End If
            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
                Call AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
            End If

            Conn2 = New ADODB.Connection
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" _
                                   & PSWD & ";")
            Rs2 = New ADODB.Recordset
            ' A server-side cursor with adCmdTableDirect is what allows Index to be set, so the
            ' PINUMBER index applies when the table opens.
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' RsOp2 = "Y" records that Rs2 is open.
            RsOp2 = "Y"
        Else
            If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or _
               Para = "PIPRC" Or Para = "PIPKGS" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' Dir returns "" when the file does not exist, so the builder runs only for a
                ' missing file.
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    Call AdoPiRcFile()
                End If
            End If
            If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or _
               Para = "QTPRC" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"
                If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                    Call AdoQtrcFile()
                End If
            End If
            If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            End If
            Me.Text = "系統開擋案 1"
            ' Rs2 is opened on TempConn instead of Conn2, so CheckDbConnecting must run first.
            Call CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Add modes (QTAD, ODAD) go straight to number input without checking whether records
        ' exist.
        If Para = "QTAD" Or Para = "ODAD" Then
            Call InputPiQtNoCstm()
        Else
            ' A successful MoveFirst also falls through to L0 with Err.Number 0, which takes the
            ' display branch.
            On Error GoTo L0
            Rs2.MoveFirst()
L0:
            ' Error 3021 means the table has no current record, so it is empty. Conn2 is closed
            ' only in the branch that opened it.
            If Err.Number = 3021 Then
                Rs2.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn2.Close()
                End If
                CmdEnd.Visible = True
                ' The button's size and position scale with ScrRate and ScrRate2. With both at 1,
                ' it sits at 1000/1000 and is 7600 wide by 800 high.
                CmdEnd.Top = (ScrRate * 1000)
                CmdEnd.Left = (ScrRate2 * 1000)
                CmdEnd.Height = (ScrRate * 800)
                CmdEnd.Width = (ScrRate2 * 7600)
                CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
            Else
                ' These values set the display mode that PiQtRcdShow uses to list the records.
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                ShowOrNo01 = "1"
                Call PiQtRcdShow()
            End If
        End If
    End Sub

End Class
