' Runs when the print/send button is clicked. For the ODPRNT print format it opens Rs1, Rs8 and
' Rs6, returns to CMBALL when Rs1 is empty, and otherwise turns the order lines in Rs1 into one
' Rs6 row per SFCTY code. The lines are walked in SFCTY order and BEODRQ times SCST is summed for
' each code. Each total is written to the Rs6 row keyed by that code, with the name and SCSTDLR
' looked up in Rs8 by CODE. Remark columns come from the code's own Rs8 row, or else from the
' GENERAL remarks loaded into Text7 before the loop. ExpTableStru.MFA, SAMT, LASTFG and LASTDO
' carry the open group from one loop pass to the next, and OdRcdChk runs once Rs6 is filled.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Private Sub CmdPrtSend_Click(sender As Object, e As MouseEventArgs)
        Call ControlHide()
        ' All of the recordset work below happens only for the ODPRNT format.
        If ExpTableStru.PRTFORM = "ODPRNT" Then
            Call OpenRs1()
            Call OpenRs8()
            Call OpenRs6()
            ' With no order lines there is nothing to print, so the recordsets and Conn1 are
            ' closed and the form hands control back to CMBALL before any Rs6 writing starts.
            If Rs1.RecordCount = 0 Then
                MsgBox("這張 物料訂單 沒有任何一筆資料 ! 無單可印 !!!")
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"    '**表示 recoedset尚未開啟 **
                CloseRsConn()

                '===開啟列印格式畫面
                Close()
                CMBALL.Show()
                Exit Sub
            End If

            '****正常 ***********************************
            If ExpTableStru.MPUMK = "" Then
                ' When MPUMK is blank, ITMREC is renumbered 1..N in ITMREC index order. For
                ' example, with 3 rows the last row gets 3, the middle row 2 and the first row 1.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                '****對第一筆資料加入頁次*************************
                PIRECNO = Rs1.RecordCount

                If PIRECNO > 0 Then
                    ' The walk goes backwards from the last row with a counter that starts at
                    ' RecordCount, so the first row ends at 1. BOF stops the loop after the first
                    ' row has been saved.
                    Rs1.MoveLast()
                    While Rs1.BOF = False
                        Rs1("ITMREC").Value = PIRECNO
                        Rs1.Update()
                        Rs1.MovePrevious()
                        PIRECNO = PIRECNO - 1
                    End While
                    ' Requery picks up the new numbers before the switch to the SFCTY index that
                    ' the grouping loop below relies on.
                    Rs1.Requery()
                    Rs1.Index = "SFCTY"
                End If
            End If


            '***如果要將所有資料以一整筆一起列印,修改'OdData.Grid'12.32行
            If ExpTableStru.MPUMK <> "P" Or OptAcnt2.Checked = True Or Trim(Text5(5).Text) <> "" Then     '轉為 廠商彙總 要將廠別合併
                ' FA holds the code used by the final flush, NewFA holds the current row's code
                ' (or the marker LAST), LASTFG tracks end of data (N, then X, then Y), and SAMT is
                ' the running amount of the open group.
                Dim FA As Object
                Dim LASTFG As Object
                Dim NewFA As Object
                Dim SAMT As Object
                '***先取 備註資料 , 事後再更新資料 !!!
                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                    ' The GENERAL remarks are loaded into Text7(1..21) first because inside the
                    ' loop they are the fallback when a code has no Rs8 row. A null column becomes
                    ' an empty string, and a missing GENERAL row clears all 21 boxes.
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                    If Rs8.EOF = False Then
                        For II = 1 To 21
                            OMK = "RMK" & Format(II, "00")
                            If IsDBNull(Rs8(OMK).Value) = False Then
                                Text7(II).Text = Rs8(OMK).Value
                            Else
                                Text7(II).Text = ""
                            End If
                        Next II
                    Else
                        For II = 1 To 21
                            Text7(II).Text = ""
                        Next II

                    End If
                End If

                '****必須操作該檔案的 第一筆資料
                Rs1.Requery()
                Rs1.Index = "SFCTY"
                Rs1.MoveLast()
                ' LASTFG becomes X the first time the look-ahead below hits EOF and Y after that,
                ' which gives the last row an extra pass for the final flush.
                LASTFG = "N"
                Rs1.MoveFirst()

                ' The open group starts with the first row's trimmed SFCTY. A blank code stays
                ' blank and is stored in Rs6 under ZZZZZZZZ.
                If Trim(Rs1("SFCTY").Value) <> "" Then
                    ExpTableStru.MFA = Trim(Rs1("SFCTY").Value)
                Else
                    ExpTableStru.MFA = ""
                End If
                SAMT = 0
                FA = ""
                While Rs1.EOF = False

                    If Trim(Rs1("SFCTY").Value) <> "" Then
                        NewFA = Trim(Rs1("SFCTY").Value)
                    Else
                        NewFA = ""
                    End If

                    ' The code looks one row ahead to detect the end of data, then steps back so
                    ' the current row is the one processed.
                    Rs1.MoveNext()
                    If Rs1.EOF = True Then
                        If LASTFG = "N" Then
                            LASTFG = "X"
                        Else
                            LASTFG = "Y"
                        End If
                    End If
                    Rs1.MovePrevious()
                    If LASTFG <> "Y" Then
                        LASTDO = "N"
                        ' A row of the open code adds BEODRQ × SCST to SAMT; for example, 10 × 2.5
                        ' adds 25. A row of a new code steps back one row, so the MoveNext at the
                        ' bottom of the loop lands on it again, and it is counted on the next pass
                        ' after the old group is flushed.
                        If Trim(Rs1("SFCTY").Value) = ExpTableStru.MFA Then
                            SAMT = SAMT + (Rs1("BEODRQ").Value * Rs1("SCST").Value)
                        Else
                            Rs1.MovePrevious()
                        End If
                    Else
                        ' When LASTFG is Y the last row is seen a second time. If LASTDO is N, the
                        ' last row opened a group of its own, so it is added here and NewFA
                        ' becomes LAST, which forces the flush below. If LASTDO is Y, the row was
                        ' already added, and FA takes its code for the Else flush.
                        If LASTDO = "N" Then
                            If Trim(Rs1("SFCTY").Value) = ExpTableStru.MFA Then
                                SAMT = SAMT + (Rs1("BEODRQ").Value * Rs1("SCST").Value)
                                '***現在較新的轉換為舊廠商資料

                                NewFA = "LAST"
                            End If
                        Else
                            FA = NewFA '***存為新廠商 ***
                        End If
                    End If

                    If LASTDO = "N" Then
                        ' A change of code flushes the finished group: SAMT is written to MFA's
                        ' Rs6 row, then MFA moves to NewFA and SAMT restarts at 0.
                        If ExpTableStru.MFA <> NewFA Then
                            '*****寫入資料庫***********************
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                FASNME = Rs8("SNME").Value
                                ' A null SCSTDLR marks an incomplete Rs8 row. Each null column is
                                ' filled with an empty string for type 202 (adVarWChar) or 0 for
                                ' any other type, and saved with Update, before SCSTDLR is read.
                                If IsDBNull(Rs8("SCSTDLR").Value) = True Then
                                    '********第一筆資料
                                    For Lti = 0 To Rs8.Fields.Count() - 1
                                        If IsDBNull(Rs8(Lti).Value) = True Then  '***代表為空值需填入公式
                                            If Rs8.Fields(Lti).Type = 202 Then  '***字型資料
                                                Rs8(Lti).Value = ""
                                            Else
                                                Rs8(Lti).Value = 0
                                            End If
                                            Rs8.Update()
                                        End If
                                    Next
                                    SFADLR = Rs8("SCSTDLR").Value
                                Else
                                    SFADLR = Rs8("SCSTDLR").Value
                                End If
                            Else
                                    ' A code with no Rs8 row gets a blank name and a blank
                                    ' SCSTDLR.
                                    FASNME = ""
                                    SFADLR = ""
                            End If

                            ' All blank codes share the Rs6 row keyed ZZZZZZZZ.
                            If Trim(ExpTableStru.MFA) <> "" Then
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                            Else
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek("ZZZZZZZZ", SeekEnum.adSeekFirstEQ)
                            End If

                            If Rs6.EOF = True Then   '****這一個廠商尚未存入過建料表中
                                ' A new Rs6 row has every column set to an empty string or 0 first
                                ' so that no field stays null. Then the key, name, SAMT total,
                                ' PINUMBER from PINO and SCSTDLR are filled in.
                                Rs6.AddNew()
                                For MI = 0 To Rs6.Fields.Count() - 1
                                    If Rs6.Fields(MI).Type = 202 Then   '***字型資料
                                        Rs6(MI).Value = ""
                                    Else
                                        Rs6(MI).Value = 0
                                    End If
                                Next MI
                                If Trim(ExpTableStru.MFA) <> "" Then
                                    Rs6("CODE").Value = ExpTableStru.MFA
                                Else
                                    Rs6("CODE").Value = "ZZZZZZZZ"
                                End If

                                Rs6("SNME").Value = FASNME
                                Rs6("ODRAMT").Value = SAMT
                                Rs6("PINUMBER").Value = ExpTableStru.PINO
                                Rs6("SCSTDLR").Value = SFADLR
                                ' Only the NTU case also stores PPINO in ODRNBR.
                                If CaseType = "NTU" Then    '***多增加一個PPINO
                                    Rs6("ODRNBR").Value = PPINO
                                End If
                                Rs6.Update()
                                ' Each of RMK01..RMK21 is copied from the code's own Rs8 row when
                                ' one exists, otherwise from the GENERAL values held in Text7.
                                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "CODE"
                                    Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                    If Rs8.EOF = False Then
                                        For II = 1 To 21
                                            OMK = "RMK" & Format(II, "00")
                                            Rs6(OMK).Value = Rs8(OMK).Value
                                        Next II
                                    Else
                                        For II = 1 To 21
                                            OMK = "RMK" & Format(II, "00")
                                            Rs6(OMK).Value = Text7(II).Text
                                        Next II
                                    End If
                                End If
                                ' Every Rs6 row written by this method gets CHOS2 set to *.
                                Rs6("CHOS2").Value = "*"
                                Rs6.Update()

                            Else
                                ' For an existing Rs6 row, nulls are replaced by an empty string
                                ' or 0 and saved first. Then the name, total and PINUMBER are
                                ' overwritten, but SCSTDLR is set only when it is blank, so a
                                ' stored value is kept.
                                For Zi = 0 To Rs6.Fields.Count() - 1
                                    If IsDBNull(Rs6.Fields(Zi).Value) = True Then
                                        If Rs6.Fields(Zi).Type = 202 Then   '***字型資料
                                            Rs6(Zi).Value = ""
                                        Else
                                            Rs6(Zi).Value = 0
                                        End If

                                    End If

                                Next Zi
                                Rs6.Update()
                                Rs6("SNME").Value = FASNME
                                Rs6("ODRAMT").Value = SAMT
                                Rs6("PINUMBER").Value = ExpTableStru.PINO
                                If Trim(Rs6("SCSTDLR").Value) = "" Then
                                    Rs6("SCSTDLR").Value = SFADLR
                                End If
                                If CaseType = "NTU" Then
                                    Rs6("ODRNBR").Value = PPINO
                                End If
                                Rs6.Update()
                                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "CODE"
                                    Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                    If Rs8.EOF = False Then
                                        For II = 1 To 21
                                            OMK = "RMK" & Format(II, "00")
                                            Rs6(OMK).Value = Rs8(OMK).Value
                                        Next II
                                    Else
                                        For II = 1 To 21
                                            OMK = "RMK" & Format(II, "00")
                                            Rs6(OMK).Value = Text7(II).Text
                                        Next II
                                    End If
                                End If
                                Rs6("CHOS2").Value = "*"
                                Rs6.Update()
                            End If
                            ' MFA takes the code of the row that triggered the flush; that row is
                            ' processed again on the next pass.
                            ExpTableStru.MFA = NewFA
                            SAMT = 0

                        End If
                    Else
                        ' This is the final flush for a last row that belonged to the open group.
                        ' FA holds its code, and the same Rs8 lookup and Rs6 insert or update as
                        ' above are done with SAMT.
                        ExpTableStru.MFA = FA
                        '*****寫入資料庫***********************
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            FASNME = Rs8("SNME").Value
                            If IsDBNull(Rs8("SCSTDLR").Value) = True Then
                                '********第一筆資料
                                For Lti = 0 To Rs8.Fields.Count() - 1
                                    If IsDBNull(Rs8(Lti).Value) = True Then  '***代表為空值需填入公式
                                        If Rs8.Fields(Lti).Type = 202 Then  '***字型資料
                                            Rs8(Lti).Value = ""
                                        Else
                                            Rs8(Lti).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next
                                SFADLR = Rs8("SCSTDLR").Value

                            Else
                                SFADLR = Rs8("SCSTDLR").Value
                            End If
                        Else
                                FASNME = ""
                                SFADLR = ""
                        End If

                        If Trim(ExpTableStru.MFA) <> "" Then
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)

                        Else
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek("ZZZZZZZZ", SeekEnum.adSeekFirstEQ)

                        End If

                        If Rs6.EOF = True Then
                            Rs6.AddNew()
                            For MI = 0 To Rs6.Fields.Count() - 1
                                If Rs6.Fields(MI).Type = 202 Then   '***字型資料
                                    Rs6(MI).Value = ""
                                Else
                                    Rs6(MI).Value = 0
                                End If
                            Next MI


                            If Trim(ExpTableStru.MFA) <> "" Then
                                Rs6("CODE").Value = ExpTableStru.MFA
                            Else
                                Rs6("CODE").Value = "ZZZZZZZZ"
                            End If
                            Rs6("SNME").Value = FASNME
                            Rs6("ODRAMT").Value = SAMT
                            Rs6("PINUMBER").Value = ExpTableStru.PINO
                            If Trim(Rs6("SCSTDLR").Value) = "" Then
                                Rs6("SCSTDLR").Value = SFADLR
                            End If
                            If CaseType = "NTU" Then
                                Rs6("ODRNBR").Value = PPINO
                            End If

                            Rs6.Update()
                            If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    For II = 1 To 21
                                        OMK = "RMK" & Format(II, "00")
                                        Rs6(OMK).Value = Rs8(OMK).Value
                                    Next II
                                Else
                                    For II = 1 To 21
                                        OMK = "RMK" & Format(II, "00")
                                        Rs6(OMK).Value = Text7(II).Text
                                    Next II
                                End If
                            End If
                            Rs6("CHOS2").Value = "*"
                            Rs6.Update()

                        Else
                            For Zi = 0 To Rs6.Fields.Count() - 1
                                If IsDBNull(Rs6.Fields(Zi).Value) = True Then
                                    If Rs6.Fields(Zi).Type = 202 Then   '***字型資料
                                        Rs6(Zi).Value = ""
                                    Else
                                        Rs6(Zi).Value = 0
                                    End If

                                End If

                            Next Zi
                            Rs6.Update()

                            Rs6("SNME").Value = FASNME
                            Rs6("ODRAMT").Value = SAMT
                            Rs6("PINUMBER").Value = ExpTableStru.PINO
                            If Trim(Rs6("SCSTDLR").Value) = "" Then
                                Rs6("SCSTDLR").Value = SFADLR
                            End If
                            If CaseType = "NTU" Then
                                Rs6("ODRNBR").Value = PPINO
                            End If

                            Rs6.Update()
                            If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    For II = 1 To 21
                                        OMK = "RMK" & Format(II, "00")
                                        Rs6(OMK).Value = Rs8(OMK).Value
                                    Next II
                                Else
                                    For II = 1 To 21
                                        OMK = "RMK" & Format(II, "00")
                                        Rs6(OMK).Value = Text7(II).Text
                                    Next II
                                End If
                            End If
                            Rs6("CHOS2").Value = "*"
                            Rs6.Update()
                        End If
                    End If


                    ' After the first EOF hit, LASTFG turns Y and the cursor moves on. Reaching
                    ' EOF means the last row is already summed, so LASTDO becomes Y and the cursor
                    ' steps back for one more pass that flushes it. Not reaching EOF means the
                    ' cursor had stepped back for a code change and now sits on the last row
                    ' again.
                    If LASTFG = "X" Then
                        LASTFG = "Y"
                        Rs1.MoveNext()
                        If Rs1.EOF = True Then
                            LASTDO = "Y"
                            Rs1.MovePrevious()
                        End If

                        '***最後一跳資料

                    Else
                        ' This is the normal advance; after the final Y pass it reaches EOF and
                        ' ends the loop.
                        Rs1.MoveNext()
                    End If
                End While
                ' This is called once every group has been written to Rs6.
                Call DeleteNoUseFcty()
            Else
                '****當單別為不是彙總時必須考慮要不要分頁 !!!
                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                    ' Without the summary, only the remarks are refreshed, and only when MFA
                    ' already has a row in Rs6. The GENERAL remarks are loaded into Text7 again to
                    ' act as the fallback.
                    Rs6.Requery()
                    Rs6.Index = "CODE"
                    Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Rs6.EOF = False Then
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        ' Here the fallback remarks in Text7 come from the GENERAL row.
                        Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            For II = 1 To 21
                                OMK = "RMK" & Format(II, "00")
                                If IsDBNull(Rs8(OMK).Value) = False Then
                                    Text7(II).Text = Rs8(OMK).Value
                                Else
                                    Text7(II).Text = ""
                                End If
                            Next II
                        Else
                            For II = 1 To 21
                                Text7(II).Text = ""
                            Next II
                        End If
                        ' Every Rs6 row with a non-blank CODE gets RMK01..RMK21 from its own Rs8
                        ' row or from Text7, CHOS2 set to *, and in the NTU case ODRNBR set to
                        ' PPINO.
                        Rs6.MoveFirst()
                        While Rs6.EOF = False
                            ExpTableStru.MFA = Trim(Rs6("CODE").Value)
                            If Trim(ExpTableStru.MFA) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                If Rs8.EOF = False Then
                                    For II = 1 To 21
                                        OMK = "RMK" & Format(II, "00")
                                        Rs6(OMK).Value = Rs8(OMK).Value
                                    Next II
                                Else
                                    For II = 1 To 21
                                        OMK = "RMK" & Format(II, "00")
                                        Rs6(OMK).Value = Text7(II).Text
                                    Next II
                                End If
                                Rs6("CHOS2").Value = "*"
                                If CaseType = "NTU" Then
                                    Rs6("ODRNBR").Value = PPINO
                                End If
                                Rs6.Update()
                                Rs6.Update()
                            End If
                            Rs6.MoveNext()
                        End While
                    End If
                End If

            End If

            ' Both the summary path and the remark-only path reach this check after Rs6 has been
            ' prepared.
            Call OdRcdChk()

        End If
        If ExpTableStru.PRTFORM = "ODMAIL" Then
        End If
    End Sub
End Class
