' Handles clicks on CmdPiOdr and picks one of several jobs from the mode string in
' ExpTableStru.PIQT: turning a quote into a P/I or back, copying a quote or P/I to a new number,
' copying a P/I through PiPkgToPiPkg, or moving a quote or P/I into the tree under LanDir. Each
' mode checks the numbers in TextQtNo and TextPiNo and cleans one of them through WildChrChk. It
' then opens Jet databases through ADODB in a fixed order: the record file indexed by document
' number, the document's own detail file, then the destination record or detail file. If the
' destination already holds data, FrameItemType shows three options with CmdDo below it and this
' handler converts nothing. Otherwise it sets the shared DelePi flag and calls QtToPi,
' PiPkgToPiPkg or NBPiQtToLan directly, while errors reuse CmdEnd as a full-width message bar.
Imports system.io
Imports ADODB
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Private Sub CmdPiOdr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPiOdr.Click

        Dim G, I As Integer
        Dim InputStr1 As String = "N"

        ' SENDPIC mode does no work in this handler; PIQT matches none of the later mode strings,
        ' so the click ends without any effect.
        If ExpTableStru.PIQT = "SENDPIC" Then  '將官票內容 傳給海關 處理

        End If

        ' QTTOPI: TextQtNo names an existing quote and TextPiNo the P/I it becomes. Checks go from
        ' cheapest to most costly: blank input, the quote's row in QTRECORD, its detail lines,
        ' then whether the P/I already exists, has been ordered, or has shipped quantities in its
        ' OPIDIR detail file.
        If ExpTableStru.PIQT = "QTTOPI" Then     '將報價單轉到官票
            ' Or is used, so one blank box is enough to stop. Both sides are trimmed first, so a
            ' box holding only spaces counts as blank. Nothing has been opened yet on this path,
            ' so nothing needs closing.
            If Trim(TextQtNo.Text) = "" Or Trim(TextPiNo.Text) = "" Then
                ' CmdEnd doubles as a message bar, and this font, position and size block comes
                ' before every error text in the handler. FontRate scales the font, ScrRate the
                ' Top and Height, and ScrRate2 the Left and Width; for example ScrRate 0.1 puts
                ' the bar at Top 300 with Height 50.
                CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                CmdEnd.Visible = True
                CmdEnd.Top = QuareTecMdl01.ScrRate * 3000
                CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                CmdEnd.Text = "報價單的編號或官式發票的編號都不能空白 !!!! , 請點此處離開"
            Else
                ' Only the P/I number is cleaned in this mode. WildChrChk reads WCStr and reports
                ' through WCChk and NewStr. When WCChk is "R" the box is overwritten with NewStr,
                ' so the Seek in PIRECORD and every later use of TextPiNo.Text see the cleaned
                ' number.
                ExpTableStru.WCStr = Trim(TextPiNo.Text)
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    MsgBox("你在編 官票編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    TextPiNo.Text = ExpTableStru.NewStr
                Else
                    GoTo LineChkA
                End If
' Both branches of the cleaning check arrive here, so the record-file checks run whether or not
' the number was changed.
LineChkA:
                '先檢查報價記錄檔有沒有這個報價單號碼
                ExpTableStru.AdoQtrcFile()
                ' Each Mdb value ends with a semicolon because the connection string puts the
                ' password key straight after Data Source. Without it the path and the password
                ' key would run together into one value.
                Mdb5 = OperDir & "QTRECORD.MDB;"
                SqlString5 = "QTRECORD"
                Conn5 = CreateObject("ADODB.Connection")
                Rs5 = CreateObject("ADODB.Recordset")
                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs5.Index = "PINUMBER"
                ' The whole QTRECORD table is opened table-direct with the PINUMBER index already
                ' chosen for the Seek below. RsOp5 then records that Rs5 and Conn5 are open.
                Rs5.Open(SqlString5, Conn5, 1, 3, 512)
                RsOp5 = "Y"

                ' adSeekFirstEQ moves to the first row whose PINUMBER key equals the typed quote
                ' number. A miss leaves the recordset at EOF, and that is the only not-found test
                ' used.
                Rs5.Seek(TextQtNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = True Then
                    CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                    CmdEnd.Visible = True
                    CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                    CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                    CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                    CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                    CmdEnd.Text = "報價記錄檔沒有 " & Trim(TextQtNo.Text) & " 這張報價單 !! 無法轉成 P/I , 請點此處離開"
                Else      '有這張報價單
                    '檢查看看 報價單裡面有沒有明細
                    ExpTableStru.PINO = Trim(TextQtNo.Text)
                    ' PINO now holds the source quote number. Each quote keeps its detail lines in
                    ' its own database named after that number under OQtDir, so quote Q100 opens
                    ' OQtDir & "Q100.MDB;" and reads TABLE1 through the ITMREC index.
                    ExpTableStru.AdoQtFile()
                    Mdb4 = OQtDir & ExpTableStru.PINO & ".MDB;"
                    SqlString4 = "TABLE1"

                    Conn4 = CreateObject("ADODB.Connection")
                    Rs4 = CreateObject("ADODB.Recordset")

                    Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")

                    Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs4.Index = "ITMREC"
                    Rs4.Open(SqlString4, Conn4, 1, 3, 512)
                    RsOp4 = "Y"

                    ' With a client-side cursor RecordCount gives the number of detail rows, so
                    ' zero means a quote with no lines. The handler stops there with Rs4 and Rs5
                    ' still open and flagged "Y".
                    If Rs4.RecordCount = 0 Then
                        CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                        CmdEnd.Visible = True
                        CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                        CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                        CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                        CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                        CmdEnd.Text = "這張報價單沒有任何一筆資料 ! 不需要轉成 P/I , 請點此處離開"
                    Else
                        '這個報價單有明細資料
                        ExpTableStru.AdoPiRcFile()
                        ' PIRECORD is searched for the destination P/I number. The result chooses
                        ' between the no-P/I path with DelePi "N", the ordered-P/I refusal, and
                        ' the overwrite checks on the P/I detail file.
                        Mdb3 = OperDir & "PIRECORD.MDB;"
                        SqlString3 = "PIRECORD"
                        Conn3 = CreateObject("ADODB.Connection")
                        Rs3 = CreateObject("ADODB.Recordset")
                        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")

                        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs3.Index = "PINUMBER"
                        Rs3.Open(SqlString3, Conn3, 1, 3, 512)
                        RsOp3 = "Y"

                        Rs3.Seek(TextPiNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs3.EOF = False Then    '有這張官票了
                            ControlHide()
                            ' A PUMRK value of "P" marks a P/I that the refusal message describes
                            ' as already ordered, and such a P/I is never overwritten from a
                            ' quote. Any other value goes on to the detail-file checks.
                            ' ControlHide has already been called by this point, whichever outcome
                            ' follows.
                            ExpTableStru.MPUMK = Trim(Rs3("PUMRK").Value)
                            If ExpTableStru.MPUMK = "P" Then
                                MsgBox("此張官票[P/I]已經下過訂單了, 不能再將報價單轉到 P/I !! ")
                                ' The refusal calls CloseRsConn, closes this form and shows
                                ' EXPALL. The handler does not exit here, but the later If blocks
                                ' test PIQT against other mode strings, so none of them runs.
                                CloseRsConn()
                                Me.Close()
                                EXPALL.Show()
                            Else   '沒有下訂單
                                ' PINO is switched from the quote number to the destination P/I
                                ' number, overwriting the value set for the quote detail file.
                                ExpTableStru.PINO = Trim(TextPiNo.Text)
                                '先檢查有沒有區網 P/I 目錄 .....
                                If Dir(Trim(OPIDIR & ExpTableStru.PINO & ".MDB")) <> "" Then
                                    Mdb1 = OPIDIR & ExpTableStru.PINO & ".MDB;"
                                    Conn1 = CreateObject("ADODB.Connection")
                                    Rs1 = CreateObject("ADODB.Recordset")
                                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

                                    Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                                    SqlString1 = "TABLE1"
                                    Rs1.Index = "ITMREC"
                                    Rs1.Open(SqlString1, Conn1, 1, 3, 512)
                                    RsOp1 = "Y"

                                    ' Shipment test: a row with a non-null, non-zero TSHQTY,
                                    ' PSHQTY, TARQTY or PARQTY sets SHIPPED to "Y", and nothing
                                    ' resets it inside the loop, so one such row anywhere is
                                    ' enough. For example, rows (0,0,0,0) and (null,5,0,0) give
                                    ' "Y", while rows holding only nulls and zeros give "N". The
                                    ' ElseIf chain stops at the first non-zero column of a row,
                                    ' which does not change the result.
                                    If Rs1.RecordCount > 0 Then
                                        SHIPPED = "N"
                                        Rs1.MoveFirst()
                                        Do Until Rs1.EOF = True
                                            If IsDBNull(Rs1("TSHQTY").Value) = False AndAlso Rs1("TSHQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            ElseIf IsDBNull(Rs1("PSHQTY").Value) = False AndAlso Rs1("PSHQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            ElseIf IsDBNull(Rs1("TARQTY").Value) = False AndAlso Rs1("TARQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            ElseIf IsDBNull(Rs1("PARQTY").Value) = False AndAlso Rs1("PARQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            End If
                                            Rs1.MoveNext()
                                        Loop

                                        ' A P/I with shipped quantities is never overwritten from
                                        ' a quote; the user is sent back to EXPALL, as in the
                                        ' ordered case.
                                        If SHIPPED = "Y" Then
                                            MsgBox("區網系統中已經有官式發票 [P/I] " & Trim(TextPiNo.Text) & " , 而且已經有出貨記錄了, 不能轉 !!")
                                            CloseRsConn()
                                            Me.Close()
                                            EXPALL.Show()
                                        Else
                                            ' Rs1 is closed here, before the options appear, and
                                            ' RsOp1 is reset to "N". The guarded close after this
                                            ' If block is then skipped instead of being repeated.
                                            If RsOp1 = "Y" Then
                                                Rs1.Close()
                                                Conn1.Close()
                                                RsOp1 = "N"
                                            End If

                                            ' For an existing P/I with no shipped quantities, the
                                            ' user chooses delete-and-convert, append, or do
                                            ' nothing from OptItem0 to OptItem2. This handler
                                            ' converts nothing on this path and ends once CmdDo is
                                            ' laid out.
                                            FrameItemType.Visible = True
                                            FrameItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                            FrameItemType.Top = QuareTecMdl01.ScrRate * 2000
                                            FrameItemType.Left = QuareTecMdl01.ScrRate2 * 0
                                            FrameItemType.Height = QuareTecMdl01.ScrRate * 3000
                                            FrameItemType.Width = QuareTecMdl01.ScrRate2 * 9600
                                            FrameItemType.Text = "系統中已經有官式發票 [P/I] " & Trim(TextPiNo.Text) & " 了,  請問您要以何種方式處理 !!"

                                            ' The three buttons are fetched from
                                            ' FrameItemType.Controls by the names OptItem0,
                                            ' OptItem1 and OptItem2, so a renamed control would
                                            ' break the loop. Each sits 800 units below the one
                                            ' before it after a ScrRate-scaled offset of 500; with
                                            ' ScrRate 0.1 the tops are 50, 850 and 1650.
                                            For I = 0 To 2
                                                FrameItemType.Controls("OptItem" & I).Visible = True
                                                FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                                                FrameItemType.Controls("OptItem" & I).Top = QuareTecMdl01.ScrRate * 500 + I * 800
                                                FrameItemType.Controls("OptItem" & I).Left = QuareTecMdl01.ScrRate2 * 300
                                                FrameItemType.Controls("OptItem" & I).Height = QuareTecMdl01.ScrRate * 800
                                                FrameItemType.Controls("OptItem" & I).Width = QuareTecMdl01.ScrRate2 * 9600
                                            Next

                                            ' OptItem0 is checked first, so the default choice is
                                            ' to delete the existing P/I and convert into it.
                                            OptItem0.Checked = True
                                            OptItem0.Text = "將原來存在系統中的官票 [P/I] 刪除, 再將報價單轉入這張官票 !!"
                                            OptItem1.Text = "不要將原來存在系統中的官票 [P/I] 刪除, 將報價單加入這張官票 !!"
                                            OptItem2.Text = "不刪官票, 也不轉入, 不做任何處理 !!!"

                                            CmdDo.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                            CmdDo.Visible = True
                                            ' CmdDo sits just under the frame: its Top is the
                                            ' frame's bottom edge plus a ScrRate-scaled gap. With
                                            ' ScrRate 0.1 that is 10 + 200 + 300 = 510.
                                            CmdDo.Top = QuareTecMdl01.ScrRate * 100 + FrameItemType.Top + FrameItemType.Height
                                            CmdDo.Left = QuareTecMdl01.ScrRate2 * 0
                                            CmdDo.Height = QuareTecMdl01.ScrRate * 500
                                            CmdDo.Width = QuareTecMdl01.ScrRate2 * 9600
                                            CmdDo.Text = "選好後請點此處繼續處理您選的項目 !!"
                                        End If
                                    Else '沒有明細資料  直接將 報價單 加到官票
                                        ' A P/I file with no detail rows is treated like a missing
                                        ' file: DelePi is set to "Y" and QtToPi is called
                                        ' directly, with no question asked.
                                        DelePi = "Y" '刪掉沒有明細資料的官票再把報價單加進去
                                        QtToPi()
                                    End If

                                    ' Closes Rs1 only if RsOp1 still reads "Y" at this point. This
                                    ' covers the shipped path, the empty-file path and the path
                                    ' that returns from QtToPi.
                                    If RsOp1 = "Y" Then
                                        Rs1.Close()
                                        Conn1.Close()
                                        RsOp1 = "N"
                                    End If
                                Else     '沒有區網官票目錄
                                    DelePi = "Y"    '刪掉訂單再把報價單加進去
                                    QtToPi()
                                End If
                            End If     '官票有沒有下了訂單的工作  IF Rs3("PUMRK").Value = "P" THEN  的IF
                        Else '沒有這張官票
                            ' Only a P/I number unknown to PIRECORD uses DelePi "N". The other
                            ' direct QtToPi calls in this mode set "Y".
                            DelePi = "N"   '不刪掉任何檔案直接把報價單內容加到官票
                            QtToPi() '呼叫 QTTOPI.SUB  工作
                        End If ' 官票 找不找的到的判斷式
                    End If '報價單有沒有資料明細的判斷式
                End If '報價單有記錄檔的判斷式
            End If '報價單有沒有輸入的判斷式
        End If

        ' PITOQT runs in the other direction: TextPiNo names an existing P/I and TextQtNo the
        ' quote to produce. This time the cleaning step applies to the quote number.
        If ExpTableStru.PIQT = "PITOQT" Then        '將官票[P/I]  轉到報價單
            If Trim(TextQtNo.Text) = "" Or Trim(TextPiNo.Text) = "" Then
                CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                CmdEnd.Visible = True
                CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                CmdEnd.Text = "官式發票或報價單的編號的編號都不能空白 !!!! , 請點此處離開"
            Else
                ExpTableStru.WCStr = Trim(TextQtNo.Text)
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    MsgBox("你在編 報價單編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 _ 了 !!")
                    TextQtNo.Text = ExpTableStru.NewStr
                Else
                    GoTo LineChkB
                End If
LineChkB:
                '先檢查官票記錄檔有沒有這個官票編號
                ExpTableStru.AdoPiRcFile()
                Mdb5 = OperDir & "PIRECORD.MDB;"
                SqlString5 = "PIRECORD"
                Conn5 = CreateObject("ADODB.Connection")
                Rs5 = CreateObject("ADODB.Recordset")

                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs5.Index = "PINUMBER"
                Rs5.Open(SqlString5, Conn5, 1, 3, 512)
                RsOp5 = "Y"

                ' Requery fetches the newly opened PIRECORD table again, and Index is set once
                ' more before Seek because the lookup relies on the PINUMBER index.
                Rs5.Requery()
                Rs5.Index = "PINUMBER"
                Rs5.Seek(TextPiNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = True Then
                    CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                    CmdEnd.Visible = True
                    CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                    CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                    CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                    CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                    CmdEnd.Text = "官票記錄檔沒有 " & Trim(TextPiNo.Text) & " 這張 P/I !! 無法轉回報價單 , 請點此處離開"
                Else '有這張官票
                    '檢查看看官票裡面有沒有明細
                    ExpTableStru.PINO = Trim(TextPiNo.Text)
                    ExpTableStru.AdoPiFile()
                    ' The P/I's detail lines come from OPIDIR & number & ".MDB;", the same
                    ' one-database-per-document layout that quotes use under OQtDir.
                    Mdb4 = OPIDIR & ExpTableStru.PINO & ".MDB;"
                    SqlString4 = "TABLE1"

                    Conn4 = CreateObject("ADODB.Connection")
                    Rs4 = CreateObject("ADODB.Recordset")

                    Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")

                    Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs4.Index = "ITMREC"
                    Rs4.Open(SqlString4, Conn4, 1, 3, 512)
                    RsOp4 = "Y"

                    ' A P/I with no detail rows is not turned into a quote, and the handler stops
                    ' with Rs4 and Rs5 open.
                    If Rs4.RecordCount = 0 Then
                        CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                        CmdEnd.Visible = True
                        CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                        CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                        CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                        CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                        CmdEnd.Text = "這張 P/I 沒有任何一筆資料 ! 不需要轉成報價單,  請點此處離開"
                    Else
                        '這個官票有明細資料
                        ExpTableStru.AdoQtrcFile()
                        Mdb3 = OperDir & "QTRECORD.MDB;"
                        SqlString3 = "QTRECORD"
                        Conn3 = CreateObject("ADODB.Connection")
                        Rs3 = CreateObject("ADODB.Recordset")
                        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")

                        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs3.Index = "PINUMBER"
                        Rs3.Open(SqlString3, Conn3, 1, 3, 512)
                        RsOp3 = "Y"

                        Rs3.Seek(TextQtNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                        ' QTRECORD is checked for the target quote number, but both outcomes set
                        ' DelePi "Y" and call QtToPi. The lookup result therefore does not change
                        ' what this handler calls.
                        If Rs3.EOF = False Then    '有這張報價單了
                            DelePi = "Y"   '刪掉那張報價單 在把這張[PI] 加進去
                            QtToPi()
                        Else '沒有這張報價單
                            DelePi = "Y"  '刪掉報價單 再把這張 PI 加進去  = 改一個檔名轉過去
                            QtToPi()
                        End If
                    End If
                End If
            End If '官票有沒有輸入的判斷式
        End If

        ' QTCOPY and PICOPY share one block. TextQtNo is the source number and TextPiNo the
        ' target, and both live in the same kind of record file. Each message that depends on the
        ' mode is picked by a pair of Ifs on PIQT.
        If ExpTableStru.PIQT = "QTCOPY" Or ExpTableStru.PIQT = "PICOPY" Then        '將報價單或 P/I  複製到另一張報價單或另一張 P/I
            If Trim(TextQtNo.Text) = "" Or Trim(TextPiNo.Text) = "" Then
                CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                CmdEnd.Visible = True
                CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600
                If ExpTableStru.PIQT = "QTCOPY" Then
                    CmdEnd.Text = "兩張報價單的編號都不能空白 !!!! , 請點此處離開"
                End If
                If ExpTableStru.PIQT = "PICOPY" Then
                    CmdEnd.Text = "兩張 P/I 的編號都不能空白 !!!! , 請點此處離開"
                End If
            Else
                ' Copying a document onto its own number is refused. The comparison uses trimmed
                ' values, so "A1" and " A1 " count as the same number.
                If Trim(TextQtNo.Text) = Trim(TextPiNo.Text) Then
                    CmdEnd.Text = "兩張的 [編號] 不能 [都一樣]   !!!! , 請點此處離開"
                Else
                    ' Only the target number in TextPiNo is cleaned. The source number in TextQtNo
                    ' is used as typed for the Seek below.
                    ExpTableStru.WCStr = Trim(TextPiNo.Text)
                    ExpTableStru.WildChrChk()
                    If ExpTableStru.WCChk = "R" Then
                        If ExpTableStru.PIQT = "QTCOPY" Then
                            MsgBox("你在編 報價單編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                        End If
                        If ExpTableStru.PIQT = "PICOPY" Then
                            MsgBox("你在編 P/I 編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                        End If
                        TextPiNo.Text = ExpTableStru.NewStr
                    Else
                        GoTo LineChkC
                    End If
LineChkC:
                    ' The record file chosen here, QTRECORD for QTCOPY or PIRECORD for PICOPY,
                    ' serves both the source lookup and the later duplicate check on the target.
                    If ExpTableStru.PIQT = "QTCOPY" Then
                        ExpTableStru.AdoQtrcFile()
                        Mdb5 = OperDir & "QTRECORD.MDB;"
                        SqlString5 = "QTRECORD"
                    End If

                    If ExpTableStru.PIQT = "PICOPY" Then
                        ExpTableStru.AdoPiRcFile()
                        Mdb5 = OperDir & "PIRECORD.MDB;"
                        SqlString5 = "PIRECORD"
                    End If

                    Conn5 = CreateObject("ADODB.Connection")
                    Rs5 = CreateObject("ADODB.Recordset")
                    Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

                    Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs5.Index = "PINUMBER"
                    Rs5.Open(SqlString5, Conn5, 1, 3, 512)
                    RsOp5 = "Y"
                    Rs5.Seek(TextQtNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    ' If the source number is missing from the chosen record file, the copy ends
                    ' with a message that depends on the mode, and Rs5 is left open.
                    If Rs5.EOF = True Then
                        CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                        CmdEnd.Visible = True
                        CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                        CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                        CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                        CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                        If ExpTableStru.PIQT = "QTCOPY" Then
                            CmdEnd.Text = "報價記錄檔沒有 " & Trim(TextQtNo.Text) & " 這張報價單 !! 無法複製 , 請點此處離開"
                        End If

                        If ExpTableStru.PIQT = "PICOPY" Then
                            CmdEnd.Text = "官票記錄檔沒有 " & Trim(TextQtNo.Text) & " 這張 P/I !! 無法複製 , 請點此處離開"
                        End If

                    Else

                        For G = 0 To Rs5.Fields.Count - 1   '檢查一下,  找出  STRING  欄位, 把NULL 的改成 ""
                            If IsDBNull(Rs5.Fields(G)) = True Then
                                If Rs5.Fields(G).Type = 202 Then   '  202 = ADVARCHAR
                                    Rs5.Fields(G).Value = ""
                                Else
                                    Rs5.Fields(G).Value = 0
                                End If
                            End If
                        Next
                        ' Update saves any field changes made by the loop above to the source row
                        ' before its values are copied out.
                        Rs5.Update()

                        For I = 0 To Rs5.Fields.Count - 1   '報價單的欄位從 0 到 51 共 52 個欄位  所以用  .COUNT - 1 不會 OVER
                            ' The source row is copied into fldsqty by field ordinal at this point
                            ' because the Seek for the target number further down moves Rs5 to
                            ' another row. fldsqty needs at least Fields.Count slots.
                            fldsqty(I) = Rs5.Fields(I).Value
                        Next I

                        ' PINO holds the source number while its detail file is opened: from
                        ' OQtDir for QTCOPY, or from OPIDIR for PICOPY.
                        ExpTableStru.PINO = Trim(TextQtNo.Text)
                        If ExpTableStru.PIQT = "QTCOPY" Then
                            ExpTableStru.AdoQtFile()
                            Mdb4 = OQtDir & ExpTableStru.PINO & ".MDB;"
                        End If
                        If ExpTableStru.PIQT = "PICOPY" Then
                            ExpTableStru.AdoPiFile()
                            Mdb4 = OPIDIR & ExpTableStru.PINO & ".MDB;"
                        End If

                        Conn4 = CreateObject("ADODB.Connection")
                        Rs4 = CreateObject("ADODB.Recordset")

                        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")

                        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        SqlString4 = "TABLE1"

                        Rs4.Index = "ITMREC"
                        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
                        RsOp4 = "Y"

                        ' A source document with no detail lines is not copied, whatever the
                        ' target number.
                        If Rs4.RecordCount = 0 Then
                            CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                            CmdEnd.Visible = True
                            CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                            CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                            CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                            CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                            If ExpTableStru.PIQT = "QTCOPY" Then
                                CmdEnd.Text = "這張報價單沒有任何一筆資料 ! 不需要複製 , 請點此處離開"
                            End If

                            If ExpTableStru.PIQT = "PICOPY" Then
                                CmdEnd.Text = "這張 P/I 沒有任何一筆資料 ! 不需要複製 , 請點此處離開"
                            End If
                        Else
                            '這張報價單有資料, 再先檢查看看需要複製到的那張報價單號碼有沒有重覆
                            Rs5.Requery()
                            Rs5.Index = "PINUMBER"
                            ' Rs5 is reused to look for the target number in the same record file.
                            ' A match means the target already exists and the user must choose; no
                            ' match means a plain add with DelePi "Y" through QtToPi.
                            Rs5.Seek(TextPiNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                ControlHide()
                                FrameItemType.Visible = True
                                FrameItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                FrameItemType.Top = QuareTecMdl01.ScrRate * 2000
                                FrameItemType.Left = QuareTecMdl01.ScrRate2 * 0
                                FrameItemType.Height = QuareTecMdl01.ScrRate * 3000
                                FrameItemType.Width = QuareTecMdl01.ScrRate2 * 9600
                                If ExpTableStru.PIQT = "QTCOPY" Then
                                    FrameItemType.Text = "系統中已經有 " & Trim(TextPiNo.Text) & " 這張報價單了,  請問您要以何種方式處理 !!"
                                End If
                                If ExpTableStru.PIQT = "PICOPY" Then
                                    FrameItemType.Text = "系統中已經有 " & Trim(TextPiNo.Text) & " 這張 P/I 了,  請問您要以何種方式處理 !!"
                                End If

                                For I = 0 To 2
                                    FrameItemType.Controls("OptItem" & I).Visible = True
                                    FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                                    ' Both the offset and the 800-unit step are scaled by ScrRate
                                    ' here; with ScrRate 0.1 the three tops are 50, 130 and 210.
                                    FrameItemType.Controls("OptItem" & I).Top = QuareTecMdl01.ScrRate * 500 + QuareTecMdl01.ScrRate * I * 800
                                    FrameItemType.Controls("OptItem" & I).Left = QuareTecMdl01.ScrRate2 * 300
                                    FrameItemType.Controls("OptItem" & I).Height = QuareTecMdl01.ScrRate * 800
                                    FrameItemType.Controls("OptItem" & I).Width = QuareTecMdl01.ScrRate2 * 9600
                                Next

                                OptItem0.Checked = True
                                If ExpTableStru.PIQT = "QTCOPY" Then
                                    OptItem0.Text = "將原來存在系統中的報價單刪除, 再將報價單資料複製到這張報價單 !!"
                                    OptItem1.Text = "不要將原來存在系統中的報價單刪除, 將報價單加入這張報價單 !!"
                                    OptItem2.Text = "不刪報價, 也不複製, 不做任何處理 !!!"
                                End If
                                If ExpTableStru.PIQT = "PICOPY" Then
                                    OptItem0.Text = "將原來存在系統中的 P/I 刪除, 再將 P/I 資料複製到這張 P/I !!"
                                    OptItem1.Text = "不要將原來存在系統中的 P/I 刪除, 將 P/I 加入這張 P/I !!"
                                    OptItem2.Text = "不刪 P/I, 也不複製, 不做任何處理 !!!"
                                End If

                                CmdDo.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                CmdDo.Visible = True
                                CmdDo.Top = QuareTecMdl01.ScrRate * 100 + FrameItemType.Top + FrameItemType.Height
                                CmdDo.Left = QuareTecMdl01.ScrRate2 * 0
                                CmdDo.Height = QuareTecMdl01.ScrRate * 500
                                CmdDo.Width = QuareTecMdl01.ScrRate2 * 9600
                                CmdDo.Text = "選好後請點此處繼續處理您選的項目 !!"
                            Else '這個號碼沒有資料, 只要 ADD 一筆資料就可以了
                                DelePi = "Y"
                                QtToPi()
                            End If
                        End If   '報價單有沒有資料 RS4.RECORDCOUNT = 0 的判斷式
                    End If
                End If
            End If
        End If

        ' PIPKGCOPY copies one P/I to another number through PiPkgToPiPkg. It follows the PICOPY
        ' checks against PIRECORD and OPIDIR, also stores the source number in PINO2, and offers
        ' no append option.
        If ExpTableStru.PIQT = "PIPKGCOPY" Then        '將 P/I 複製到另一張 P/I

            If Trim(TextQtNo.Text) = "" Or Trim(TextPiNo.Text) = "" Then
                CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                CmdEnd.Visible = True
                CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                CmdEnd.Text = "兩張 P/I 的編號都不能空白 !!!! , 請點此處離開"
            Else
                If Trim(TextQtNo.Text) = Trim(TextPiNo.Text) Then
                    CmdEnd.Text = "兩張的 [編號] 不能 [都一樣]   !!!! , 請點此處離開"
                Else
                    ' As in the copy block, only the target number in TextPiNo is cleaned before
                    ' the lookups.
                    ExpTableStru.WCStr = Trim(TextPiNo.Text)
                    ExpTableStru.WildChrChk()
                    If ExpTableStru.WCChk = "R" Then
                        MsgBox("你在編 P/I 編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                        TextPiNo.Text = ExpTableStru.NewStr
                    Else
                        GoTo LineChkD
                    End If
LineChkD:
                    ExpTableStru.AdoPiRcFile()
                    Mdb5 = OperDir & "PIRECORD.MDB;"
                    SqlString5 = "PIRECORD"
                    Conn5 = CreateObject("ADODB.Connection")
                    Rs5 = CreateObject("ADODB.Recordset")
                    Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

                    Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Rs5.Index = "PINUMBER"
                    Rs5.Open(SqlString5, Conn5, 1, 3, 512)
                    RsOp5 = "Y"
                    Rs5.Seek(TextQtNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF = True Then
                        CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                        CmdEnd.Visible = True
                        CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                        CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                        CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                        CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                        CmdEnd.Text = "官票記錄檔沒有 " & Trim(TextQtNo.Text) & " 這張 P/I !! 無法複製 , 請點此處離開"
                    Else

                        For G = 0 To Rs5.Fields.Count - 1   '檢查一下,  找出  STRING  欄位, 把NULL 的改成 ""
                            If IsDBNull(Rs5.Fields(G)) = True Then
                                If Rs5.Fields(G).Type = 202 Then   '  202 = ADVARCHAR
                                    Rs5.Fields(G).Value = ""
                                Else
                                    Rs5.Fields(G).Value = 0
                                End If
                            End If
                        Next
                        Rs5.Update()

                        ' The source row is captured before Rs5 is moved to the target number, for
                        ' the same reason as in the QTCOPY/PICOPY block.
                        For I = 0 To Rs5.Fields.Count - 1   '報價單的欄位從 0 到 51 共 52 個欄位  所以用  .COUNT - 1 不會 OVER
                            fldsqty(I) = Rs5.Fields(I).Value
                        Next I

                        ExpTableStru.PINO = Trim(TextQtNo.Text)
                        ' PINO2 gets the same source number as PINO; no other mode in this handler
                        ' sets it.
                        ExpTableStru.PINO2 = Trim(TextQtNo.Text)
                        ExpTableStru.AdoPiFile()
                        Mdb4 = OPIDIR & ExpTableStru.PINO & ".MDB;"

                        Conn4 = CreateObject("ADODB.Connection")
                        Rs4 = CreateObject("ADODB.Recordset")

                        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")

                        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        SqlString4 = "TABLE1"

                        Rs4.Index = "ITMREC"
                        Rs4.Open(SqlString4, Conn4, 1, 3, 512)
                        RsOp4 = "Y"
                        If Rs4.RecordCount = 0 Then
                            CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                            CmdEnd.Visible = True
                            CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                            CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                            CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                            CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                            CmdEnd.Text = "這張 P/I 沒有任何一筆資料 ! 不需要複製 , 請點此處離開"
                        Else
                            '這張 P/I 有資料, 再先檢查看看需要複製到的那張 P/I 號碼有沒有重覆
                            Rs5.Requery()
                            Rs5.Index = "PINUMBER"
                            Rs5.Seek(TextPiNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                            ' If the target number is already in PIRECORD, the choice frame is
                            ' built; otherwise PiPkgToPiPkg is called directly with DelePi "Y".
                            If Rs5.EOF = False Then
                                ControlHide()
                                FrameItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                FrameItemType.Top = QuareTecMdl01.ScrRate * 2000
                                FrameItemType.Left = QuareTecMdl01.ScrRate2 * 0
                                FrameItemType.Height = QuareTecMdl01.ScrRate * 3000
                                FrameItemType.Width = QuareTecMdl01.ScrRate2 * 9600
                                FrameItemType.Text = "系統中已經有 " & Trim(TextPiNo.Text) & " 這張 P/I 了,  請問您要以何種方式處理 !!"

                                For I = 0 To 2
                                    FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                                    FrameItemType.Controls("OptItem" & I).Top = QuareTecMdl01.ScrRate * 500 + I * 800
                                    FrameItemType.Controls("OptItem" & I).Left = QuareTecMdl01.ScrRate2 * 300
                                    FrameItemType.Controls("OptItem" & I).Height = QuareTecMdl01.ScrRate * 800
                                    FrameItemType.Controls("OptItem" & I).Width = QuareTecMdl01.ScrRate2 * 9600
                                Next

                                OptItem0.Checked = True
                                ' OptItem1 is hidden and its text cleared. That leaves
                                ' delete-and-copy (OptItem0, checked by default) or do nothing
                                ' (OptItem2).
                                OptItem1.Visible = False
                                OptItem0.Text = "將原來存在系統中的 P/I 刪除, 再將 P/I 資料複製到這張 P/I !!"
                                OptItem1.Text = ""
                                OptItem2.Text = "不刪 P/I, 也不複製, 不做任何處理 !!!"

                                CmdDo.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                CmdDo.Visible = True
                                CmdDo.Top = QuareTecMdl01.ScrRate * 100 + FrameItemType.Top + FrameItemType.Height
                                CmdDo.Left = QuareTecMdl01.ScrRate2 * 0
                                CmdDo.Height = QuareTecMdl01.ScrRate * 500
                                CmdDo.Width = QuareTecMdl01.ScrRate2 * 9600
                                CmdDo.Text = "選好後請點此處繼續處理您選的項目 !!"
                            Else '這個號碼沒有資料, 只要 ADD 一筆資料就可以了
                                DelePi = "Y"
                                PiPkgToPiPkg()
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' NBPITOLAN and NBQTTOLAN copy a document from the files under OperDir, OQtDir and OPIDIR
        ' into the tree under LanDir & "OPERATE\". The one number in TextPiNo names the document
        ' on both sides.
        If ExpTableStru.PIQT = "NBPITOLAN" Or ExpTableStru.PIQT = "NBQTTOLAN" Then '將公司裡面的官票資料轉到網路

            ' Only TextPiNo has to be filled in for these modes; TextQtNo is not read anywhere in
            ' this block.
            If Trim(TextPiNo.Text) = "" Then
                CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                CmdEnd.Visible = True
                CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                CmdEnd.Text = "官式發票或報價單的編號的編號都不能空白 !!!! , 請點此處離開"
            Else
                ExpTableStru.WCStr = Trim(TextPiNo.Text)
                ExpTableStru.WildChrChk()
                If ExpTableStru.WCChk = "R" Then
                    If ExpTableStru.PIQT = "NBQTTOLAN" Then
                        MsgBox("你在編 報價單編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    End If
                    If ExpTableStru.PIQT = "NBPITOLAN" Then
                        MsgBox("你在編 P/I 編號 時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    End If
                    TextPiNo.Text = ExpTableStru.NewStr
                Else
                    GoTo LineChkE
                End If
LineChkE:

                ' The source record file is QTRECORD for NBQTTOLAN and PIRECORD for NBPITOLAN, and
                ' both are searched by the cleaned TextPiNo.
                If ExpTableStru.PIQT = "NBQTTOLAN" Then
                    ExpTableStru.AdoQtrcFile()
                    Mdb5 = OperDir & "QTRECORD.MDB;"
                    SqlString5 = "QTRECORD"
                End If

                If ExpTableStru.PIQT = "NBPITOLAN" Then
                    ExpTableStru.AdoPiRcFile()
                    Mdb5 = OperDir & "PIRECORD.MDB;"
                    SqlString5 = "PIRECORD"
                End If

                Conn5 = CreateObject("ADODB.Connection")
                Rs5 = CreateObject("ADODB.Recordset")
                Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs5.Index = "PINUMBER"
                Rs5.Open(SqlString5, Conn5, 1, 3, 512)
                RsOp5 = "Y"

                Rs5.Seek(TextPiNo.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF = True Then
                    CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                    CmdEnd.Visible = True
                    CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                    CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                    CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                    CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                    If ExpTableStru.PIQT = "NBQTTOLAN" Then
                        CmdEnd.Text = "NOTE BOOK 報價單記錄檔沒有 " & Trim(TextPiNo.Text) & " 這張 報價單 !! 無法轉到網路 , 請點此處離開"
                    End If

                    If ExpTableStru.PIQT = "NBPITOLAN" Then
                        CmdEnd.Text = "NOTE BOOK 官票記錄檔沒有 " & Trim(TextPiNo.Text) & " 這張 P/I !! 無法轉到網路 , 請點此處離開"
                    End If

                Else

                    ExpTableStru.PINO = Trim(TextPiNo.Text)
                    ' A blank LanDir shows a message and then End stops the whole program, so no
                    ' code after it runs in this handler or anywhere else.
                    If Trim(LanDir) = "" Then
                        MsgBox("你的區域網路還沒設定好 !!!")
                        End
                    End If

                    ' The source detail file is picked by mode: OQtDir for quotes, OPIDIR for
                    ' P/Is, named by the trimmed number.
                    If ExpTableStru.PIQT = "NBQTTOLAN" Then
                        Mdb4 = OQtDir & ExpTableStru.PINO & ".MDB;"
                    End If

                    If ExpTableStru.PIQT = "NBPITOLAN" Then
                        Mdb4 = OPIDIR & ExpTableStru.PINO & ".MDB;"
                    End If

                    Conn4 = CreateObject("ADODB.Connection")
                    Rs4 = CreateObject("ADODB.Recordset")

                    Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")

                    Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    SqlString4 = "TABLE1"

                    Rs4.Index = "ITMREC"
                    Rs4.Open(SqlString4, Conn4, 1, 3, 512)
                    RsOp4 = "Y"

                    ' A source document with no detail rows is not transferred, and Rs4 and Rs5
                    ' stay open.
                    If Rs4.RecordCount = 0 Then
                        CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                        CmdEnd.Visible = True
                        CmdEnd.Top = QuareTecMdl01.ScrRate * 2500
                        CmdEnd.Left = QuareTecMdl01.ScrRate2 * 0
                        CmdEnd.Height = QuareTecMdl01.ScrRate * 500
                        CmdEnd.Width = QuareTecMdl01.ScrRate2 * 9600

                        If ExpTableStru.PIQT = "NBQTTOLAN" Then
                            CmdEnd.Text = "NOTE BOOK 這張 報價單 沒有任何一筆資料 ! 不需要轉入區網,  請點此處離開 !!"
                        End If

                        If ExpTableStru.PIQT = "NBPITOLAN" Then
                            CmdEnd.Text = "NOTE BOOK 這張 P/I 沒有任何一筆資料 ! 不需要轉入區網,  請點此處離開 !!"
                        End If
                    Else

                        ' QtrcForNbToLan or PiRcForNbToLan runs before the network record file is
                        ' opened. Mdb10 then points at QTRECORD.MDB or PIRECORD.MDB inside LanDir
                        ' & "OPERATE\". Because nothing is inserted between them, LanDir must end
                        ' in a backslash for the path to form.
                        If ExpTableStru.PIQT = "NBQTTOLAN" Then
                            QtrcForNbToLan()
                            Mdb10 = LanDir & "OPERATE\QTRECORD.MDB;"
                            SqlString = "QTRECORD"
                        End If

                        If ExpTableStru.PIQT = "NBPITOLAN" Then
                            PiRcForNbToLan()
                            Mdb10 = LanDir & "OPERATE\PIRECORD.MDB;"
                            SqlString = "PIRECORD"
                        End If

                        Conn10 = CreateObject("ADODB.Connection")
                        Rs10 = CreateObject("ADODB.Recordset")
                        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")

                        Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                        Rs10.Index = "PINUMBER"
                        Rs10.Open(SqlString, Conn10, 1, 3, 512)
                        RsOp10 = "Y"

                        ' The network record file is searched with the trimmed PINO, the same
                        ' number used to build the detail file names below.
                        Rs10.Seek(ExpTableStru.PINO, ADODB.SeekEnum.adSeekFirstEQ)
                        ' When the network record file has the number, the outcome depends on the
                        ' network detail file. A quote with rows always leads to the choice frame,
                        ' while a P/I with shipped quantities is refused as in QTTOPI.
                        If Rs10.EOF = False Then
                            ControlHide()

                            If ExpTableStru.PIQT = "NBQTTOLAN" Then
                                ' Network detail files are kept in OPERATE\QT-FILE\ or
                                ' OPERATE\PI-FILE\ and named by the document number, just as the
                                ' source side uses OQtDir and OPIDIR.
                                If Dir(Trim(LanDir & "OPERATE\QT-FILE\" & ExpTableStru.PINO & ".MDB")) <> "" Then
                                    Mdb3 = LanDir & "OPERATE\QT-FILE\" & ExpTableStru.PINO & ".MDB;"
                                    Conn3 = CreateObject("ADODB.Connection")
                                    Rs3 = CreateObject("ADODB.Recordset")
                                    Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")

                                    Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                                    SqlString3 = "TABLE1"
                                    Rs3.Index = "ITMREC"
                                    Rs3.Open(SqlString3, Conn3, 1, 3, 512)
                                    RsOp3 = "Y"

                                    ' Quotes have no shipment test: any detail rows lead straight
                                    ' to the three options. Rs3 is closed first, so the guarded
                                    ' close after this If block is skipped.
                                    If Rs3.RecordCount > 0 Then
                                        If RsOp3 = "Y" Then
                                            Rs3.Close()
                                            Conn3.Close()
                                            RsOp3 = "N"
                                        End If
                                        FrameItemType.Visible = True
                                        FrameItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                        FrameItemType.Top = QuareTecMdl01.ScrRate * 2000
                                        FrameItemType.Left = QuareTecMdl01.ScrRate2 * 0
                                        FrameItemType.Height = QuareTecMdl01.ScrRate * 3000
                                        FrameItemType.Width = QuareTecMdl01.ScrRate2 * 9600
                                        FrameItemType.Text = "區網系統中已經有報價單 " & Trim(ExpTableStru.PINO) & " 了,  請問您要以何種方式處理 !!"

                                        For I = 0 To 2
                                            FrameItemType.Controls("OptItem" & I).Visible = True
                                            FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                                            FrameItemType.Controls("OptItem" & I).Top = QuareTecMdl01.ScrRate * 500 + I * 800
                                            FrameItemType.Controls("OptItem" & I).Left = QuareTecMdl01.ScrRate2 * 300
                                            FrameItemType.Controls("OptItem" & I).Height = QuareTecMdl01.ScrRate * 800
                                            FrameItemType.Controls("OptItem" & I).Width = QuareTecMdl01.ScrRate2 * 9600
                                        Next

                                        OptItem0.Checked = True
                                        OptItem0.Text = "將原來存在網路系統中的 報價單 刪除, 再將此報價單轉入區網 !!"
                                        OptItem1.Text = "不要將原來存在網路系統中的 報價單 刪除, 將此報價單的ITEM加入區網報價單的後面 !!"
                                        OptItem2.Text = "不刪報價單, 也不轉入, 不做任何處理 !!!"

                                        CmdDo.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                        CmdDo.Visible = True
                                        CmdDo.Top = QuareTecMdl01.ScrRate * 100 + FrameItemType.Top + FrameItemType.Height
                                        CmdDo.Left = QuareTecMdl01.ScrRate2 * 0
                                        CmdDo.Height = QuareTecMdl01.ScrRate * 500
                                        CmdDo.Width = QuareTecMdl01.ScrRate2 * 9600
                                        CmdDo.Text = "選好後請點此處繼續處理您選的項目 !!"
                                    Else '沒有明細資料  直接將 報價單 加到區網
                                        ' An existing network quote file with no rows is replaced
                                        ' without asking, through NBPiQtToLan with DelePi "Y".
                                        DelePi = "Y" '刪掉沒有明細資料的報價單再把報價單加進去
                                        NBPiQtToLan()
                                    End If

                                    ' Closes Rs3 only while RsOp3 still reads "Y", which covers
                                    ' the path that returns from NBPiQtToLan.
                                    If RsOp3 = "Y" Then
                                        Rs3.Close()
                                        Conn3.Close()
                                        RsOp3 = "N"
                                    End If
                                Else     '沒有區網報價單檔案
                                    ' If the network has no detail file for this quote, the
                                    ' transfer runs straight away with DelePi "Y".
                                    DelePi = "Y"
                                    NBPiQtToLan()
                                End If
                            End If

                            If ExpTableStru.PIQT = "NBPITOLAN" Then
                                If Dir(Trim(LanDir & "OPERATE\PI-FILE\" & ExpTableStru.PINO & ".MDB")) <> "" Then
                                    Mdb3 = LanDir & "OPERATE\PI-FILE\" & ExpTableStru.PINO & ".MDB;"
                                    Conn3 = CreateObject("ADODB.Connection")
                                    Rs3 = CreateObject("ADODB.Recordset")
                                    Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")

                                    Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                                    SqlString3 = "TABLE1"
                                    Rs3.Index = "ITMREC"
                                    Rs3.Open(SqlString3, Conn3, 1, 3, 512)
                                    RsOp3 = "Y"

                                    ' The shipment rule is the same as in the QTTOPI check: one
                                    ' non-null, non-zero TSHQTY, PSHQTY, TARQTY or PARQTY on any
                                    ' network P/I row blocks the transfer.
                                    If Rs3.RecordCount > 0 Then
                                        SHIPPED = "N"
                                        Rs3.MoveFirst()
                                        Do Until Rs3.EOF = True
                                            If IsDBNull(Rs3("TSHQTY").Value) = False AndAlso Rs3("TSHQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            ElseIf IsDBNull(Rs3("PSHQTY").Value) = False AndAlso Rs3("PSHQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            ElseIf IsDBNull(Rs3("TARQTY").Value) = False AndAlso Rs3("TARQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            ElseIf IsDBNull(Rs3("PARQTY").Value) = False AndAlso Rs3("PARQTY").Value <> 0 Then
                                                SHIPPED = "Y"
                                            End If
                                            Rs3.MoveNext()
                                        Loop

                                        ' A network P/I with shipments is refused; the handler
                                        ' calls CloseRsConn, closes this form and shows EXPALL.
                                        If SHIPPED = "Y" Then
                                            MsgBox("區網系統中已經有官式發票 [P/I] " & Trim(TextPiNo.Text) & " , 而且已經有出貨記錄了, 不能轉 !!")
                                            CloseRsConn()
                                            Me.Close()
                                            EXPALL.Show()
                                        Else
                                            ' Rs3 is closed before the options are shown, and
                                            ' resetting RsOp3 makes the guarded close below do
                                            ' nothing.
                                            If RsOp3 = "Y" Then
                                                Rs3.Close()
                                                Conn3.Close()
                                                RsOp3 = "N"
                                            End If

                                            FrameItemType.Visible = True
                                            FrameItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                            FrameItemType.Top = QuareTecMdl01.ScrRate * 2000
                                            FrameItemType.Left = QuareTecMdl01.ScrRate2 * 0
                                            FrameItemType.Height = QuareTecMdl01.ScrRate * 3000
                                            FrameItemType.Width = QuareTecMdl01.ScrRate2 * 9600
                                            FrameItemType.Text = "區網系統中已經有官式發票 [P/I] " & Trim(ExpTableStru.PINO) & " 了,  請問您要以何種方式處理 !!"

                                            For I = 0 To 2
                                                FrameItemType.Controls("OptItem" & I).Visible = True
                                                FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 11)
                                                FrameItemType.Controls("OptItem" & I).Top = QuareTecMdl01.ScrRate * 500 + I * 800
                                                FrameItemType.Controls("OptItem" & I).Left = QuareTecMdl01.ScrRate2 * 300
                                                FrameItemType.Controls("OptItem" & I).Height = QuareTecMdl01.ScrRate * 800
                                                FrameItemType.Controls("OptItem" & I).Width = QuareTecMdl01.ScrRate2 * 9600
                                            Next

                                            OptItem0.Checked = True
                                            OptItem0.Text = "將原來存在網路系統中的官票 [P/I] 刪除, 再將此官票轉入區網 !!"
                                            OptItem1.Text = "不要將原來存在網路系統中的官票 [P/I] 刪除, 將此官票的ITEM加入區網官票 !!"
                                            OptItem2.Text = "不刪官票, 也不轉入, 不做任何處理 !!!"

                                            CmdDo.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 12)
                                            CmdDo.Visible = True
                                            CmdDo.Top = QuareTecMdl01.ScrRate * 100 + FrameItemType.Top + FrameItemType.Height
                                            CmdDo.Left = QuareTecMdl01.ScrRate2 * 0
                                            CmdDo.Height = QuareTecMdl01.ScrRate * 500
                                            CmdDo.Width = QuareTecMdl01.ScrRate2 * 9600
                                            CmdDo.Text = "選好後請點此處繼續處理您選的項目 !!"
                                        End If
                                    Else '沒有明細資料  直接將官票加到區網
                                        ' A network P/I file with no rows is replaced without
                                        ' asking, through NBPiQtToLan with DelePi "Y".
                                        DelePi = "Y" '刪掉沒有明細資料的官票再把官票加進去
                                        NBPiQtToLan()
                                    End If

                                    If RsOp3 = "Y" Then
                                        Rs3.Close()
                                        Conn3.Close()
                                        RsOp3 = "N"
                                    End If
                                Else     '沒有區網官票檔案
                                    ' If the network has no detail file for this P/I, the transfer
                                    ' runs straight away.
                                    DelePi = "Y"
                                    NBPiQtToLan()
                                End If
                            End If

                        Else '區網沒有這張單據
                            ' When the network record file has no row for this number, AA receives
                            ' the last field ordinal of the source record row before NBPiQtToLan
                            ' runs; a row of 52 fields gives 51. None of the found-on-network
                            ' paths above set AA.
                            QuareTecMdl01.AA = Rs5.Fields.Count - 1
                            DelePi = "Y"
                            NBPiQtToLan()
                        End If
                    End If
                End If
            End If
        End If

    End Sub
End Class
