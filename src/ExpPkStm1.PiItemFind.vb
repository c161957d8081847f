' Finds one line item of a P/I order from the item keys typed on this packing form and loads it
' into the packing-entry controls. Both routines share the Rs5 recordset and reopen it through
' CallPiFileOnly only when the order number or folder changes. They then try the keys in a fixed
' order, each on its own index: the numeric serial in Text21, then Text22, Text23, Text24 and
' Text25. The search leaves a status code in CHK and the matched ITMREC in RECN, and a duplicate
' or a miss sends the user back through PiNbrChs. PiItemFind then fills package numbers, weights
' and measure and hands over to PkItemInput, while PiItemFind1st only proposes box counts from the
' quantity still to ship.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches the order named in Text20 for one item and, on a single match, fills the package
    ''' fields and calls PkItemInput. The search leaves CHK as a key tag followed by TWO or HAVE, or
    ''' as NOHAVE. The tags are RC for ITMREC, CS for CSREC, PN for NBR, ON for OURNBR, CN for PINBR
    ''' and FN for FCTYNBR. RECN gets the ITMREC of the first row found and is the only result of
    ''' the search used afterwards, so every path that finds a row sets it.
    ''' </summary>
    Sub PiItemFind()      '執行中, 輸入項目...的Validated事件處理(記憶體已全有P/INO中所有資料) 
        ' PINO is also quoted in the messages below, so it must hold the trimmed order number
        ' before any of them can appear.
        PINO = Trim(Text20.Text)     '同上, 但因要比對是否同一張, 故要先將空白去除
        ' Rs5 is reloaded only when the order number differs from OPINO or the folder differs from
        ' OPIDIR. Otherwise the rows already held in Rs5 are searched again, which saves reopening
        ' the PI file for every item typed on the same order.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' The open recordset is closed before CallPiFileOnly loads the PI file table again, so
            ' the old order's rows are released first.
            Rs5.Close()   '1.先把資料表關閉, 記憶體釋放(那些資料)
            ' Conn5 is closed only when GoVer is neither LOCAL nor AZURE. For those two values
            ' only the recordset is closed and the connection stays as it is.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close() '1.關掉資料庫的Connection
            OPIDIR = DEPTDIR   '公司部門編號做比對
            OPINO = PINO
            ' OPIDIR ends up holding DEPTDIR with the OPERATE\PI-FILE\ folder appended. This value
            ' replaces the plain DEPTDIR assigned two lines above.
            OPIDIR = DEPTDIR + "OPERATE\PI-FILE\"
            ' Loads the PI file table for the order now in PINO into Rs5. All searches below run
            ' on that recordset.
            Call CallPiFileOnly()       'PI檔案的Table
        End If
        ' An order with no rows shows a message quoting PINO and calls PiNbrChs so the user can
        ' choose the order and item again.
        If Rs5.RecordCount = 0 Then
            MsgBox("訂單 " + PINO + " 沒有任何一筆資料 !!")
            Call PiNbrChs()   'PI單號+項目序號(資料的挑選)
        End If
        ' Text21 is tried first and only when it holds a number. A blank box or one with letters
        ' skips straight to the maker-number chain in the outer Else.
        If Trim(Text21.Text) <> "" And IsNumeric(Text21.Text) Then    '客戶原始序號  要至少二筆才可.....
            ' Requery refreshes Rs5 before the index is switched, so the seek below starts on the
            ' current rows and not from a cursor left by an earlier search.
            Rs5.Requery()
            ' ItmOrCsRec decides what Text21 means: CSREC, the customer's original serial, or
            ' otherwise ITMREC, the order's own item serial. The same setting decides below which
            ' field the duplicate test reads and which CHK tag is set.
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' Text21 holds a number here; other text is treated as an empty box. The CSREC and ITMREC
            ' indexes are both sought with a Double key.
            Rs5.Seek(CDbl(Text21.Text))    '客戶原始序號 
            ' EOF right after the seek means no row carries that serial. The Else branch then
            ' falls back to the text keys, starting with Text22.
            If Not Rs5.EOF Then
                If ItmOrCsRec = "CSREC" Then
                    ' RECN always takes ITMREC, even when the search ran on CSREC, because the
                    ' final fetch looks the row up again on the ITMREC index.
                    RECN = Rs5.Fields("ITMREC").Value
                    ' The seek lands on the first row with the key, so stepping one row ahead in
                    ' index order shows whether a second row shares it. With two rows both at
                    ' CSREC 7 and Text21 = 7, the result is CSTWO. If the next row has CSREC 8, or
                    ' there is no next row, the result is CSHAVE.
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        ' Moves back so the cursor rests on the matched row again, as it was right
                        ' after the seek.
                        Rs5.MovePrevious()
                    Else
                        CHK = "CSHAVE"
                    End If
                Else
                    ' Same pattern on the ITMREC index. A second row with the same item serial
                    ' gives RCTWO, which is handled later as a data error that stops packing.
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If
                End If
            Else
                ' No row has the Text21 serial, so the text keys are tried in the order NBR,
                ' OURNBR, PINBR and FCTYNBR. A key is used only when its box is not blank, and a
                ' miss or a blank box moves on to the next key.
                If Trim(Text22.Text) <> "" Then    '原廠編號   要至少二筆才可.....
                    Rs5.Requery()
                    Rs5.Index = "NBR"
                    ' Text22 is passed untrimmed, and the duplicate test on the following row
                    ' compares the same untrimmed text. Only the blank test trims it.
                    Rs5.Seek(Text22.Text)    '原廠編號 
                    If Not Rs5.EOF Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Not Rs5.EOF Then
                            ' A following row with the same maker number gives PNTWO. The user is
                            ' then asked to pick the item by its serial instead.
                            If Rs5.Fields("NBR").Value = Text22.Text Then
                                CHK = "PNTWO"
                            Else
                                CHK = "PNHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "PNHAVE"
                        End If
                    Else
                        ' The NBR search found nothing, so the company number in Text23 is tried
                        ' next, with the same first-match and next-row duplicate test.
                        If Trim(Text23.Text) <> "" Then      '如果是0的話是OK的
                            Rs5.Requery()
                            Rs5.Index = "OURNBR"
                            Rs5.Seek(Text23.Text)     '公司編號 為key(只要第一筆即可).....
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    ' An equal OURNBR on the next row in index order marks the
                                    ' company number as shared, giving ONTWO.
                                    If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                        CHK = "ONTWO"
                                    Else
                                        CHK = "ONHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "ONHAVE"
                                End If
                            Else
                                ' OURNBR missed as well, so the customer number in Text24 comes
                                ' next on the PINBR index.
                                If Trim(Text24.Text) <> "" Then    '同上 客戶...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "PINBR"
                                    Rs5.Seek(Text24.Text)     '客戶編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            ' Two items with the same customer number give CNTWO,
                                            ' and this key is then rejected as ambiguous.
                                            If Rs5.Fields("PINBR").Value = Text24.Text Then
                                                CHK = "CNTWO"
                                            Else
                                                CHK = "CNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                    Else
                                        ' This is the last fallback on this path: the factory
                                        ' number in Text25 on the FCTYNBR index. If Text25 is
                                        ' blank or not found, CHK becomes NOHAVE.
                                        If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                            Rs5.Requery()
                                            Rs5.Index = "FCTYNBR"
                                            Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                            If Not Rs5.EOF Then
                                                RECN = Rs5.Fields("ITMREC").Value
                                                Rs5.MoveNext()
                                                If Not Rs5.EOF Then
                                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                        CHK = "FNTWO"
                                                    Else
                                                        CHK = "FNHAVE"
                                                    End If
                                                    Rs5.MovePrevious()
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                            Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                                ' Every non-blank key on this path missed, so NOHAVE
                                                ' is set and RECN keeps its previous value. Nothing
                                                ' below reads RECN when CHK is NOHAVE.
                                                CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                            End If
                                        Else
                                            CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                        End If      '備註3: -- END ==  If Not Rs5.EOF Then IF 工廠編號 = 0 (藍圈)
                                    End If   '備註2: -- END ==  If Not Rs5.EOF Then 客戶編號 new index PINBR
                                Else
                                    ' Reached when Text23 found nothing and Text24 is blank, so
                                    ' PINBR is skipped and only FCTYNBR remains.
                                    If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                            CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                        End If
                                    Else
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If    '備註1 END ,  The end of >>If Not Rs5.EOF Then 客戶...
                                End If   '備註 END, The end of //// If Not Rs5.EOF Then 客戶...
                            End If     '備註 END, The end of //// If Not Rs5.EOF Then 公司編號...
                        Else      '以客戶編號為主
                            ' Text22 missed and Text23 is blank, so the chain continues at the
                            ' customer number without trying OURNBR.
                            If Trim(Text24.Text) <> "" Then    '同上 客戶...要至少二筆才可.....
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)     '客戶編號 的 key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    ' PINBR found nothing, so the factory number is the last key
                                    ' tried before NOHAVE.
                                    If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                            CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                        End If
                                    Else
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If   '備註4: END,  The end of >>If Not Rs5.EOF Then 客戶...
                                End If   '備註7: END, If Not Rs5.EOF Then  客戶編號 new index PINBR
                            Else
                                ' Text23 and Text24 are both blank here, so the factory number is
                                ' the only key left to try.
                                If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If
                                Else
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If   '備註6: END,  The end of >>If Not Rs5.EOF Then 客戶...
                            End If   '備註5: END,  If Not Rs5.EOF Then  客戶編號 new index PINBR
                        End If   '備註3,4: END,  If Not Rs5.EOF Then  工廠編號 new index 
                    End If    '備註2 END,表示以原廠編號為key值, 表是不是 Eof 的狀況
                Else       '以公司編號為主
                    ' Text22 is blank, so this path starts at the company number. The branches
                    ' below follow the same order as those under a failed NBR search.
                    If Trim(Text23.Text) <> "" Then      '以公訂編號為key值
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)     '公司編號 為key(只要第一筆即可).....
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
                                If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                    CHK = "ONTWO"
                                Else
                                    CHK = "ONHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "ONHAVE"
                            End If
                        Else
                            ' OURNBR missed, so the customer number is tried next and then the
                            ' factory number.
                            If Trim(Text24.Text) <> "" Then    '同上 客戶...要至少二筆才可.....
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)     '客戶編號 的 key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    ' Customer number not found, so FCTYNBR is the final try and a
                                    ' blank Text25 ends in NOHAVE.
                                    If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                            CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                        End If
                                    Else
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If   '備註4: END,  The end of >>If Not Rs5.EOF Then 客戶...
                                End If   '備註3: END,  If Not Rs5.EOF Then  客戶編號 new index PINBR
                            Else
                                ' OURNBR missed and Text24 is blank, which leaves only FCTYNBR.
                                If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If
                                Else
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If   '備註6: END,  The end of >>If Not Rs5.EOF Then 客戶...
                            End If     '備註5: END, The end of //// If Not Rs5.EOF Then 客戶...
                        End If     '備註4: END, The end of //// If Not Rs5.EOF Then 公司編號...
                    Else       '以客戶編號為key值
                        ' Text22 and Text23 are both blank, so the customer number is the first
                        ' text key tried on this path.
                        If Trim(Text24.Text) <> "" Then    '同上 客戶...要至少二筆才可.....
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)     '客戶編號 的 key(只要第一筆即可).....
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else      '以客戶編號為key值
                                ' PINBR missed, so FCTYNBR is tried. A blank Text25 ends in
                                ' NOHAVE.
                                If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else       '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If
                                Else
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If   '備註7: END,  The end of >>If Not Rs5.EOF Then 客戶...
                            End If   '備註6: END, The end of //// If Not Rs5.EOF Then 客戶...
                        Else      '以客戶編號為key值
                            ' Text22, Text23 and Text24 are all blank, so only Text25 can still
                            ' find the item.
                            If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If
                            Else       '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                ' None of the text key boxes held anything, so after the failed
                                ' serial search nothing else can be looked up.
                                CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                            End If   '備註8: END,  The end of >>If Not Rs5.EOF Then 客戶...
                        End If    '備註7: END, The end of //// If Not Rs5.EOF Then 客戶...
                    End If     '備註5: END,  If Not Rs5.EOF Then  客戶編號 new index PINBR
                End If       '備註1: END, ===  If Not Rs5.EOF Then 工廠編號 new index 
            End If    '備註END: End If Not Rs5.Eof Then '價格?????????????????????????????????????????????????????????????
        Else      '表以原廠編號為主
            ' Text21 is empty or not numeric. This chain is the same as the one under the failed Text21 search,
            ' starting from the maker number (NBR).
            If Trim(Text22.Text) <> "" Then    '原廠編號   要至少二筆才可.....
                ' Same NBR lookup as under the failed serial search. The first match sets RECN,
                ' and an identical NBR on the next row makes the result PNTWO.
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Text22.Text)    '原廠編號 
                If Not Rs5.EOF Then
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("NBR").Value = Text22.Text Then
                            CHK = "PNTWO"
                        Else
                            CHK = "PNHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "PNHAVE"
                    End If
                Else      '**
                    ' NBR found nothing, so the company number in Text23 is tried next.
                    If Trim(Text23.Text) <> "" Then    '如果是0的話是OK的
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)     '公司編號 為key(只要第一筆即可).....
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
                                If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                    CHK = "ONTWO"
                                Else
                                    CHK = "ONHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "ONHAVE"
                            End If
                        Else      '**
                            ' OURNBR missed, so the customer number is tried next on the PINBR
                            ' index.
                            If Trim(Text24.Text) <> "" Then    '如果是0的話是OK的
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)     '公司編號 為key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else      '**
                                    ' PINBR missed too, so the factory number is the last key on
                                    ' this path.
                                    If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                            CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                        End If
                                    Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If    '備註3: END,  The END of >>If Not Rs5.EOF Then 公司編號...
                                End If   '備註2: END, ===  If Not Rs5.EOF Then 公司編號...
                            Else
                                ' OURNBR missed and Text24 is blank, so FCTYNBR is the only key
                                ' left.
                                If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If
                                Else
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If    '備註5: END, The end of >>If Not Rs5.EOF Then 客戶...
                            End If   '備註3: END, The end of >>If Not Rs5.EOF Then 客戶...
                        End If    '備註1: END, The end of >>If Not Rs5.EOF Then 客戶...
                    Else      '以客戶編號為key值
                        ' Text22 matched nothing and Text23 is blank, so the customer number is
                        ' tried next.
                        If Trim(Text24.Text) <> "" Then    '如果是0的話是OK的
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)     '公司編號 為key(只要第一筆即可).....
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else      '**
                                ' Customer number not found, so the factory number is tried before
                                ' giving up with NOHAVE.
                                If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If
                                Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If    '備註4: END,  The end of >>If Not Rs5.EOF Then 客戶...
                            End If   '備註2: END, ===If Not Rs5.EOF Then 公司編號...
                        Else
                            ' Text23 and Text24 are both blank after the failed NBR search, so
                            ' FCTYNBR alone decides between FN results and NOHAVE.
                            If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else      '**
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If
                            Else      '**
                                CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                            End If   '備註3: END, The end of >>If Not Rs5.EOF Then 客戶...
                        End If    '備註2: END, The end of >>If Not Rs5.EOF Then 客戶...
                    End If   '備註1: END, The end of >>If Not Rs5.EOF Then 公司編號...
                End If     '備註 END,表示以原廠編號為key值, 表是不是 Eof 的狀況
            Else     '以公司編號為key值
                ' Text22 is blank, so the search opens with the company number and then runs
                ' through the remaining keys.
                If Trim(Text23.Text) <> "" Then    '如果是0的話是OK的
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)     '公司編號 為key(只要第一筆即可).....
                    If Not Rs5.EOF Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Not Rs5.EOF Then
                            If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                CHK = "ONTWO"
                            Else
                                CHK = "ONHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "ONHAVE"
                        End If
                    Else      '**
                        ' OURNBR found nothing, so the customer number on PINBR is tried next.
                        If Trim(Text24.Text) <> "" Then    '如果是0的話是OK的
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)     '公司編號 為key(只要第一筆即可).....
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else      '**
                                ' PINBR missed, so FCTYNBR is the final try on this path.
                                If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                        CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                    End If
                                Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If    '備註4: END,  The end of >>If Not Rs5.EOF Then 客戶...
                            End If   '備註2: END, ===If Not Rs5.EOF Then 公司編號...
                        Else
                            ' Text24 is blank after the OURNBR miss, so only the factory number is
                            ' left.
                            If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else      '**
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If
                            Else      '**
                                CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                            End If   '備註4: END, The end of >>If Not Rs5.EOF Then 客戶...
                        End If     '備註3: END, The end of >>If Not Rs5.EOF Then 客戶...
                    End If  '備註1: END,   The end of >>If Not Rs5.EOF Then 公司編號...
                Else     '以客戶編號為key值
                    ' Text22 and Text23 are blank, so the customer number is the first key tried
                    ' here.
                    If Trim(Text24.Text) <> "" Then    '如果是0的話是OK的
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)     '公司編號 為key(只要第一筆即可).....
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
                                If Rs5.Fields("PINBR").Value = Text24.Text Then
                                    CHK = "CNTWO"
                                Else
                                    CHK = "CNHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "CNHAVE"
                            End If
                        Else      '**
                            ' PINBR missed, so the factory number is the only remaining key.
                            If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                    CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                                End If
                            Else      '找這筆資料的編碼, 不要定在原廠, 因為可能是0... 第一筆 ....  資料
                                CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                            End If   '備註3: END,  The end of >>If Not Rs5.EOF Then 客戶...
                        End If   '備註1: END,  The end of >>If Not Rs5.EOF Then 客戶...
                    Else
                        ' Only Text25 is left to try. When it is blank too, the item cannot be
                        ' found and CHK is NOHAVE.
                        If Trim(Text25.Text) <> "" Then    '同上 工廠...要至少二筆才可.....
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)     '工廠編號 的 key(只要第一筆即可).....
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                        CHK = "FNTWO"
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "FNHAVE"
                                End If
                            Else      '**
                                CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                            End If
                        Else      '**
                            CHK = "NOHAVE"     '表示第一筆資料, 要重新輸入過........
                        End If   '備註2: END,  The end of >>If Not Rs5.EOF Then 客戶...
                    End If    '備註1: END, The end of >>If Not Rs5.EOF Then 客戶...
                End If    '備註 END: If Not Rs5.EOF Then        工廠編號....資料內有兩筆以上.....
            End If   '備註 END: Rs5.Seek(Text22.Text)    '原廠編號 ,價格?????????????????????????????????????????????????
        End If
        ' Any TWO result means the typed key is shared by more than one item, so no single row can
        ' be loaded. The user gets a message and PiNbrChs to choose again, and no form field is
        ' changed by this routine.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                ' RCTWO means two rows share the order's own item serial. The message treats this
                ' as a fault in the order data and tells the user to stop packing.
                If CHK = "RCTWO" Then MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                ' CSTWO means two items share the customer's serial. The message asks the user to
                ' enter the P/I item serial instead.
                If CHK = "CSTWO" Then MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                Call PiNbrChs()
            Else
                ' The PN, ON, CN and FN duplicates share one message, which asks the user to enter
                ' the item's serial so the row can be told apart.
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiNbrChs()
            End If
        Else
            ' Every HAVE result, whatever key found it, reaches here with RECN holding the ITMREC
            ' of the single matching row.
            If CHK <> "NOHAVE" Then
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                ' The row is fetched again by its item serial, so the rest of the routine works on
                ' exactly that row whichever index found it. RECN is converted with CDbl to match
                ' the numeric ITMREC key.
                Rs5.Seek(CDbl(RECN))
                ' Null columns are replaced in the table itself, with one Update per column, so
                ' the Trim, Format and numeric comparisons below never meet DBNull. For example, a
                ' null NW becomes 0 and a null NBR becomes an empty string.
                For I As Integer = 0 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(I).Value) Then
                        ' 202 is ADO's adVarWChar type code, the same constant PiItemFind1st
                        ' names. Every other column type, numeric or not, gets 0.
                        If Rs5.Fields(I).Type = 202 Then  'Is a string
                            Rs5.Fields(I).Value = ""
                        Else
                            Rs5.Fields(I).Value = 0
                        End If
                        Rs5.Update()
                    End If
                Next
                ' BQ01 to BQ10 are ten per-shipment quantity slots. A negative value in any one of
                ' them blocks entry for this item.
                If Rs5.Fields("BQ01").Value < 0 Or Rs5.Fields("BQ02").Value < 0 Or Rs5.Fields("BQ03").Value < 0 Or _
                    Rs5.Fields("BQ04").Value < 0 Or Rs5.Fields("BQ05").Value < 0 Or Rs5.Fields("BQ06").Value < 0 Or _
                    Rs5.Fields("BQ07").Value < 0 Or Rs5.Fields("BQ08").Value < 0 Or Rs5.Fields("BQ09").Value < 0 Or _
                    Rs5.Fields("BQ10").Value < 0 Then

                    ' The message quotes the order and the item serial and tells the user to
                    ' rebuild this P/I in the order status screen before entering it again.
                    MsgBox("這個項目的出貨數量有問題 " + PINO + " 第 " & RECN & " 筆 !! 請去[訂單狀況查詢] 將這張 P/I 重整一次再來輸入 !!")   '001080
                    ' All recordsets and connections are closed before the form itself, and then
                    ' the EXPALL menu is shown. Nothing else in this routine runs for the item.
                    Call CloseRsConn()   '關掉所有資料庫...先不理會....
                    Me.Close()     '關掉輸入單
                    EXPALL.Show()      '自動帶出執行選單

                Else

                    ' CFTCBM holds the unit of the item's PACK measure. Going by the conversion
                    ' messages below, "2" is CBM and any other value is CFT. MainItemMea keeps
                    ' this for the measure fields and labels below.
                    If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                        MainItemMea = "2"
                    Else
                        MainItemMea = "1"
                    End If

                    ' Package numbers are proposed only when both the box count in Text26 and the
                    ' per-box quantity in Text27 are present and numeric. Otherwise only the
                    ' per-box weights and measure are filled from the PI row.
                    If Trim(Text26.Text) <> "" And _
                       Trim(Text27.Text) <> "" And _
                       IsNumeric(Text26.Text) And _
                       IsNumeric(Text27.Text) Then       '不能為零或是有英文字母
                        ' When Para2 is "IN", new boxes are numbered after InsertAfterPkno. Any
                        ' other value numbers them after LASTPKG.
                        If Para2 = "IN" Then
                            ' A single box gets a start number only: Text11 is left blank and
                            ' OptItem0 is selected. For example, InsertAfterPkno = 12 gives Text10
                            ' = 13.
                            If CDbl(Text26.Text) = 1 Then     '只有一個項目
                                Text10.Text = InsertAfterPkno + 1
                                Text11.Text = ""
                                Text12.Text = CDbl(Text27.Text)
                                ' Weights and measure are copied from the PI only when the per-box
                                ' quantity typed equals the PI's QNTY. With QNTY 24, typing 24
                                ' copies NW, GW and PACK, while typing 20 leaves them blank for
                                ' the user.
                                If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then    '數量和原PI資料相同, 則帶出原來的重量
                                    Text13.Text = Rs5.Fields("NW").Value
                                    Text14.Text = Rs5.Fields("GW").Value
                                    ' FRTCAC "2" means the whole packing list is measured in CBM.
                                    ' When the item and the list use the same unit, PACK is copied
                                    ' unchanged.
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            Text15.Text = Rs5.Fields("PACK").Value   '一箱之材積
                                        Else
                                            ' The item is stored in CFT and the list is in CBM, so
                                            ' PACK is divided by 35.315 cubic feet per cubic metre
                                            ' and kept to at most four decimals. For example, PACK
                                            ' 70.63 becomes 2.
                                            Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")   '一箱之材積
                                            MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                        End If
                                    Else
                                        If MainItemMea = "2" Then
                                            ' The item is stored in CBM and the list is in CFT, so
                                            ' PACK is multiplied by 35.315 and kept to two
                                            ' decimals. For example, PACK 0.5 becomes 17.66.
                                            Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  '一箱之材積
                                            MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                        Else
                                            Text15.Text = Rs5.Fields("PACK").Value '一箱之材積
                                        End If
                                    End If
                                Else
                                    ' The typed quantity differs from the PI's per-box quantity,
                                    ' so the PI weights would not fit and the three fields are
                                    ' cleared.
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                End If
                                OptItem0.Checked = True
                            Else
                                ' Several boxes get a range from Text10 to Text11. For example,
                                ' InsertAfterPkno 12 with Text26 = 5 gives boxes 13 to 17, and
                                ' OptItem4 is selected.
                                If CDbl(Text26.Text) > 1 Then   '幾個項目(每個項目的數量可能不同)
                                    Text10.Text = InsertAfterPkno + 1
                                    Text11.Text = InsertAfterPkno + CDbl(Text26.Text)
                                    Text12.Text = CDbl(Text27.Text)
                                    ' The same rule as for a single box applies: weights and
                                    ' measure are carried over only when the typed per-box
                                    ' quantity matches QNTY.
                                    If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then    '數量和原PI資料相同, 則帶出原來的重量
                                        Text13.Text = Rs5.Fields("NW").Value
                                        Text14.Text = Rs5.Fields("GW").Value
                                        If FRTCAC = "2" Then
                                            If MainItemMea = "2" Then
                                                Text15.Text = Rs5.Fields("PACK").Value      '一箱之材積
                                            Else
                                                Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")  '一箱之材積
                                                MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                            End If
                                        Else
                                            If MainItemMea = "2" Then
                                                Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  '一箱之材積
                                                MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                            Else
                                                Text15.Text = Rs5.Fields("PACK").Value '一箱之材積
                                            End If
                                        End If
                                    Else
                                        Text13.Text = ""
                                        Text14.Text = ""
                                        Text15.Text = ""
                                    End If
                                    OptItem4.Checked = True
                                Else
                                    ' A numeric box count below 1, such as 0, clears every package
                                    ' field instead of numbering any boxes.
                                    Text10.Text = ""
                                    Text11.Text = ""
                                    Text12.Text = ""
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                    OptItem4.Checked = True
                                End If
                            End If
                        Else
                            ' Same numbering as the insert case, but counted from LASTPKG. For
                            ' example, LASTPKG 40 with one box gives Text10 = 41.
                            If CDbl(Text26.Text) = 1 Then     '只有一個項目
                                Text10.Text = LASTPKG + 1
                                Text11.Text = ""
                                Text12.Text = CDbl(Text27.Text)
                                If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then    '數量和原PI資料相同, 則帶出原來的重量
                                    Text13.Text = Rs5.Fields("NW").Value
                                    Text14.Text = Rs5.Fields("GW").Value
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            Text15.Text = Rs5.Fields("PACK").Value  '一箱之材積
                                        Else
                                            Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")   '一箱之材積
                                            MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                        End If
                                    Else
                                        If MainItemMea = "2" Then
                                            Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  '一箱之材積
                                            MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                        Else
                                            Text15.Text = Rs5.Fields("PACK").Value '一箱之材積
                                        End If
                                    End If
                                Else
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                End If
                                OptItem0.Checked = True
                            Else
                                ' For example, LASTPKG 40 with Text26 = 3 gives boxes 41 to 43.
                                If CDbl(Text26.Text) > 1 Then
                                    Text10.Text = LASTPKG + 1
                                    Text11.Text = LASTPKG + CDbl(Text26.Text)
                                    Text12.Text = CDbl(Text27.Text)
                                    ' Weights come from the PI only for an exact per-box quantity
                                    ' match. Otherwise the user types them.
                                    If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then    '數量和原PI資料相同, 則帶出原來的重量
                                        Text13.Text = Rs5.Fields("NW").Value
                                        Text14.Text = Rs5.Fields("GW").Value
                                        If FRTCAC = "2" Then
                                            If MainItemMea = "2" Then
                                                Text15.Text = Rs5.Fields("PACK").Value  '一箱之材積
                                            Else
                                                Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")   '一箱之材積
                                                MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                            End If
                                        Else
                                            If MainItemMea = "2" Then
                                                Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  '一箱之材積
                                                MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                            Else
                                                Text15.Text = Rs5.Fields("PACK").Value '一箱之材積
                                            End If
                                        End If
                                    Else
                                        Text13.Text = ""
                                        Text14.Text = ""
                                        Text15.Text = ""
                                    End If
                                    OptItem4.Checked = True
                                Else
                                    Text10.Text = ""
                                    Text11.Text = ""
                                    Text12.Text = ""
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                    OptItem4.Checked = True
                                End If
                            End If
                        End If
                    Else
                        ' Without a usable box count and per-box quantity, the PI's per-box
                        ' weights and measure are still shown in the list's unit, and the package
                        ' range is cleared.
                        Text13.Text = Rs5.Fields("NW").Value
                        Text14.Text = Rs5.Fields("GW").Value
                        If FRTCAC = "2" Then
                            If MainItemMea = "2" Then
                                Text15.Text = Rs5.Fields("PACK").Value  '一箱之材積
                            Else
                                Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")   '一箱之材積
                                MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                            End If
                        Else
                            If MainItemMea = "2" Then
                                Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  '一箱之材積
                                MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                            Else
                                Text15.Text = Rs5.Fields("PACK").Value '一箱之材積
                            End If
                        End If
                        Text10.Text = ""
                        Text11.Text = ""
                        Text12.Text = ""
                        OptItem4.Checked = True
                    End If

                    ' PSHQTY is set to the quantity this packing list ships. The first of the ten
                    ' PKnn slots equal to PKNO supplies its BQnn partner. For example, PK03 = PKNO
                    ' gives PSHQTY = BQ03. With no slot matching, PSHQTY is 0, and each branch
                    ' writes the row back with Update.
                    If Rs5.Fields("PK01").Value = PKNO Then
                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ01").Value
                        Rs5.Update()
                    Else
                        If Rs5.Fields("PK02").Value = PKNO Then
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ02").Value
                            Rs5.Update()
                        Else
                            If Rs5.Fields("PK03").Value = PKNO Then
                                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ03").Value
                                Rs5.Update()
                            Else
                                If Rs5.Fields("PK04").Value = PKNO Then
                                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ04").Value
                                    Rs5.Update()
                                Else
                                    If Rs5.Fields("PK05").Value = PKNO Then
                                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ05").Value
                                        Rs5.Update()
                                    Else
                                        If Rs5.Fields("PK06").Value = PKNO Then
                                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ06").Value
                                            Rs5.Update()
                                        Else
                                            If Rs5.Fields("PK07").Value = PKNO Then
                                                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ07").Value
                                                Rs5.Update()
                                            Else
                                                If Rs5.Fields("PK08").Value = PKNO Then
                                                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ08").Value
                                                    Rs5.Update()
                                                Else
                                                    If Rs5.Fields("PK09").Value = PKNO Then
                                                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ09").Value
                                                        Rs5.Update()
                                                    Else
                                                        If Rs5.Fields("PK10").Value = PKNO Then
                                                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ10").Value
                                                            Rs5.Update()
                                                        Else
                                                            Rs5.Fields("PSHQTY").Value = 0
                                                            Rs5.Update()
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    Label210.Text = "訂單/客序: " + Format(Rs5.Fields("ITMREC").Value, "00000") + " /" + Format(Rs5.Fields("CSREC").Value, "00000")
                    ' The side panel shows the row's keys read from the refreshed row, so a key
                    ' the user did not type still appears here.
                    Label211.Text = "原廠編號: " & Rs5.Fields("NBR").Value
                    Label212.Text = "公司編號: " & Rs5.Fields("OURNBR").Value
                    Label213.Text = "客戶編號: " & Rs5.Fields("PINBR").Value
                    Label214.Text = "工廠編號: " & Rs5.Fields("FCTYNBR").Value
                    ' Ordered QTY, total shipped TSHQTY and the PSHQTY just written are shown as
                    ' whole numbers. The per-box QNTY follows them.
                    Label215.Text = "訂購數量: " + Format(Rs5.Fields("QTY").Value, "######0")
                    Label216.Text = "總出貨量: " + Format(Rs5.Fields("TSHQTY").Value, "######0")
                    Label217.Text = "此裝箱出: " + Format(Rs5.Fields("PSHQTY").Value, "######0")
                    Label218.Text = "一箱數量: " + Format(Rs5.Fields("QNTY").Value, "####0")
                    ' The measure heading follows the list unit in FRTCAC and shows Text15 as
                    ' filled above. Text15 may be blank when the typed quantity differed from
                    ' QNTY.
                    If FRTCAC = "2" Then
                        If MainItemMea = "2" Then
                            Label219.Text = "一箱CBM: " + Text15.Text
                        Else
                            Label219.Text = "一箱CBM: " + Text15.Text
                        End If
                    Else
                        If MainItemMea = "2" Then
                            Label219.Text = "一箱CFT: " + Text15.Text
                        Else
                            Label219.Text = "一箱CFT: " + Text15.Text
                        End If
                    End If
                    Label220.Text = "一箱淨重: " + Format(Rs5.Fields("NW").Value, "##0.00")
                    Label221.Text = "一箱毛重: " + Format(Rs5.Fields("GW").Value, "##0.00")
                    ' TTMEA, TTGW, LASTPKG and TTPKG are totals for this packing list held on the
                    ' form. They are shown here but not changed.
                    If FRTCAC = "2" Then  'CBM 
                        Label222.Text = "總材積: " + Format(TTMEA, "##,##0.00") + " CBM"
                    Else  '是CFT
                        Label222.Text = "總材積: " + Format(TTMEA, "##,##0.00") + "CFT"
                    End If
                    Label223.Text = "總毛重: " + Format(TTGW, "###,##0.00") + " KGS"
                    Label224.Text = "尾箱號/總箱數: " + Format(LASTPKG, "##,##0") + " / " & TTPKG
                    ' The item entry step is reached only after the row was found, checked for
                    ' negative slots and had its PSHQTY written.
                    Call PkItemInput()             'PkItem作業的輸入單
                End If

            Else
                ' CHK is NOHAVE, meaning no key found the item, so the user is told and sent back
                ' to choose the order and item.
                MsgBox("訂單 " + PINO + " 中沒有這筆資料 !!")
                Call PiNbrChs()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Runs the same key search as PiItemFind and then, instead of filling package numbers, shows
    ''' how much of the item is still to ship and proposes full boxes in Text26 and Text27. It does
    ''' not check the BQ slots, set PSHQTY or call PkItemInput.
    ''' </summary>
    Sub PiItemFind1st()
        '帶出第⼀筆資料
        PINO = Trim(Text20.Text)
        ' Same reload rule as PiItemFind: Rs5 is reloaded only when the order number differs from
        ' OPINO or the folder differs from OPIDIR.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn5.Close()
            End If
            OPIDIR = DEPTDIR
            OPINO = PINO
            OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            Call CallPiFileOnly()
        End If
        ' An empty order gets the same message and the PiNbrChs call as in PiItemFind.
        If Rs5.RecordCount = 0 Then
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            Call PiNbrChs()
        End If
        ' The serial is tried first. ItmOrCsRec picks the CSREC or ITMREC index, and a following
        ' row with the same serial marks the result TWO.
        If Trim(Text21.Text) <> "" And IsNumeric(Text21.Text) Then
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' Both indexes used for Text21 take a numeric key; a non-numeric entry is treated as
            ' a blank field.
            Rs5.Seek(CDbl(Text21.Text))
            If Rs5.EOF = False Then
                If ItmOrCsRec = "CSREC" Then
                    ' RECN takes ITMREC whichever index was searched, so the later lookup on
                    ' ITMREC lands on this row.
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "CSHAVE"
                    End If
                Else
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        ' A second row with the same item serial gives RCTWO, which blocks the
                        ' proposal below.
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If
                End If
            Else
                ' The serial was not found, so the same fallback chain as PiItemFind follows: NBR,
                ' OURNBR, PINBR, then FCTYNBR, with blank boxes skipped.
                If Trim(Text22.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "NBR"
                    Rs5.Seek(Text22.Text)
                    If Rs5.EOF = False Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Rs5.EOF = False Then
                            If Rs5.Fields("NBR").Value = Text22.Text Then
                                CHK = "PNTWO"
                            Else
                                CHK = "PNHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "PNHAVE"
                        End If
                    Else
                        ' NBR missed, so the company number is tried next.
                        If Trim(Text23.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "OURNBR"
                            Rs5.Seek(Text23.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                        CHK = "ONTWO"
                                    Else
                                        CHK = "ONHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "ONHAVE"
                                End If
                            Else
                                ' OURNBR missed, so the customer number is tried next.
                                If Trim(Text24.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "PINBR"
                                    Rs5.Seek(Text24.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("PINBR").Value = Text24.Text Then
                                                CHK = "CNTWO"
                                            Else
                                                CHK = "CNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                    Else
                                        ' PINBR missed, so the factory number is the last key
                                        ' before NOHAVE.
                                        If Trim(Text25.Text) <> "" Then
                                            Rs5.Requery()
                                            Rs5.Index = "FCTYNBR"
                                            Rs5.Seek(Text25.Text)
                                            If Rs5.EOF = False Then
                                                RECN = Rs5.Fields("ITMREC").Value
                                                Rs5.MoveNext()
                                                If Rs5.EOF = False Then
                                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                        CHK = "FNTWO"
                                                    Else
                                                        CHK = "FNHAVE"
                                                    End If
                                                    Rs5.MovePrevious()
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                            Else
                                                CHK = "NOHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    End If
                                Else
                                    ' Text24 is blank after the OURNBR miss, so only FCTYNBR is
                                    ' left.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            End If
                        Else
                            ' Text23 is blank after the NBR miss, so the search continues at the
                            ' customer number.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Text23 and Text24 are both blank, so the factory number alone
                                ' decides.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Text22 is blank, so the chain after the failed serial search starts at
                    ' OURNBR.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Rs5.EOF = False Then
                                If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                    CHK = "ONTWO"
                                Else
                                    CHK = "ONHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "ONHAVE"
                            End If
                        Else
                            ' OURNBR missed, so PINBR is tried next and then FCTYNBR.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Only the factory number is left once Text24 is found blank.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    Else
                        ' Text22 and Text23 are blank, so the customer number is the first text
                        ' key tried.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' Every text key box except Text25 is blank, so it decides between FN
                            ' results and NOHAVE.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Text21 is blank or not numeric, so the chain starts directly at NBR.
            If Trim(Text22.Text) <> "" Then
                ' NBR is tried first on this path. A match followed by an equal NBR on the next
                ' row gives PNTWO, otherwise PNHAVE.
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Text22.Text)
                If Rs5.EOF = False Then
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        If Rs5.Fields("NBR").Value = Text22.Text Then
                            CHK = "PNTWO"
                        Else
                            CHK = "PNHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "PNHAVE"
                    End If
                Else
                    ' NBR found nothing, so the company number is tried next.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Rs5.EOF = False Then
                                If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                    CHK = "ONTWO"
                                Else
                                    CHK = "ONHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "ONHAVE"
                            End If
                        Else
                            ' OURNBR missed, so the customer number comes next.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    ' PINBR missed, so FCTYNBR is the last chance to find the
                                    ' item.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Text24 is blank here, so the factory number is tried directly.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    Else
                        ' Text23 is blank after the NBR miss, so the search continues at PINBR.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' Text23 and Text24 are blank, so only the factory number remains.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            Else
                ' Text22 is blank, so the search opens with the company number.
                If Trim(Text23.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)
                    If Rs5.EOF = False Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Rs5.EOF = False Then
                            If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                CHK = "ONTWO"
                            Else
                                CHK = "ONHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "ONHAVE"
                        End If
                    Else
                        ' OURNBR missed, so the customer number is tried next.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' Text24 is blank, so FCTYNBR is the only key left after OURNBR.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                Else
                    ' Text22 and Text23 are blank, so the customer number comes first.
                    If Trim(Text24.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Rs5.EOF = False Then
                                If Rs5.Fields("PINBR").Value = Text24.Text Then
                                    CHK = "CNTWO"
                                Else
                                    CHK = "CNHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "CNHAVE"
                            End If
                        Else
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    Else
                        ' Only Text25 can still identify the item. When it is blank the result is
                        ' NOHAVE.
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                        CHK = "FNTWO"
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "FNHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        Else
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' A TWO result stops here with a message and PiNbrChs, so no quantity is proposed for a
        ' key that matches more than one item.
        If CHK = "RCTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                If CHK = "CSTWO" Then
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
                Call PiNbrChs()
            Else
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiNbrChs()
            End If
        Else
            ' A single found row is loaded and the quantity still to ship is worked out. NOHAVE
            ' skips all of this and shows no message.
            If CHK <> "NOHAVE" Then
                ' Both counts start at 0, so a row with nothing left, or with QNTY of 0, leaves
                ' them at 0 rather than at values from an earlier item.
                BoxQty = 0 '有⾜Qty(件數足箱時)
                ModQty = 0 '不⾜Qty(件數不⾜⼀箱時)
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                ' The row is fetched again by its item serial, the only key kept from the search.
                Rs5.Seek(CDbl(RECN))
                ' Nulls are written back as an empty string for adVarWChar columns and as 0 for
                ' all others, with one Update per column, so the arithmetic on QTY, TSHQTY and
                ' QNTY below works.
                For RC1 As Integer = 0 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(RC1).Value) = True Then
                        If Rs5.Fields(RC1).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs5.Fields(RC1).Value = ""
                        Else
                            Rs5.Fields(RC1).Value = 0
                        End If
                        Rs5.Update()
                    End If
                Next
                ' MainItemMea is set from this row's CFTCBM, so it matches the unit of the item
                ' just loaded.
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                    MainItemMea = "2"
                Else
                    MainItemMea = "1"
                End If
                ' The label is shown beside the box count. When TutorStatus is Y or X it is drawn
                ' in red.
                LblExp18.Visible = True
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    LblExp18.ForeColor = Color.Red
                End If
                ' The label is aligned with Text26, and its other positions are fixed sizes scaled
                ' by ScrRate2 horizontally and ScrRate vertically.
                LblExp18.Top = Text26.Top
                LblExp18.Left = ScrRate2 * 5200
                LblExp18.Height = ScrRate * 900
                LblExp18.Width = ScrRate2 * 2500
                LblExp18.BorderStyle = BorderStyle.FixedSingle
                ' The label has three lines: ordered QTY, shipped TSHQTY and what remains. With
                ' QTY 100 and TSHQTY 30 it shows 100, 30 and 70.
                LblExp18.Text = "此項訂貨   " & Format(Rs5.Fields("QTY").Value, "######0") & vbCrLf & "已經出了   " & Format(Rs5.Fields("TSHQTY").Value, "######0") & vbCrLf & "可出數量 = " & Format((Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value), "######0")

                ' Only a positive remainder leads to a box proposal. A remainder of 0 or less
                ' shows Label28, which says everything has shipped.
                If (Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) > 0 Then
                    ' QNTY is the number of pieces per box and is the divisor of both the Mod and
                    ' the division below. With QNTY of 0 or less no proposal is made, and Text26
                    ' and Text27 keep their contents.
                    If (Rs5.Fields("QNTY").Value) > 0 Then
                        ' For example, 70 remaining with QNTY 24 gives ModQty 22 and BoxQty 2.
                        ' Text26 becomes 2, Text27 becomes 24, and Label29 reports 22 pieces short
                        ' of a full box.
                        ModQty = (Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) Mod Rs5.Fields("QNTY").Value
                        BoxQty = Int((Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) / Rs5.Fields("QNTY").Value)
                        ' When fewer pieces remain than fill one box, say 10 with QNTY 24, BoxQty
                        ' is 0. Text26 and Text27 are left untouched and only the short-box note
                        ' appears.
                        If BoxQty > 0 Then
                            Text26.Text = BoxQty
                            Text27.Text = Rs5.Fields("QNTY").Value '⼀箱幾件QNTY
                        End If
                        ' Label29 is placed right of Text27, just below Label26. It is hidden when
                        ' the remainder divides evenly into full boxes.
                        If ModQty > 0 Then
                            Label29.Visible = True
                            Label29.ForeColor = Color.Red
                            Label29.Left = Text27.Left + Text27.Width
                            Label29.Top = Label26.Top + ScrRate * 300
                            Label29.Height = ScrRate * 300
                            Label29.Width = ScrRate2 * 1500
                            Label29.Text = "此項還有 " & ModQty & " 不足整箱"
                        Else
                            Label29.Visible = False
                        End If
                    End If
                Else
                    ' This branch only makes Label28 visible and sets its text. The box fields are
                    ' left as they were.
                    Label28.Visible = True
                    Label28.ForeColor = Color.Red
                    Label28.Text = "此項已經全部出完了, 請換別項 !!"
                End If
            End If
        End If
    End Sub
End Class
