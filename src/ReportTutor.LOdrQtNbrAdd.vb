' Opens the order and quotation status tables through ADODB and drives the number-entry screen for
' adding order or quotation items, including a guided tutorial mode. The two Call…File routines
' each open a keyset recordset with the Jet table-direct option. They store the highest ITMREC
' found in a shared counter, then switch the recordset to the NBRCSTM index and record that choice
' in NowIndex, IndexField and IndexName. LOdrQtNbrAdd lays out the screen from the running totals
' and the last row of Rs1, then layers tutorial text on top when TutorStatus is Y or X. CmdReturn0
' either closes back to EXPALL or moves the tutorial from orders on to quotations.
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    '       [1]=========================================================================
    Sub CallOdstatuFile()
        ' Any GoVer other than LOCAL or AZURE gets its own Jet connection to ODSTATU.MDB in
        ' OperDir. The LOCAL and AZURE values reuse TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoOdstatu()
            ConnOdst = New ADODB.Connection
            RsOdst = New ADODB.Recordset
            MdbOdst = OperDir & "ODSTATU.MDB;"
            ' MdbOdst already ends in ";", so the password clause follows it directly, giving
            ' "Data Source=…ODSTATU.MDB;Jet OLEDB:Database Password=…;".
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsOdst.CursorLocation = 2
            SqlOdst = "ODSTATU"
            ' Server cursor (2), keyset (1), optimistic lock (3) and table-direct (512) are the
            ' settings ADO needs before the Index property can be set further down.
            RsOdst.Open(SqlOdst, ConnOdst, 1, 3, 512)
            RsOpOdst = "Y"
        Else
            TempMdb = OperDir & "ODSTATU.MDB"
            TempSqlStr = "ODSTATU"
            Me.Text = "系統開擋案 7"
            ' Dir returns an empty string when the file is absent, so AdoOdstatu runs before
            ' CheckDbConnecting only in that case.
            If Trim(Dir(TempMdb)) = "" Then
                AdoOdstatu()
            End If
            ' RsOdst is opened on TempConn right after this call, so TempConn must be usable once
            ' CheckDbConnecting returns.
            CheckDbConnecting()
            RsOdst = New ADODB.Recordset
            RsOdst.CursorLocation = 2
            RsOdst.Open(TempSqlStr, TempConn, 1, 3, 512)
            RsOpOdst = "Y"
        End If
        ' Requery first, then order by ITMREC, so that MoveLast lands on the row with the largest
        ' item record number.
        RsOdst.Requery()
        RsOdst.Index = "ITMREC"
        ' On an empty table MoveLast raises error 3021 and jumps to L0. On success execution
        ' simply falls through to L0.
        On Error GoTo L0
        RsOdst.MoveLast()
L0:
        ' For example, an empty table gives TRecOdst = 0, while a last row with ITMREC 42 gives
        ' TRecOdst = 42.
        If Err.Number = 3021 Then
            TRecOdst = 0
        Else
            TRecOdst = RsOdst.Fields("ITMREC").Value
        End If
        ' The second Requery moves back off the last row before switching to the
        ' number-customer-date index used for lookups, and the three shared index variables are
        ' set to match.
        RsOdst.Requery()
        RsOdst.Index = "NBRCSTM"
        NowIndex = "編號-客戶-日期"
        IndexField = "NBR"
        IndexName = "NBRCSTM"
    End Sub

    ''' <summary>
    ''' Same sequence as CallOdstatuFile, but for QTSTATU.MDB, the ConnQtst/RsQtst pair and the
    ''' TRecQtst counter. The Jet password and cursor settings are identical.
    ''' </summary>
    Sub CallQtstatuFile()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoQtstatu()
            ConnQtst = New ADODB.Connection
            RsQtst = New ADODB.Recordset
            MdbQtst = OperDir & "QTSTATU.MDB;"
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsQtst.CursorLocation = 2
            SqlQtst = "QTSTATU"
            RsQtst.Open(SqlQtst, ConnQtst, 1, 3, 512)
            RsOpQtst = "Y"
        Else
            TempMdb = OperDir & "QTSTATU.MDB"
            TempSqlStr = "QTSTATU"
            Me.Text = "系統開擋案 6"
            If Trim(Dir(TempMdb)) = "" Then
                AdoQtstatu()
            End If
            CheckDbConnecting()
            RsQtst = New ADODB.Recordset
            RsQtst.CursorLocation = 2
            RsQtst.Open(TempSqlStr, TempConn, 1, 3, 512)
            RsOpQtst = "Y"
        End If
        ' As in the order version, error 3021 from MoveLast on an empty table leaves TRecQtst at
        ' 0.
        RsQtst.Requery()
        RsQtst.Index = "ITMREC"
        On Error GoTo L0
        RsQtst.MoveLast()
L0:
        If Err.Number = 3021 Then
            TRecQtst = 0
        Else
            TRecQtst = RsQtst.Fields("ITMREC").Value
        End If
        RsQtst.Requery()
        RsQtst.Index = "NBRCSTM"
        NowIndex = "編號-客戶-日期"
        IndexField = "NBR"
        IndexName = "NBRCSTM"
    End Sub
    '        ============================================================
    Public Sub LOdrQtNbrAdd()
        ' Positions are scaled by ScrRate vertically and ScrRate2 horizontally. With ScrRate 1,
        ' LblExp2 gets a Top of 100 + 300×2 = 700.
        ControlHide()
        Dim I As Integer
        For I = 0 To 3
            Controls("LblExp" & I).Visible = True
            Controls("LblExp" & I).Top = ScrRate * 100 + ScrRate * 300 * I
            Controls("LblExp" & I).Left = Me.Left + ScrRate2 * 500
            Controls("LblExp" & I).Height = ScrRate * 300
            Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 你可用下列四種編號來尋找你所需要的資料, 你可指輸入其中一種, 也可輸入"
        LblExp1.Text = "   兩種獲全部, 客戶編號有輸入時, 只與原廠編號合起來判定有無 !!"
        LblExp2.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄都空白 按 PAGEDOWN 鍵 !!"
        LblExp3.Text = " "
        Label1101.Visible = True : Label1101.Top = LblExp3.Top + ScrRate * 300 : Label1101.Left = Me.Left + ScrRate2 * 500 : Label1101.Height = ScrRate * 300 : Label1101.Width = ScrRate2 * 2700
        Label1102.Visible = True : Label1102.Top = LblExp3.Top + ScrRate * 300 : Label1102.Left = Me.Left + ScrRate2 * 3200 : Label1102.Height = ScrRate * 300 : Label1102.Width = ScrRate2 * 2700
        Label1107.Visible = True : Label1107.Top = LblExp3.Top + ScrRate * 300 : Label1107.Left = Me.Left + ScrRate2 * 5900 : Label1107.Height = ScrRate * 300 : Label1107.Width = ScrRate2 * 2700
        Label1100.Visible = True : Label1100.Top = Label1101.Top + ScrRate * 600 : Label1100.Left = Me.Left + ScrRate2 * 4000 : Label1100.Height = ScrRate * 300 : Label1100.Width = ScrRate2 * 3000
        Label1100.Text = "最後輸入的資料編號"
        Label1103.Visible = True : Label1103.Top = Label1101.Top + ScrRate * 900 : Label1103.Left = Me.Left + ScrRate2 * 500 : Label1103.Height = ScrRate * 300 : Label1103.Width = ScrRate2 * 2150
        Label1104.Visible = True : Label1104.Top = Label1101.Top + ScrRate * 900 : Label1104.Left = Me.Left + ScrRate2 * 2650 : Label1104.Height = ScrRate * 300 : Label1104.Width = ScrRate2 * 2150
        Label1105.Visible = True : Label1105.Top = Label1101.Top + ScrRate * 900 : Label1105.Left = Me.Left + ScrRate2 * 4800 : Label1105.Height = ScrRate * 300 : Label1105.Width = ScrRate2 * 2150
        Label1106.Visible = True : Label1106.Top = Label1101.Top + ScrRate * 900 : Label1106.Left = Me.Left + ScrRate2 * 6950 : Label1106.Height = ScrRate * 300 : Label1106.Width = ScrRate2 * 2150
        ' MQDLR is prefixed to the amount. With MAMT = 1234.5, the format gives "1,234.50".
        Label1101.Text = "目前總金額: " & MQDLR & Format(MAMT, "##,###,##0.00")
        If FRTCAC = "2" Then
            ' FRTCAC "2" labels the volume in CBM, and any other value in CFT. For example,
            ' 12.3456 formats as "12.346".
            Label1102.Text = "目前總材積:  " & Format(MMM, "###,##0.000") & " CBM"
        Else
            Label1102.Text = "目前總材積:  " & Format(MMM, "###,##0.000") & " CFT"
        End If
        Label1107.Text = "總重量:  " & Format(MMTGW, "###,##0.00") & " KGS"
        ' When Rs1 has rows, it is reordered by ITMREC so that MoveLast shows the four numbers of
        ' the most recently entered item. An empty Rs1 leaves only the captions.
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Label1103.Text = "原廠: " & Rs1.Fields("NBR").Value
            Label1104.Text = "公司: " & Rs1.Fields("OURNBR").Value
            Label1105.Text = "客戶: " & Rs1.Fields("PINBR").Value
            Label1106.Text = "工廠: " & Rs1.Fields("FCTYNBR").Value
        Else
            Label1103.Text = "原廠: "
            Label1104.Text = "公司: "
            Label1105.Text = "客戶: "
            Label1106.Text = "工廠: "
        End If
        ScreenTurns = "1"
        For I = 0 To 3
            Controls("LblNbr" & I).Visible = True
            Controls("LblNbr" & I).AutoSize = True
            Controls("LblNbr" & I).Top = ScrRate * 5000 + ScrRate * I * 300
            Controls("LblNbr" & I).Left = Me.Left + ScrRate2 * 1300
            Controls("LblNbr" & I).Height = ScrRate * 300
            Controls("LblNbr" & I).Width = ScrRate2 * 3000
            Controls("TxtNbr" & I).Visible = True
            Controls("TxtNbr" & I).Top = Controls("LblNbr" & I).Top
            ' The text boxes start a third of the way across the form, plus 50, and share the Top
            ' of their matching LblNbr label.
            Controls("TxtNbr" & I).Left = Me.Width / 3 + 50
            Controls("TxtNbr" & I).Height = ScrRate * 300
            Controls("TxtNbr" & I).Width = ScrRate2 * 3000
            Controls("TxtNbr" & I).Text = ""
            ' All four boxes are capped at 22 characters. These lines repeat on every loop pass
            ' with the same result.
            TxtNbr0.MaxLength = 22
            TxtNbr1.MaxLength = 22
            TxtNbr2.MaxLength = 22
            TxtNbr3.MaxLength = 22
        Next
        LblNbr0.Text = "如以原廠編號來找, 請於此輸入"
        LblNbr1.Text = "如以公司編號來找, 請於此輸入"
        LblNbr2.Text = "如以客戶編號來找, 請於此輸入"
        LblNbr3.Text = "如以工廠編號來找, 請於此輸入"
        ' IN mode is kept as it is, and any other mode becomes AD.
        If OperMode <> "IN" Then OperMode = "AD"
        CmdReturn0.Visible = True : CmdReturn0.Top = ScrRate * 100 : CmdReturn0.Left = Me.Left + ScrRate2 * 8500 : CmdReturn0.Height = ScrRate * 500 : CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "回主畫面"
        Cmd115.Visible = True : Cmd115.Top = LblNbr0.Top + ScrRate * 800 : Cmd115.Left = Me.Left + ScrRate2 * 7500 : Cmd115.Height = ScrRate * 400 : Cmd115.Width = ScrRate2 * 2000
        Cmd115.ForeColor = Color.Red
        Cmd115.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Cmd115.Text = "或點此進下一畫面"
        ExpBrarorexA.HelpCode = "LodrQtNbrAdd"
        CmdHelp.Visible = True
        CmdHelp.ForeColor = Color.Red : CmdHelp.BackColor = Color.Yellow
        CmdHelp.Top = LblNbr3.Top + LblNbr3.Height + ScrRate * 100 : CmdHelp.Left = ScrRate2 * 50 : CmdHelp.Height = ScrRate * 400 : CmdHelp.Width = ScrRate2 * 9400
        CmdHelp.Text = "如果你還不清礎知道這些編號的用途, 請點此按鈕看說明 !!!"
        ' In the ODAM and QTAM modes an extra button is placed beside the first number box.
        If Para = "ODAM" Or Para = "QTAM" Then
            CmdReturn1.Visible = True : CmdReturn1.Top = LblNbr0.Top : CmdReturn1.Left = Me.Left + ScrRate2 * 7500 : CmdReturn1.Height = ScrRate * 500 : CmdReturn1.Width = ScrRate2 * 2000
            CmdReturn1.Text = "點此按鈕返回修改模式"

        End If
        ' The tutorial applies only outside ODAM and QTAM. It disables Timer1 and the return
        ' button so the user follows the guided steps.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If Para <> "ODAM" And Para <> "QTAM" Then
                Timer1.Enabled = False
                CmdReturn0.Enabled = False
                Cmd115.ForeColor = SystemColors.ControlText
                ' At item 16 only the PI path fills values, and the QT path does nothing here.
                ' Items other than 16 get the caption and the explanation panel.
                If PiQtItemTrn = 16 Then
                    If PIQT = "PI" Then
                        TutorPiQtItemValue()
                    End If
                Else
                    Me.Text = "目前在進行 " & PINO & " 的資料添加 !!!"

                    ' For items 1 to 3, TutorPiQtItemValue runs first, and then the first number
                    ' box is seeded from Text10. Later items start blank.
                    If PiQtItemTrn <= 3 Then
                        TutorPiQtItemValue()
                        TxtNbr0.Text = Trim(Text10.Text)
                    Else
                        TxtNbr0.Text = ""
                    End If
                    ' LblExp20 is a bordered panel placed 300 scaled units below the last-entry
                    ' labels and as wide as LblExp0.
                    LblExp20.Visible = True : LblExp20.ForeColor = Color.Red : LblExp20.BackColor = Color.White : LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
                    LblExp20.BorderStyle = BorderStyle.FixedSingle
                    LblExp20.Top = Label1103.Top + Label1103.Height + ScrRate * 300 : LblExp20.Left = LblExp0.Left : LblExp20.Height = ScrRate * 800 : LblExp20.Width = LblExp0.Width
                    Timer1.Enabled = False
                    ' Only items 1, 2 and 3 get their own text. For a value of 3 or below outside
                    ' that range, LblExp20 keeps whatever text it already held.
                    If PiQtItemTrn <= 3 Then
                        If PIQT = "PI" Then
                            If PiQtItemTrn = 1 Then
                                LblExp20.Text = "這個畫面是要你輸入一個編號, 系統會去看這個編號是否有建檔, 有沒有報過價給客戶, 有那些工廠有生產這個產品!!" & vbCr & vbCr & _
                                     "上面的 [總金額] 總材積] [總重量] 可以供你做整櫃的參考 !! [最後輸入的那筆資料] 可讓你知道目前是輸到那裡了 !" & vbCr & vbCr & _
                                "一般的軟體都只能用 Item No. [原廠編號] 去找資料, 我們的系統可用 4 種編號去找資料 !!    " & vbCrLf & vbCrLf & _
                                "           現在要輸入的是 P/I 第 " & PiQtItemTrn & " 筆資料 ! 系統會多停幾秒讓你看說明 !! " & vbCrLf & vbCrLf & _
                                "如果你已看過也了解了, 可以直接點 [或點此進下一畫面] 到下一步 !! "
                            End If
                            If PiQtItemTrn = 2 Then
                                LblExp20.Text = "         你可以看到上面那些[總金額] 總材積] [總重量]已經不是零了 ! " & vbCrLf & " " & vbCrLf & _
                                "剛才你輸入的那筆資料已經存到各種資料庫去了. 現在要輸入的是 P/I 的第 " & PiQtItemTrn & " 筆資料 !!! " & vbCrLf & vbCrLf & _
                                "雖然經過這樣 3 個畫面你才能輸入一筆資料. 但你可以同時完成許多工作, 應該是好的吧 !      "
                            End If
                            If PiQtItemTrn = 3 Then
                                LblExp20.Text = vbCrLf & "             第 4-15 筆資料系統就直接從背端自己做, 不再顯示在螢幕上了 !!!" & vbCrLf & vbCrLf & "                   現在要輸入的是 P/I 的第 " & PiQtItemTrn & " 筆資料 !!!"
                            End If
                            ' CmdNextPage sits just above the panel's right edge. STEPPAGE and
                            ' FlashObj are set around MouseMoveProcedure to mark this screen's
                            ' next-page step.
                            CmdNextPage.Visible = True : CmdNextPage.Top = LblExp20.Top - ScrRate * 300 : CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 2000 : CmdNextPage.Height = ScrRate * 300 : CmdNextPage.Width = ScrRate2 * 2000
                            STEPPAGE = "MOVETONEXTPAGE"
                            MouseMoveProcedure()
                            FlashObj = "LodrQtNbrAdd"
                        End If
                        'end of "PI"
                        If PIQT = "QT" Then
                            If PiQtItemTrn = 1 Then
                                LblExp20.Text = "這個畫面是要你輸入一個編號, 系統會去看這個編號是否有建檔, 有沒有報過價給客戶, 有那些工廠有生產這個產品!!" & vbCrLf & vbCrLf & _
                                     "                      報價單的操作方式和 官式發票 [P/I] 是一樣的 !!!!! " & vbCrLf & " " & vbCrLf & _
                                "                現在要輸入的是 [報價單] 第 " & PiQtItemTrn & " 筆資料 !!! " & vbCrLf
                            End If
                            If PiQtItemTrn = 2 Then
                                LblExp20.Text = vbCr & vbCrLf & vbCrLf & "              現在要輸入的是 報價單 的第 " & PiQtItemTrn & " 筆資料 !!!"
                            End If
                            If PiQtItemTrn = 3 Then
                                LblExp20.Text = vbCr & "       第 4-15 筆資料系統就直接從背端自己做, 不再顯示在螢幕上了 !!!" & vbCrLf & vbCrLf & "              現在要輸入的是 報價單 的第 " & PiQtItemTrn & " 筆資料 !!!"
                            End If
                            CmdNextPage.Visible = True : CmdNextPage.Top = LblExp20.Top - ScrRate * 300 : CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 2000 : CmdNextPage.Height = ScrRate * 300 : CmdNextPage.Width = ScrRate2 * 2000
                            STEPPAGE = "MOVETONEXTPAGE"
                            MouseMoveProcedure()
                            FlashObj = "LodrQtNbrAdd"
                        End If
                        ' end of "QT"
                    End If
                End If
            End If
        End If
        ' Focus goes to the first number box, including in tutorial mode, where that box may
        ' already hold the seeded number.
        TxtNbr0.Focus()
    End Sub
    '      ----------------------------------------------------------------------------------------------------

    Private Sub CmdReturn0_Click1(sender As Object, e As EventArgs) Handles CmdReturn0.Click
        AA = sender.ToString
        BB = Len(AA)
        ' In the add modes, the order tutorial (ODAD) moves straight on to the quotation tutorial
        ' by switching PIQT and Para. The tutorial ending on QTAD, and any add mode outside the
        ' tutorial, close back to EXPALL.
        If Para = "ODAD" Or Para = "QTAD" Then
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                ' Para becomes QTAD here before the later checks run, and QTAD matches none of
                ' them, so the form stays open.
                If Para = "ODAD" Then
                    PIQT = "QT"
                    Para = "QTAD"
                    InputPiQtNoCstm()
                Else
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            Else
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
        ' In the ODAM and QTAM modes the form closes only when TxtR1Show is ODQTRCD, ODAM or QTAM.
        ' Any other value leaves the button with no effect.
        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODQTRCD" Then
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
        ' Recordsets and connections are closed before the form, and EXPALL is shown afterwards.
        If Para = "PIR" Or Para = "QTR" Or Para = "PIPKGS" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
