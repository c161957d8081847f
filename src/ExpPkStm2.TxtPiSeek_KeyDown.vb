' Rewrites the invoice prices of every row in Rs1 from a percentage typed into TxtPiSeek, or uses
' the same box to search PIRECORD by a document-number prefix. VOTP1 picks the job: "INVPCNT" or
' "CBCPCNT" means a percentage run, and any other value means a search. In a percentage run, UPINV
' or UPCBC is set to QUP times the percentage divided by 100, and MDCI sets the rounding. When
' PIQT is not "DOCA", each repriced row is also copied into Rs11, found by seeking SRCN on index
' ITMREC, and Rs11 is reopened through OpenInvEachPi whenever PINO changes. After a run the screen
' is reset and Dgd3Refresh redraws the grid; a search either lays out Cmd010–Cmd013 or falls back
' to PiQtRcChoose.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the PINO of the current Rs1 row, compared with OCMPI to tell when the loop has moved
    ''' on to another PI.
    ''' </summary>
    Dim CMPI As String                        '定義 CMPI 為 String
    ''' <summary>
    ''' Holds the SRCN of the current Rs1 row and is the key used to seek the matching record in
    ''' Rs11.
    ''' </summary>
    Dim MPIN As Double                        '定義 MPIN 為 Double

    ''' <summary>
    ''' Only Enter and PageDown do anything; other keys fall through every branch. The DOCA and
    ''' non-DOCA halves price rows the same way, but only the non-DOCA half also writes the new
    ''' price into Rs11.
    ''' </summary>
    Private Sub TxtPiSeek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPiSeek.KeyDown
        ' Loop counters for building control names such as "Cmd110" or "Cmd010"; each loop uses
        ' its own counter.
        Dim dl, dq, dm As Integer
        Dim ek, el, ep As Integer
        '=======     依進貨單位修改外銷發票之單價     ========
        If PIQT = "DOCA" Then
            ' VOTP1 is a mode flag: it is cleared after every percentage run, so the next Enter in
            ' this box runs the search branch instead.
            If VOTP1 = "INVPCNT" Or VOTP1 = "CBCPCNT" Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                    ' The text must be numeric, such as "95" or "87.5"; empty or non-numeric text
                    ' goes to the Else branch, which shows a message and restores the screen
                    ' without changing any row.
                    If IsDBNull(Trim(TxtPiSeek.Text)) = False And IsNumeric(TxtPiSeek.Text) = True Then
                        ' Rewinds first so that every row is repriced, wherever the cursor was
                        ' left.
                        Rs1.MoveFirst()                                   '到第一筆記錄
                        Do While Not Rs1.EOF = True                   ' 若不是第一筆檔尾則.......
                            ' Exactly 100 copies QUP unchanged, with no rounding step.
                            If CDbl(TxtPiSeek.Text) = 100 Then
                                If VOTP1 = "INVPCNT" Then
                                    Rs1.Fields("UPINV").Value = Rs1.Fields("QUP").Value
                                Else
                                    Rs1.Fields("UPCBC").Value = Rs1.Fields("QUP").Value
                                End If
                            Else
                                ' MDCI sets the decimals: "4" keeps 4, "3" keeps 3, "1" keeps 1,
                                ' and any other value keeps 2. For example, QUP 12.34 at 90 gives
                                ' 11.106, stored as 11.106 for "4" or "3", 11.1 for "1" and 11.11
                                ' otherwise.
                                If MDCI = "4" Then                   '若退位為.0000則........
                                    If VOTP1 = "INVPCNT" Then
                                        ' Format rounds to the places in the pattern and drops
                                        ' trailing zeros, and CDbl turns the text back into a
                                        ' number before it is stored.
                                        Rs1.Fields("UPINV").Value = _
                                        CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "####0.####"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = _
                                        CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "####0.####"))
                                    End If
                                Else
                                    If MDCI = "3" Then                   '若退位為.000則........
                                        If VOTP1 = "INVPCNT" Then
                                            Rs1.Fields("UPINV").Value = _
                                            CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#####0.###"))
                                        Else
                                            Rs1.Fields("UPCBC").Value = _
                                            CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#####0.###"))
                                        End If
                                    Else
                                        If MDCI = "1" Then                    '若退位為.0則........
                                            If VOTP1 = "INVPCNT" Then
                                                Rs1.Fields("UPINV").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#######0.#"))
                                            Else
                                                Rs1.Fields("UPCBC").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#######0.#"))
                                            End If
                                        Else                                                           '若退位為.00則......
                                            If VOTP1 = "INVPCNT" Then
                                                Rs1.Fields("UPINV").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "######0.##"))
                                            Else
                                                Rs1.Fields("UPCBC").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "######0.##"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Saves this row's new price before the cursor moves to the next row.
                            Rs1.Update()                                '資料更新
                            Rs1.MoveNext()                              '到下一筆記錄
                        Loop
                        '----上列做法會先把 UPINV 變掉, 若還有餘額, 則可降低單價分攤出去,所以------
                        If VOTP1 = "INVPCNT" Then
                            ' The message names the price that was changed, UPINV or UPCBC,
                            ' according to the mode.
                            MsgBox("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!!")
                        Else
                            MsgBox("算好了, 各 P/I 的 JALRINEX 價也改好了 !!!!!!!!")
                        End If
                        ' Leaves percentage mode and hides the input so the normal command buttons
                        ' come back.
                        VOTP1 = ""
                        Label10.Visible = False
                        TxtPiSeek.Visible = False                                 '定義 TxtPISeek 為隱藏
                        ' Shows Cmd110 to Cmd119 again, by name, through the Controls collection.
                        For dl = 10 To 19                            '定義 dl=10 TO 19
                            Me.Controls("Cmd1" & dl).Visible = True
                        Next dl
                        ' Redraws the grid so the new prices are visible.
                        Call Dgd3Refresh()
                    Else
                        ' No row has been touched at this point; the reset below matches the one
                        ' after a successful run.
                        MsgBox("您沒有輸入任何數字 !!!")
                        VOTP1 = ""
                        Label10.Visible = False
                        TxtPiSeek.Visible = False                                 '定義 TxtPISeek 為隱藏
                        For dm = 10 To 19                            '定義 dm=10 TO 19
                            Me.Controls("Cmd1" & dm).Visible = True
                        Next dm
                        Call Dgd3Refresh()
                    End If
                End If
            Else
                ' In search mode the text is a prefix of a document number.
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then    '資料輸入於 TxtPISeek
                    ' Rs2 is closed so its Source can be replaced and opened again.
                    Rs2.Close()                                               '[rs2]關閉
                    ' BETWEEN prefix and prefix plus "Z" selects numbers that start with the
                    ' prefix: "EX12" matches "EX12" and "EX12A05" but not "EX12Z1", which sorts
                    ' after "EX12Z". Single quotes are doubled so the text stays inside the
                    ' literal.
                    Rs2.Source = _
                    "SELECT PINUMBER,TLE,COUNTRY,DATE,TERMS,PTERM,QDLR,RATE,QRAT,FREIGHT,INSUR,AM,QPFT,QCAC,MAKER,KEYIN,CUSTOMER," & _
                    "ADDRESS,CITY,SHMK1,SHMK2,SHMK3,SHMK4,SHMK5,SHMK6,SHMK7,SHMK8,SHMK9,SHMK10,PUMRK,TYPE FROM PIRECORD WHERE PINUMBER " & _
                    "BETWEEN '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "' AND '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "Z' " & _
                    "ORDER BY PINUMBER"
                    Rs2.Open()
                    ' With no match, Rs2 is closed, Conn2 is closed unless GoVer is "LOCAL" or
                    ' "AZURE", and control returns to PiQtRcChoose.
                    If Rs2.RecordCount = 0 Then
                        MsgBox("無此系列之文件編號 !!")
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                        Call PiQtRcChoose()
                    Else
                        ' Places Cmd010–Cmd013 side by side along the top, each a quarter of a
                        ' 9600-wide strip scaled by ScrRate2. For example, dq = 12 gives Left =
                        ' ScrRate2 * 4800.
                        For dq = 10 To 13
                            Me.Controls("Cmd0" & dq).Visible = True
                            Me.Controls("Cmd0" & dq).Top = (ScrRate * 0)
                            Me.Controls("Cmd0" & dq).Left = _
                               (ScrRate2 * (dq - 10) * 9600 / 4)
                            Me.Controls("Cmd0" & dq).Height = (ScrRate * 400)
                            Me.Controls("Cmd0" & dq).Width = (ScrRate2 * 9600 / 4)
                        Next dq
                        ' Captions for the four buttons laid out above.
                        Cmd010.Text = "選定箭頭那筆資料"
                        Cmd011.Text = "自輸官式發票編號搜尋"
                        Cmd012.Text = "隱藏說明"
                        Cmd013.Text = "結    束"
                    End If
                End If
            End If
        Else
            '=======     依外幣單價修改外銷發票之單價     ========
            If VOTP1 = "INVPCNT" Or VOTP1 = "CBCPCNT" Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                    If IsDBNull(Trim(TxtPiSeek.Text)) = False And IsNumeric(TxtPiSeek.Text) = True Then
                        Rs1.MoveFirst()                                   '到第一筆記錄
                        ' OCMPI and DEPTCODE are seeded from the first row so that the invoice set
                        ' for that PI is opened once before the loop starts.
                        OCMPI = Trim(Rs1.Fields("PINO").Value)            '定義 OCMPI 為[PI NO]
                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)            '定義 DEPTCODE 為[OTR5]
                        If Trim(OCMPI) <> "" Then
                            Call OpenInvEachPi()
                        End If
                        Do While Rs1.EOF = False                   ' 若不是第一筆檔尾則.......
                            If CDbl(TxtPiSeek.Text) = 100 Then
                                If VOTP1 = "INVPCNT" Then
                                    Rs1.Fields("UPINV").Value = Rs1.Fields("QUP").Value
                                Else
                                    Rs1.Fields("UPCBC").Value = Rs1.Fields("QUP").Value
                                End If
                            Else
                                If MDCI = "4" Then                   '若退位為.0000則........
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = _
                                        CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "####0.####"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = _
                                        CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "####0.####"))
                                    End If
                                Else
                                    If MDCI = "3" Then                   '若退位為.000則........
                                        If VOTP1 = "INVPCNT" Then
                                            Rs1.Fields("UPINV").Value = _
                                            CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#####0.###"))
                                        Else
                                            Rs1.Fields("UPCBC").Value = _
                                            CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#####0.###"))
                                        End If
                                    Else
                                        If MDCI = "1" Then                    '若退位為.0則........
                                            If VOTP1 = "INVPCNT" Then
                                                Rs1.Fields("UPINV").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#######0.#"))
                                            Else
                                                Rs1.Fields("UPCBC").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "#######0.#"))
                                            End If
                                        Else                                                           '若退位為.00則......
                                            If VOTP1 = "INVPCNT" Then
                                                Rs1.Fields("UPINV").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "######0.##"))
                                            Else
                                                Rs1.Fields("UPCBC").Value = _
                                                CDbl(Format((Rs1.Fields("QUP").Value * CDbl(TxtPiSeek.Text)) / 100, "######0.##"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' The Rs1 row is saved before its values are read for the Rs11 update
                            ' below.
                            Rs1.Update()                                '資料更新
                            '更新外銷發票之金額
                            CMPI = Trim(Rs1.Fields("PINO").Value)           '[PI NO]定義給 CMPI
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)           '[OTR5]定義給 DEPTCODE
                            ' SRCN is read after the update and is the value looked up in Rs11's
                            ' ITMREC index.
                            MPIN = Rs1.Fields("SRCN").Value                    '定義 MPIN 為[SRCN]
                            ' When PINO changes, an open Rs11 and Conn11 are closed, RsOp11 is set
                            ' to "N", and the set for the new PI is opened. If rows of one PI are
                            ' not next to each other, the set is reopened each time the PI
                            ' switches.
                            If Trim(CMPI) <> Trim(OCMPI) Then
                                OCMPI = Trim(CMPI)
                                If RsOp11 = "Y" Then
                                    Rs11.Close()                    '[Rs11]關閉
                                    Conn11.Close()
                                End If
                                RsOp11 = "N"
                                Call OpenInvEachPi()
                            End If
                            If RsOp11 = "Y" Then
                                ' Requery reloads Rs11 before Index is set and Seek runs.
                                ' adSeekFirstEQ moves to the first record whose key equals MPIN,
                                ' and EOF after the seek means there is no such item, so the row
                                ' is skipped.
                                Rs11.Requery()                                    '重新查詢
                                Rs11.Index = "ITMREC"                                 '直接指向[ITMREC]這個索引
                                Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)                                 ' 由MPIN 值開始搜尋 MKEY-RS11
                                If Rs11.EOF = False Then
                                    If VOTP1 = "INVPCNT" Then
                                        ' Copies the price just computed for this Rs1 row, so both
                                        ' recordsets hold the same rounded value.
                                        Rs11.Fields("UPINV").Value = Rs1.Fields("UPINV").Value
                                    Else
                                        Rs11.Fields("UPCBC").Value = Rs1.Fields("UPCBC").Value
                                    End If
                                    Rs11.Update()                                '資料更新
                                End If
                            End If

                            Rs1.MoveNext()                              '到下一筆記錄
                        Loop

                        '----上列做法會先把 UPINV 變掉, 若還有餘額, 則可降低單價分攤出去,所以------

                        If RsOp11 = "Y" Then
                            Rs11.Close()                  '[Rs11]關閉
                            Conn11.Close()
                            RsOp11 = "N"
                        End If
                        If VOTP1 = "INVPCNT" Then
                            MsgBox("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!!")
                        Else
                            MsgBox("算好了, 各 P/I 的 JALRINEX 價也改好了 !!!!!!!!")
                        End If
                        ' This reset matches the DOCA branch: leave percentage mode, hide the
                        ' input, restore Cmd110–Cmd119 and refresh the grid.
                        VOTP1 = ""
                        Label10.Visible = False
                        TxtPiSeek.Visible = False                                 '定義 TxtPISeek 為隱藏
                        For ek = 10 To 19                            '定義 ek=10 TO 19
                            Me.Controls("Cmd1" & ek).Visible = True
                        Next ek
                        Call Dgd3Refresh()
                    Else
                        ' Invalid input ends the run with Rs1 unchanged and Rs11 never opened.
                        MsgBox("您沒有輸入任何數字 !!!")
                        VOTP1 = ""
                        Label10.Visible = False
                        TxtPiSeek.Visible = False                                 '定義 TxtPISeek 為隱藏
                        For el = 10 To 19                            '定義 el=10 TO 19
                            Me.Controls("Cmd1" & el).Visible = True
                        Next el
                        Call Dgd3Refresh()
                    End If
                End If
            Else
                ' This search is the same as in the DOCA branch: the text is a prefix, with quotes
                ' doubled in the query.
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then    '資料輸入於 TxtPISeek
                    Rs2.Close()                                               '[rs2]關閉
                    Rs2.Source = _
                    "SELECT PINUMBER,TLE,COUNTRY,DATE,TERMS,PTERM,QDLR,RATE,QRAT,FREIGHT,INSUR,AM,QPFT,QCAC,MAKER,KEYIN,CUSTOMER," & _
                    "ADDRESS,CITY,SHMK1,SHMK2,SHMK3,SHMK4,SHMK5,SHMK6,SHMK7,SHMK8,SHMK9,SHMK10,PUMRK,TYPE FROM PIRECORD WHERE PINUMBER " & _
                    "BETWEEN '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "' AND '" & Replace(Trim(TxtPiSeek.Text), "'", "''") & "Z' " & _
                    "ORDER BY PINUMBER"
                    Rs2.Open()
                    ' With no match, Conn2 is kept open only when GoVer is "LOCAL" or "AZURE",
                    ' before control returns to PiQtRcChoose.
                    If Rs2.RecordCount = 0 Then
                        MsgBox("無此系列之文件編號 !!")
                        Rs2.Close()
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
                        Call PiQtRcChoose()
                    Else
                        ' Same top-row layout of the four Cmd0 buttons as in the DOCA branch; for
                        ' example, ep = 13 gives Left = ScrRate2 * 7200.
                        For ep = 10 To 13
                            Me.Controls("Cmd0" & ep).Visible = True
                            Me.Controls("Cmd0" & ep).Top = (ScrRate * 0)
                            Me.Controls("Cmd0" & ep).Left = _
                               (ScrRate2 * (ep - 10) * 9600 / 4)
                            Me.Controls("Cmd0" & ep).Height = (ScrRate * 400)
                            Me.Controls("Cmd0" & ep).Width = (ScrRate2 * 9600 / 4)
                        Next ep
                        Cmd010.Text = "選定箭頭那筆資料"
                        Cmd011.Text = "自輸官式發票編號搜尋"
                        Cmd012.Text = "隱藏說明"
                        Cmd013.Text = "結    束"
                    End If
                End If
            End If
        End If
    End Sub
End Class
