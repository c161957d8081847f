' Resets a fixed-name P/I database for packing-list entry, then opens the P/I record table for
' display. DelePI20171117Pkg deletes leftover numbered copies of that P/I and checks that the P/I
' file exists with more than 12 rows. It then clears every packing quantity and PK/BQ pair on each
' row and hands over to CallPiQtRcdFile. CallPiQtRcdFile opens PIRECORD.MDB through the shared
' TempConn or its own Conn2, and may first run PiRcOldToNew, which keeps the old file as a backup
' and copies each distinct PINUMBER into a new one. Form-level recordsets with their RsOpNN flags
' carry state between the methods, and DontDoNow decides whether display goes ahead.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 6 in CallPiQtRcdFile just before PiQtRcdShow runs; nothing else here reads it.
    ''' </summary>
    Dim ShowColum As Double

    Sub DelePI20171117Pkg()
        DbsName = OPKDIR & "1PI20171117.MDB"
        ' Dir returns an empty string when the file is absent, so a non-empty result means the
        ' file exists.
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Mdb29 = DbsName & ";"
            SqlString29 = "TABLE1"
            Conn29 = New ADODB.Connection
            Rs29 = New ADODB.Recordset
            ' The connection and recordset are opened and closed again before the delete, and
            ' RsOp29 ends up empty.
            Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs29.CursorLocation = 2
            Rs29.Index = "ITMREC"
            ' ADO arguments: keyset cursor (1), optimistic locking (3), table-direct command
            ' (512). Together with the server cursor set above, these let Index be used on the
            ' table.
            Rs29.Open(SqlString29, Conn29, 1, 3, 512)
            RsOp29 = "Y"
            Rs29.Close()
            Rs29 = Nothing
            RsOp29 = ""
            Conn29.Close()
            Conn29 = Nothing

            My.Computer.FileSystem.DeleteFile(DbsName)
        End If

        DbsName = OPKDIR & "2PI20171117.MDB"
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If

        DbsName = OPKDIR & "3PI20171117.MDB"
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            Kill(DbsName)
        End If

        DbsName = OPIDIR & "PI20171117.MDB"
        ' If the P/I file is missing, nothing is reset. The user gets an explanatory label and a
        ' CmdEnd button, placed relative to the form and scaled by ScrRate and ScrRate2.
        If Trim(Dir(DbsName, FileAttribute.Normal)) = "" Then
            LblExp20.Visible = True
            LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 1000
            LblExp20.Left = Me.Left + ScrRate2 * 500

            LblExp20.Text = "要打裝箱單必須要有P/I, 我們發現系統中沒有 PI20171117 這張 P/I 或者你的 P/I 資料筆數不夠 !!" & vbCrLf & vbCrLf _
                & "現在請你回到主畫面點選" & vbCrLf & vbCrLf _
                & "[如果你是要打一張新的官式發票[P/I],或報價單, 請將滑鼠移到我這裏點一下 !!]" & vbCrLf & vbCrLf _
                & "由系統教你去建立 PI20171117 這張P/I, 並輸入 25 筆資料 ! 謝謝您 !!" & vbCrLf

            CmdEnd.Visible = True
            CmdEnd.Top = Me.Top + ScrRate * 5000
            CmdEnd.Left = Me.Left + ScrRate * 500
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 8500
            CmdEnd.Text = "現在請您點我下回到主畫面"
        Else
            PINO = "PI20171117"
            ' Runs before the P/I file is opened on Conn11 below.
            AdoPiFile()

            Mdb11 = OPIDIR & PINO & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs11.CursorLocation = 2
            Rs11.Open(SqlString11, Conn11, 1, 3, 512)
            RsOp11 = "Y"

            ' The row threshold is exclusive: with 12 rows the same message appears and the method
            ' exits; with 13 rows the reset proceeds.
            If Rs11.RecordCount <= 12 Then      ' 錯誤訊息改成沒有12筆以上的發票資料 !!

                LblExp20.Visible = True
                LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 1000
                LblExp20.Left = Me.Left + ScrRate2 * 500

                LblExp20.Text = "要打裝箱單必須要有P/I, 我們發現系統中沒有 PI20171117 這張 P/I 或者你的 P/I 資料筆數不夠 !!" & vbCrLf & vbCrLf _
                    & "現在請你回到主畫面點選" & vbCrLf & vbCrLf _
                    & "[如果你是要打一張新的官式發票[P/I],或報價單, 請將滑鼠移到我這裏點一下 !!]" & vbCrLf & vbCrLf _
                    & "由系統教你去建立 PI20171117 這張P/I, 並輸入 25 筆資料 ! 謝謝您 !!" & vbCrLf

                CmdEnd.Visible = True
                CmdEnd.Top = Me.Top + ScrRate * 5000
                CmdEnd.Left = Me.Left + ScrRate * 500
                CmdEnd.Height = ScrRate * 600
                CmdEnd.Width = ScrRate2 * 8500
                CmdEnd.Text = "現在請您點我下回到主畫面"
                Rs11.Close()
                Conn11.Close()
                ' RsOp11 is set back to "N" to mark the recordset closed before leaving early.
                RsOp11 = "N"
                Exit Sub
            End If

            ' The data is refreshed, then the ITMREC index is set, so the loop visits rows in that
            ' index order starting from the first.
            Rs11.Requery()
            Rs11.Index = "ITMREC"
            Rs11.MoveFirst()

            ' Each row gets its four quantity fields set to 0, all twenty PK fields set to an
            ' empty string and all twenty BQ fields set to 0, and is saved with its own Update.
            Do While Not Rs11.EOF
                Rs11.Fields("PSHQTY").Value = 0
                Rs11.Fields("TSHQTY").Value = 0
                Rs11.Fields("PARQTY").Value = 0
                Rs11.Fields("TARQTY").Value = 0
                Rs11.Fields("PK01").Value = ""
                Rs11.Fields("BQ01").Value = 0
                Rs11.Fields("PK02").Value = ""
                Rs11.Fields("BQ02").Value = 0
                Rs11.Fields("PK03").Value = ""
                Rs11.Fields("BQ03").Value = 0
                Rs11.Fields("PK04").Value = ""
                Rs11.Fields("BQ04").Value = 0
                Rs11.Fields("PK05").Value = ""
                Rs11.Fields("BQ05").Value = 0
                Rs11.Fields("PK06").Value = ""
                Rs11.Fields("BQ06").Value = 0
                Rs11.Fields("PK07").Value = ""
                Rs11.Fields("BQ07").Value = 0
                Rs11.Fields("PK08").Value = ""
                Rs11.Fields("BQ08").Value = 0
                Rs11.Fields("PK09").Value = ""
                Rs11.Fields("BQ09").Value = 0
                Rs11.Fields("PK10").Value = ""
                Rs11.Fields("BQ10").Value = 0
                Rs11.Fields("PK11").Value = ""
                Rs11.Fields("BQ11").Value = 0
                Rs11.Fields("PK12").Value = ""
                Rs11.Fields("BQ12").Value = 0
                Rs11.Fields("PK13").Value = ""
                Rs11.Fields("BQ13").Value = 0
                Rs11.Fields("PK14").Value = ""
                Rs11.Fields("BQ14").Value = 0
                Rs11.Fields("PK15").Value = ""
                Rs11.Fields("BQ15").Value = 0
                Rs11.Fields("PK16").Value = ""
                Rs11.Fields("BQ16").Value = 0
                Rs11.Fields("PK17").Value = ""
                Rs11.Fields("BQ17").Value = 0
                Rs11.Fields("PK18").Value = ""
                Rs11.Fields("BQ18").Value = 0
                Rs11.Fields("PK19").Value = ""
                Rs11.Fields("BQ19").Value = 0
                Rs11.Fields("PK20").Value = ""
                Rs11.Fields("BQ20").Value = 0
                Rs11.Update()
                Rs11.MoveNext()
            Loop

            Rs11.Close()
            Conn11.Close()
            RsOp11 = "N"

            ' Reached only when the P/I exists and has more than 12 rows, after every row has been
            ' cleared.
            CallPiQtRcdFile()
        End If
    End Sub  '// end of DelePI20171117Pkg()

    ''' <summary>
    ''' Converts PIRECORD.MDB to a new file layout, copying one record per distinct PINUMBER from
    ''' the renamed old file.
    ''' </summary>
    Sub PiRcOldToNew()

        ' '''''''''''''''''''''''''''
        ' 進行官方發票檔案欄位的更改 !!
        ' '''''''''''''''''''''''''''
        ' CALL PIRECORD TABLE TO ADD RECORDS AND TO INCLUDE MORE FIELDS INTO PIRECORD TABLE !!
        ' '''''''''''''''''''''''''''''''''''''
        ' 先查出總共有多少筆需要更多PIRECORD

        ' 要先把舊檔案名稱改名 !! PIRECORD.MDB -> PIRECORDOLD.MDB
        If Trim(Dir(OperDir & "PIRECORDOLD2.MDB", FileAttribute.Normal)) <> "" Then
            ' The rename chain keeps two backups: PIRECORDOLD2 is dropped, PIRECORDOLD becomes
            ' PIRECORDOLD2, and the current file becomes PIRECORDOLD. This order lets each rename
            ' find its target name free.
            Kill(OperDir & "PIRECORDOLD2.MDB")
        End If

        If Trim(Dir(OperDir & "PIRECORDOLD.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORDOLD.MDB", "PIRECORDOLD2.MDB")
        End If

        If Trim(Dir(OperDir & "PIRECORD.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORD.MDB", "PIRECORDOLD.MDB")
        End If

        ' PIRECORD.MDB must exist after this call, because Conn18 opens it straight away as the
        ' copy target.
        AdoPiRcFile()

        ' ADO NEW TARGET PIRECORD
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = OperDir & "PIRECORD.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = 2
        Rs18.Index = "PINUMBER"
        Rs18.Open(SqlString18, Conn18, 1, 3, 512)
        RsOp18 = "Y"

        ' ADO RSOURCE PIRECORD
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIRECORDOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = 2
        Rs15.Index = "PINUMBER"
        Rs15.Open(SqlString15, Conn15, 1, 3, 512)
        RsOp15 = "Y"

        ' TfrTrec is the source row count and is shown in the progress text.
        TfrTrec = Rs15.RecordCount      ' 總共需要搬的筆數有單子數 !!
        ' With no source rows nothing is copied; both files are closed either way.
        If TfrTrec > 0 Then     ' 有資料才要做 !!!

            ' 再來，一筆一筆的搬 !!
            ' 進行資料的匯入工作 !!
            Rs15.Requery()        '更新RECORDSET的資料
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()

            ' 1-based counter for the progress text; with 3 source rows the caption shows 1, 2 and
            ' 3 of 3.
            NowTfrRec = 1

            Do While Not Rs15.EOF   '// MOVE RECORD BY RECORD FROM SORCE TO TARGET ! ! !

                ' Sets the form's own Text (its caption) to report progress for each record.
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"

                NPINO = Trim(Rs15.Fields("PINUMBER").Value)

                ' NOW TO SEE THE NPINO ARE ALREADY EXIST ! !
                Rs18.Requery()
                ' SET NO DUPLICATE INDEX , MAGIC !SEEK NOT ENDOF
                Rs18.Index = "PINUMBER"
                ' Seek on the PINUMBER index leaves the target at EOF when no match exists. A
                ' source PINUMBER that is already in the target is therefore skipped: source
                ' values A, A, B produce target rows A and B only.
                Rs18.Seek(NPINO)  ' CHECK WETHER NPINO EXIST ? !

                If Rs18.EOF = True Then
                    ' NPINO NOT EXIST, MUST RECORD IT !
                    If Rs18.EOF Then
                        Rs18.AddNew()   ' STSRT TO ADD A NEW RECORD TO TARGET !!
                        For As11 As Integer = 0 To Rs18.Fields.Count - 1
                            ' Type 202 is ADO's variable-length Unicode string type. Those fields
                            ' start as an empty string and all other fields as 0, so the first
                            ' Update saves a row with no empty values.
                            If Rs18.Fields(As11).Type = 202 Then
                                Rs18.Fields(As11).Value = ""
                            Else
                                Rs18.Fields(As11).Value = 0
                            End If
                        Next
                        Rs18.Update()   ' UPDATE THIS SET " " BLANK VALUES NEW NEW RECORD !
                        ' 更新新加欄得值 DEFAULT VALUES
                        PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        Rs18.Update()  ' UPDATE THIS RECORD AFTER UPDATE ALL NEED FIELDS INCLUDE PUTS !
                    End If
                End If

                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1

            Loop
        End If

        ' Both recordsets and connections are closed and their flags reset whether or not any rows
        ' were copied.
        Rs15.Close()
        Rs15 = Nothing
        RsOp15 = "N"
        Conn15.Close()
        Conn15 = Nothing

        Rs18.Close()
        Rs18 = Nothing
        RsOp18 = "N"
        Conn18.Close()
        Conn18 = Nothing
    End Sub    ' // END OF PiRcOldToNew()

    ''' <summary>
    ''' Opens the P/I record table into Rs2 and starts PiQtRcdShow, or shows a CmdEnd button when
    ''' the table is empty or the user postpones the conversion.
    ''' </summary>
    Sub CallPiQtRcdFile()

        ' In these modes the table is opened on the shared TempConn after CheckDbConnecting.
        ' AdoPiRcFile runs only when PIRECORD.MDB is missing.
        If GoVer = "LOCAL" Or GoVer = "AZURE" Then
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                AdoPiRcFile()
            End If
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp2 = "Y"
        Else

            AdoPiRcFile()
            ' DontDoNow is assigned only inside this branch, so in every other path the value left
            ' from earlier use decides what follows.
            If PiRcChange = "Y" Then
                ' For case types ENT and PRO the conversion runs without asking; other case types
                ' get a Yes/No prompt, and No defers the conversion.
                If CaseType <> "ENT" And CaseType <> "PRO" Then
                    MsgResponse = MsgBox("系統要修改官票記錄的結構, 請其他工作站跳出系統 ! 需要比較長的時間, 是否現在做 !!", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.No Then
                        DontDoNow = "Y"
                    Else
                        DontDoNow = "N"
                        PiRcOldToNew()
                    End If
                Else

                    DontDoNow = "N"
                    PiRcOldToNew()
                End If
            End If

            If DontDoNow <> "Y" Then

                AdoPiRcFile()

                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2.CursorLocation = 2
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, 1, 3, 512)
                RsOp2 = "Y"
            End If
        End If

        ' DontDoNow equal to "Y" means the user chose to postpone, so the display is skipped and
        ' only the closing button is shown.
        If DontDoNow <> "Y" Then

            TxtR1Show = "ODQTRCD"
            Para2 = "ODQTRCD"
            ShowColum = 6
            BeginShow = "Y"

            ' MoveFirst on an empty recordset raises ADO error 3021 and jumps to L0. Without an
            ' error, execution simply falls through to L0 with Err.Number at 0.
            On Error GoTo L0

            Rs2.MoveFirst()

L0:

            If Err.Number = 3021 Then
                Rs2.Close()
                ' Only the connection this method opened itself is closed; the shared TempConn
                ' used in LOCAL and AZURE modes stays open.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn2.Close()
                End If
                CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 1000
                CmdEnd.Left = ScrRate2 * 1000
                CmdEnd.Height = ScrRate * 800
                CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
                Exit Sub
            Else


                ' Both branches call PiQtRcdShow; tutor status "Y" or "X" additionally sets
                ' ShowOrNo01 to "1" first.
                If TutorStatus = "Y" Or TutorStatus = "X" Then

                    ShowOrNo01 = "1"

                    Call PiQtRcdShow()
                Else

                    Call PiQtRcdShow()
                End If
            End If
        Else

            ' Reached when the user answered No to the conversion prompt, or when DontDoNow was
            ' already "Y".
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3500
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"

        End If

    End Sub ' // end of CallPiQtRcdFile()

End Class
