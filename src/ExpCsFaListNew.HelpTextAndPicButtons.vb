' Runs a form's startup checks for header records in two Jet databases, supplies context help text
' and tutorial sample values, and drives a picture-import panel. ChKA000Title reuses the shared
' Conn5/Rs5/RsOp5 objects for two lookups in turn and records missing records in the CsA000 and
' FaA000 flags. Cmd40_Click lays out the panel, and its buttons hand off to ChoseFileA, ChoseFileB
' and ChosePicFileC. CHOFILE, set by the file dialogs, must be non-blank before CmdSavePic_Click
' copies the adjusted image into PictDir under the number held in TxtPicNbr.
Imports System.Data.Odbc
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Public Sub ChKA000Title()
        ' Runs before OCstmDir is used to build the customer database path below.
        Call AdoCstmList()
        Conn5 = New Connection
        Rs5 = New Recordset
        Mdb5 = OCstmDir & "CSTMLIST.MDB;"
        SqlString5 = "CSTMLIST"
        ' Mdb5 already ends with a semicolon, so Data Source ends there and the password attribute
        ' follows it directly in the connection string.
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = CursorLocationEnum.adUseServer
        ' The index must be set before opening. Seek only works on a server-side, table-direct
        ' recordset that has a current index; here the index is SNME.
        Rs5.Index = "SNME"
        Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 is "Y" while Rs5 is open, and every close path below sets it back to "N".
        RsOp5 = "Y"
        ' adSeekFirstEQ moves to the first record whose key equals A000. If there is none, the
        ' recordset lands on EOF.
        Rs5.Seek("A000", SeekEnum.adSeekFirstEQ)
        If Rs5.EOF Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            ' In tutorial states Y or X the missing record is only flagged in CsA000, with no
            ' message. When the record exists, CsA000 is left untouched.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                CsA000 = "N"
            Else
                MsgBox("你還沒有設定公司的英文表頭, 進系統後, 請於[客戶]功能中點選[客戶名址資料添加]去做 !" & " 客戶簡名請輸入 A000 !  ")
            End If
        Else
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
        End If

        ' The same open–seek–close pattern is repeated against the factory list, this time seeking
        ' through the CODE index.
        Call AdoFaList()
        Conn5 = New Connection
        Rs5 = New Recordset
        Mdb5 = OFctyDir & "FCTYLIST.MDB;"
        SqlString5 = "FCTYLIST"
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = CursorLocationEnum.adUseServer
        Rs5.Index = "CODE"
        Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
        Rs5.Seek("A000", SeekEnum.adSeekFirstEQ)
        If Rs5.EOF Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                FaA000 = "N"
            Else
                MsgBox("你還沒有設定公司的 中文 表頭, 進系統後, 請於[工廠]功能中點選[工廠名址資料添加]去做 !" & " 工廠代碼請輸入 A000 !  ")
            End If
        Else

            ' In tutorial mode, the keys A0000, GENERAL and HOUSE are checked in order, and only
            ' the first missing one sets FaA000 to P, G or H. For example, if A0000 and GENERAL
            ' exist but HOUSE does not, FaA000 becomes "H". If all three exist, FaA000 is not
            ' changed.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                Rs5.Seek("A0000", SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    FaA000 = "P"
                Else
                    Rs5.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF Then
                        FaA000 = "G"
                    Else
                        Rs5.Seek("HOUSE", SeekEnum.adSeekFirstEQ)
                        If Rs5.EOF Then
                            FaA000 = "H"
                        End If

                    End If

                End If
            End If
            ' The close runs whatever the nested seeks found, so the shared Conn5/Rs5 pair is free
            ' for the next caller.
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"

        End If

    End Sub


    Private Sub Cmd120_Click(
                              ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd120.Click
        ' Any Version value other than "CN" selects the second explanation folder.
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        Text11.Focus()
        sHelpFile = sStartupPath & "\06ODRP\MEGA.MHT"
        ' Dir returns an empty string when the help file is absent, so the handler shows a
        ' download message and exits instead of calling ShowHelp.
        If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
            MsgBox("請到我們的網站: https://www.exportsupport.example 去下載新的操作說明檔 !")
            Exit Sub
        End If
        ' Opens the help file with LblHelp as the parent control.
        Help.ShowHelp(LblHelp, sHelpFile)

    End Sub

    Private Sub Timer1_Tick(
              ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The handler only acts while FlashObj holds this tag, so the same timer can be left
        ' running for other flash targets without effect.
        If FlashObj = "InputPiQtNoCstm" Then
            ' TextFlash works as a tick counter and keeps counting while below 5. Odd counts show
            ' the label in blue with focus on Text30; even counts show red with focus on Text31.
            If CDbl(TextFlash.Text) < 5 Then
                ' VB converts the string to a number for the addition and stores the result back
                ' as text, so "0" becomes "1".
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or
                   TextFlash.Text = "3" Or
                   TextFlash.Text = "5" Or
                   TextFlash.Text = "7" Or
                   TextFlash.Text = "9" Or
                   TextFlash.Text = "11" Or
                   TextFlash.Text = "13" Or
                   TextFlash.Text = "15" Or
                   TextFlash.Text = "17" Or
                   TextFlash.Text = "19" Then
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Text30.Focus()
                Else
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    LblExp20.Text = LblExp20.Text
                    Text31.Focus()
                End If

            Else
                ' Once the counter has reached 5, the next tick leaves the label red, stops the
                ' timer, sets TimerClose to "Y" and returns focus to Text30.
                LblExp20.ForeColor = System.Drawing.Color.Red
                LblExp20.Text = LblExp20.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                Text30.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each branch matches particular values of T1 and targets the control named "Text1" followed
    ''' by that value, so T1 = 18 sets help on Text118. The branches are independent, and values
    ''' matched by none leave help strings unchanged.
    ''' </summary>
    Public Sub Text1HelpTextExplain()

        If T1 = 37 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "1. 當你在此畫面 按 PageDown 键後, 系統就會將資料存到工廠檔和產品檔裏面去了 !" & vbCrLf &
                                      "2 .即使你手邊的資訊不全也沒關係, 只要有[原廠編號]及[公司編號]就可以存檔." &
                                      " 你以後可以從修改程式去補齊需要的資訊 !!   " & vbCrLf &
                                      "3. 如果你輸入的編號是錯的 ! 只要將[原廠編號]變成 空白 , 這筆資料就不會存檔 !! ")
        End If
        If T1 = 0 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "原廠編號是一個產品的原使生產工廠所編的編號. 為一種行業內大家所孰" & vbCrLf &
                                        "悉的編號. 有時同一產品的原廠編號不只一個. 本系統同一產品可以有多" & vbCrLf &
                                        "個原廠編號. 但原廠編號是編號的身分証, 在總資料庫中只有一個. 不會重覆. " & vbCrLf)
        End If
        If T1 = 1 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "公司編號: 由 貴公司自己所編的編號. 本系統認定只要是公司編號相同的產品, 就是同一" &
                                                "   個產品. 公司編號是產品的身分證, 總資料庫 [產品檔] 中, 可能不止一個, 不止一個," &
                                        "因為它可能對應著好多個原廠編號,只要其中任何一個發生變動,其他相同公司編號的原廠編號立刻跟著一起變動,可利用此功能來整合多一個的原廠編號. " & " 例如:" & vbCrLf &
                                        "       原廠編號       公司編號      產品說明 " & vbCrLf &
                                        "     1111122222     1000010000     TEST PRODUCTS " & vbCrLf &
                                        "     1000010000     1000010000     TEST PRODUCTS  " & vbCrLf &
                                        "     1234567890     1000010000     TEST PRODUCTS  " & vbCrLf &
                                        "這三個原廠編號都代表1000010000這個產品, 而產品1000010000有三種不同的原廠編號.")
        End If
        If T1 = 2 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "工廠編號: 供應廠商的產品編號.不同的供應廠有不同的編號.有的根本沒有." &
                                        " 如有此編號時,系統將納入整合,整合後可利用工廠編號來找產品.")
        End If
        If T1 = 3 Or T1 = 4 Or T1 = 5 Or T1 = 6 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "廠牌: 如 MICROSOFT, TOYOTA, EPSON, MOTOROLLA…ETC. " &
                   "也可用建立大分類用. 如: HARDWARE, GIFTS, ….ETC." & vbCrLf &
                    "文字型式: 是某種廠牌所出產的某種產品. 如: OFFICE, COROLLA,PHOTO,小海豚…ETC.  " &
                  " 也可用來建立中分類用." & vbCrLf &
                    "數字型式, 年份: 是某種廠牌所出產的某種產品的系列. 如: 97/2000,  KE70/EE90 , 700 , CD928…ETC." &
                    " 也可用來建立細分類用." & vbCrLf &
                    "    實例供參考:   " &
                    "廠  牌      文字型式     數字型式    年份" & vbCrLf &
                    "                  MICROSOFT     OFFICE        2000     1999" & vbCrLf &
                    "                  TOYOTA        COROLLA       KE70     1985-88" & vbCrLf &
                    "                  MOTOROLLA     小海豚        CD928        " & vbCrLf)

        End If
        If T1 = 17 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "一種產品的基本計量方式. 如 PC, SET, UNIT, DOZEN, GROSS, KIT …ETC.")
        End If
        If T1 = 18 Then
            ' The help strings for 18 and 25 through 32 capture MFA at the moment of the call, so
            ' they must be set again if MFA changes.
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "此工廠 " & MFA & " 最近或現在報給你的價格. 此價鉻 ")
        End If
        If T1 = 25 Or T1 = 26 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "此工廠 " & MFA & " 最近報價的日期及所報的幣別.")
        End If
        If T1 = 27 Or T1 = 28 Or T1 = 29 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "此工廠 " & MFA & " 報給你的最高報價, 報價的日期及所報的幣別.")
        End If
        If T1 = 30 Or T1 = 31 Or T1 = 32 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "此工廠 " & MFA & " 報給你的最低報價, 報價的日期及所報的幣別.")
        End If
        If T1 = 34 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "此工廠報給你的價格是根據何種貨幣.")
        End If
        If T1 = 35 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "此工廠報給你的材積是根據 1. CFT 或 2. CBM 的.")
        End If
        If T1 = 24 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "工廠代碼最多可編到 8 碼. 系統將以此編號在電腦中建立一個檔案. " &
                                        "儲存您由鍵盤上輸入的一筆一筆的產品資料. 所以工廠代碼在工廠名錄中是不可重覆的.")
        End If
        If T1 = 19 Or T1 = 21 Or T1 = 22 Or T1 = 23 Or T1 = 20 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "單位材積: 一種產品的基本單位連包裝盒的材積. 本系統在計算單價及總材積時, " &
                              "都是以單位材積來計算. 但裝箱單除外. 裝箱單是以實際的箱數來計算." & vbCrLf &
                  "標準包裝: 就是所謂的一箱裝幾PCS,SET,UNIT…ETC. 一箱的材積是多少, 淨重毛重是多少." & vbCrLf & vbCrLf &
                  "本系統的處理方式是當單位材積不是空白的時候, 即使你有輸入標準包裝, " &
                  "系統亦不會換算成一單位之材積後取代單位材積. 但當單位材積是空白, 而你有輸入標準包裝的時候," &
                  " 系統就會換算成一單位之材積後將單位材積填上." & vbCrLf)
        End If
        If T1 = 7 Or T1 = 8 Or T1 = 9 Or T1 = 10 Or
           T1 = 11 Or T1 = 12 Or T1 = 13 Or T1 = 14 Or T1 = 15 Or T1 = 16 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & CStr(T1)), "訂單用品名: 就是下訂單給工廠時, 印在訂單上的品名." & vbCrLf &
                                    "上述的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字." &
                                    "  本來一列可輸入 30 個字. 如果輸入了一個中文字, 就只能輸入 29 個字," &
                                    " 如果該列全部都輸入中文, 就只能輸入 15 個字." & vbCrLf & "麻煩的是WINDOW無法預先自動偵測. 所以得要自己算." & vbCrLf & " ")
        End If

    End Sub

    ''' <summary>
    ''' Fills the item entry fields with one of two fixed sample records. This only happens when the
    ''' trimmed MFA equals the sample factory code and PiQtItemTrn is 1 or 2; any other state leaves
    ''' the fields as they are.
    ''' </summary>
    Public Sub TutorPiQtItemValue()
        If Trim(MFA) = "MEGA" Then

            If PiQtItemTrn = 1 Then
                Text10.Text = "04111-24010"
                Text11.Text = "04111-24010"
                Text12.Text = "CHK-1118SK"
                Text13.Text = "TOYOTA"
                Text14.Text = "COLOLLA"
                Text15.Text = "3K"
                Text16.Text = ""
                Text17.Text = "FULL SET GASKET"
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = "SETS"
                Text118.Text = "210"
                Text119.Text = "20"
                Text120.Text = "2.62"
                Text121.Text = "13"
                Text122.Text = "14"
                Text123.Text = ""
                Text124.Text = "MEGA"
                ' All four currency fields take LocUseDolr, so the sample always uses the local
                ' currency setting.
                Text125.Text = LocUseDolr
                Text128.Text = LocUseDolr
                Text131.Text = LocUseDolr
                Text134.Text = LocUseDolr
                Text135.Text = "1"
            End If
            If PiQtItemTrn = 2 Then

                Text10.Text = "10101-H3927"
                Text11.Text = "10101-H3927"
                Text12.Text = "CHK-2211SK"
                Text13.Text = "NISSAN"
                Text14.Text = "SUNNY"
                Text15.Text = "A12"
                Text16.Text = ""
                Text17.Text = "FULL SET GASKET"
                Text18.Text = ""
                Text19.Text = ""
                Text110.Text = ""
                Text111.Text = ""
                Text112.Text = ""
                Text113.Text = ""
                Text114.Text = ""
                Text115.Text = ""
                Text116.Text = ""
                Text117.Text = "SETS"
                Text118.Text = "140"
                Text119.Text = "20"
                Text120.Text = "2.4"
                Text121.Text = "14"
                Text122.Text = "15"
                Text123.Text = ""
                Text124.Text = "MEGA"
                Text125.Text = LocUseDolr
                Text128.Text = LocUseDolr
                Text131.Text = LocUseDolr
                Text134.Text = LocUseDolr
                Text135.Text = "1"
            End If
        End If

    End Sub

    Private Sub Cmd40_Click(ByVal sender As Object,
                            ByVal e As EventArgs) Handles Cmd40.Click

        ' Dir returns an empty string for a missing directory, so the temporary picture folder is
        ' created only on first use.
        If Trim(Dir("C:\01PICTEMP", FileAttribute.Directory)) = "" Then MkDir("C:\01PICTEMP")

        PanelPic.Visible = True
        PanelPic.BorderStyle = BorderStyle.FixedSingle
        PanelPic.AutoScroll = False
        PanelPic.AutoSize = False
        PanelPic.BackColor = Color.White
        ' ScrRate multiplies vertical sizes and ScrRate2 horizontal ones. The panel is placed
        ' relative to the form's own position.
        PanelPic.Top = CInt(Me.Top + ScrRate * 1000)
        PanelPic.Left = CInt(Me.Left + ScrRate2 * 4800)
        PanelPic.Width = CInt(ScrRate2 * 4500)
        PanelPic.Height = CInt(ScrRate * 5000)

        CmdOpenXlsx.Visible = True
        CmdOpenXlsx.Font = New System.Drawing.Font("細明體", FontRate * 8)
        CmdOpenXlsx.AutoEllipsis = True
        CmdOpenXlsx.Top = 0
        CmdOpenXlsx.Left = 0
        CmdOpenXlsx.Height = CInt(ScrRate * 400)
        CmdOpenXlsx.Width = CInt(ScrRate2 * 2500)
        CmdOpenXlsx.ForeColor = Color.Blue
        CmdOpenXlsx.Text = "選取EXCEL檔並將圖片存到 C:\01PICTEMP "


        CmdOpenXlsxOnly.Visible = True
        CmdOpenXlsxOnly.Font = New System.Drawing.Font("細明體", FontRate * 8)
        CmdOpenXlsxOnly.AutoEllipsis = True
        CmdOpenXlsxOnly.Top = CmdOpenXlsx.Top
        CmdOpenXlsxOnly.Left = CmdOpenXlsx.Left + CmdOpenXlsx.Width
        CmdOpenXlsxOnly.Height = CInt(ScrRate * 400)
        CmdOpenXlsxOnly.Width = CInt(ScrRate2 * 2000)
        CmdOpenXlsxOnly.ForeColor = Color.Blue
        CmdOpenXlsxOnly.Text = "只選取EXCEL檔, 由你自己操作 !"

        Pic2.Visible = True
        Pic2.BorderStyle = BorderStyle.FixedSingle
        Pic2.BackColor = Color.White
        ' Each control below is stacked using the previous control's Top plus Height plus a small
        ' scaled gap, so resizing one shifts all those beneath it.
        Pic2.Top = CInt(CmdOpenXlsx.Top + CmdOpenXlsx.Height + ScrRate * 50)
        Pic2.Left = CInt(ScrRate2 * 1000)
        Pic2.Height = CInt(ScrRate * 2500)
        Pic2.Width = CInt(ScrRate2 * 2500)

        CmdPicChose.Visible = True
        CmdPicChose.Font = New System.Drawing.Font("細明體", FontRate * 8)
        CmdPicChose.AutoEllipsis = True
        CmdPicChose.Top = CInt(Pic2.Top + Pic2.Height + ScrRate * 50)
        CmdPicChose.Left = 0
        CmdPicChose.Height = CInt(ScrRate * 400)
        CmdPicChose.Width = CInt(ScrRate2 * 2250)
        CmdPicChose.ForeColor = Color.Blue
        CmdPicChose.Text = "選取或重選圖片檔, 載入到螢幕 !"

        CmdSavePic.Visible = True
        CmdSavePic.Font = New System.Drawing.Font("細明體", FontRate * 8)
        CmdSavePic.AutoEllipsis = True
        CmdSavePic.Top = CInt(Pic2.Top + Pic2.Height + ScrRate * 50)
        CmdSavePic.Left = CInt(ScrRate2 * 2250)
        CmdSavePic.Height = CInt(ScrRate * 400)
        CmdSavePic.Width = CInt(ScrRate2 * 2250)
        CmdSavePic.ForeColor = Color.Blue
        CmdSavePic.Text = "將圖片存入圖片目錄 !"

        TxtPicNbr.Visible = False

        LblPicA.Visible = True
        LblPicA.ForeColor = Color.Red
        LblPicA.Font = New System.Drawing.Font("細明體", FontRate * 8)
        LblPicA.Top = CInt(CmdSavePic.Top + CmdSavePic.Height + ScrRate * 100)
        LblPicA.Left = 0
        LblPicA.Height = CInt(ScrRate * 300)
        LblPicA.Width = CInt(ScrRate2 * 4000)
        LblPicA.Text = "如載入的圖片正確, 請點[請點將圖片存檔] 預定存檔的圖片檔名是: " & TxtPicNbr.Text & ".JPG"

        CmdRtnTo.Visible = True
        CmdRtnTo.Font = New System.Drawing.Font("細明體", FontRate * 8)
        CmdRtnTo.AutoEllipsis = True
        CmdRtnTo.Top = CInt(LblPicA.Top + LblPicA.Height + ScrRate * 100)
        CmdRtnTo.Left = CInt(ScrRate2 * 0)
        CmdRtnTo.Height = CInt(ScrRate * 400)
        CmdRtnTo.Width = CInt(ScrRate2 * 4500)
        CmdRtnTo.ForeColor = Color.Blue
        CmdRtnTo.Text = "暫時隱藏此架框去做別的事 !!!"
        TxtPicNbr.Visible = False

        ' TxtPicNbr becomes the saved picture's file name. It is taken from Text11 in FCTY mode or
        ' Text41 in ALL mode, and any other Para value keeps its earlier contents.
        If Para = "FCTY" Then TxtPicNbr.Text = Trim(Text11.Text)
        If Para = "ALL" Then TxtPicNbr.Text = Trim(Text41.Text)


    End Sub

    ''' <summary>
    ''' The three handlers here only forward to the routines that run the dialogs and load the
    ''' chosen file or picture.
    ''' </summary>
    Private Sub CmdOpenXlsx_Click(ByVal sender As Object,
                            ByVal e As EventArgs) Handles CmdOpenXlsx.Click


        Call ChoseFileA()


    End Sub

    Private Sub CmdOpenXlsxOnly_Click(ByVal sender As Object,
                             ByVal e As EventArgs) Handles CmdOpenXlsxOnly.Click


        Call ChoseFileB()

    End Sub

    Private Sub CmdPicChose_Click(ByVal sender As Object,
                            ByVal e As EventArgs) Handles CmdPicChose.Click

        Call ChosePicFileC()


    End Sub

    Private Sub CmdSavePic_Click(ByVal sender As Object,
                           ByVal e As EventArgs) Handles CmdSavePic.Click
        ' CHOFILE is filled by the file dialogs, so a blank value means no picture has been chosen
        ' yet.
        If Trim(CHOFILE) = "" Then
            MsgBox("你沒有選任何圖片檔案 !!  無法存檔 !!!!")
            Exit Sub
        End If

        ' The copy never overwrites: if PictDir already holds the target name, the save is
        ' refused. PictDir is concatenated directly, so it must end with a path separator.
        If Trim(Dir(PictDir & Trim(TxtPicNbr.Text) & ".JPG", FileAttribute.Normal)) = "" Then
            ' The source name is built by inserting ADJ between ChoFileFront and ChoFileTail. The
            ' target name is the trimmed number plus .JPG, so 04111-24010 becomes PictDir &
            ' "04111-24010.JPG".
            My.Computer.FileSystem.CopyFile(ChoFileFront & "ADJ" & ChoFileTail, PictDir & Trim(TxtPicNbr.Text) & ".JPG")
            MsgBox("圖片已經複製到 " & PictDir & " 的目錄中了 ! 圖片編號: " & TxtPicNbr.Text)
            ' The panel closes only after a successful copy and stays open on refusal, so the user
            ' can choose again.
            PanelPic.Visible = False
        Else
            MsgBox("圖片目錄 " & PictDir & " 中已經有此圖片了 !! 目前不能複製 !!!")
            Exit Sub
        End If


    End Sub

    Private Sub CmdRtnTo_Click(ByVal sender As Object,
                              ByVal e As EventArgs) Handles CmdRtnTo.Click
        ' Only hides the panel. The layout and TxtPicNbr keep their values until Cmd40 lays the
        ' panel out again.
        PanelPic.Visible = False

    End Sub

    Public Sub ChoseFileA()
        ' Excel is started only to read its version number and is closed again straight away.
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing
        FDialog1.Title = "請選EXCEL工作表的路徑及資料夾"
        ' A version above 10 allows both XLS and XLSX in the filter, while older versions are
        ' offered XLS only. For example, "16.0" converts to 16 and gets both.
        If CDbl(ExcelVer) > 10 Then
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS;*.XLSX"
        Else
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS"
        End If
        ' FileName is cleared first, so a cancelled dialog leaves CHOFILE blank and leads to the
        ' message instead of a stale path.
        FDialog1.FileName = ""
        FDialog1.ShowDialog()
        CHOFILE = FDialog1.FileName
        If Trim(CHOFILE) = "" Then
            MsgBox("你沒有選任何檔案 !!")
        Else
            ' Runs only when a file was chosen, with CHOFILE already holding its full path.
            Call OpenExcelFileAndSaveToTemp()
        End If

    End Sub


End Class
