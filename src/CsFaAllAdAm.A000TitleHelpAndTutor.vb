' Supports the item entry form with startup checks, context help and tutorial data. ChKA000Title
' opens the customer list and then the factory list Access databases through the shared Conn5,
' Rs5, Mdb5 and RsOp5 fields. It seeks reserved key records in each, and either warns the user or,
' in tutor mode, records what is missing in CsA000 and FaA000. Text1HelpTextExplain attaches help
' text to the TextBox chosen by T1, and TutorPiQtItemValue fills those same TextBoxes with sample
' items. Timer1_Tick flashes a label during the tutorial, and Cmd120_Click opens a help file if it
' exists.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that the reserved A000 header record exists in both the customer list and the factory
    ''' list. Outside tutor mode a missing record only produces a message. In tutor mode
    ''' (TutorStatus Y or X) the result is left in CsA000 and FaA000 for later code to act on.
    ''' </summary>
    Sub ChKA000Title()
        Call ExpTableStru.AdoCstmList()
        Conn5 = New ADODB.ConnectionClass
        Rs5 = New ADODB.RecordsetClass
        ' The trailing semicolon ends the Data Source part, so the concatenated string reads Data
        ' Source=<dir>CSTMLIST.MDB;Jet OLEDB:Database Password=...
        Mdb5 = OCstmDir & "CSTMLIST.MDB" & ";"
        SqlString5 = "CSTMLIST"
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek needs a server-side cursor, a named index and a table opened with adCmdTableDirect.
        ' SNME is the index searched for the short name A000.
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Index = "SNME"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 records whether Rs5 is open: Y here, and N after each close below.
        RsOp5 = "Y"
        ' adSeekFirstEQ positions on the first exact match; with no match the recordset is at EOF,
        ' which the test below relies on.
        Rs5.Seek("A000", ADODB.SeekEnum.adSeekFirstEQ)
        If Rs5.EOF Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            ' In tutor mode no message is shown; CsA000 = N flags the missing customer header
            ' instead.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                CsA000 = "N"
            Else
                MsgBox("你還沒有設定公司的英文表頭, 進系統後, 請於[客戶]功能中點選[客戶名址資料添加]去做 ! 客戶簡名請輸入 A000 !  ")
            End If
        Else
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
        End If
        Call ExpTableStru.AdoFaList()
        Conn5 = New ADODB.ConnectionClass
        Rs5 = New ADODB.RecordsetClass
        Mdb5 = OFctyDir & "FCTYLIST.MDB" & ";"
        SqlString5 = "FCTYLIST"
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The CODE index is searched here, so A000 is looked up as a factory code rather than a
        ' short name.
        Rs5.Index = "CODE"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
        Rs5.Seek("A000", ADODB.SeekEnum.adSeekFirstEQ)
        If Rs5.EOF Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                FaA000 = "N"
            Else
                MsgBox("你還沒有設定公司的 中文 表頭, 進系統後, 請於[工廠]功能中點選[工廠名址資料添加]去做 ! 工廠代碼請輸入 A000 !  ")
            End If
        Else

            ' Only in tutor mode, and only when A000 is present, the codes A0000, GENERAL and
            ' HOUSE are sought in that order. FaA000 is set to P, G or H for the first one
            ' missing. For example, if A0000 exists but GENERAL does not, FaA000 becomes G and
            ' HOUSE is not sought. If all three exist, FaA000 keeps its earlier value.
            If TutorStatus = "Y" Or TutorStatus = "X" Then
                Rs5.Seek("A0000", ADODB.SeekEnum.adSeekFirstEQ)
                If Rs5.EOF Then
                    FaA000 = "P"
                Else
                    Rs5.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs5.EOF Then
                        FaA000 = "G"
                    Else
                        Rs5.Seek("HOUSE", ADODB.SeekEnum.adSeekFirstEQ)
                        If Rs5.EOF Then
                            FaA000 = "H"
                        End If
                    End If
                End If
            End If
            ' Both branches close the recordset and connection before returning, so Rs5 and Conn5
            ' can be reassigned by the next caller.
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
        End If
    End Sub
    ''' <summary>
    ''' Opens the instructions for this screen from a folder chosen by Version: CN selects the
    ''' EXPCHS tree and any other value selects the EXPCHT tree.
    ''' </summary>
    Private Sub Cmd120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd120.Click
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        Text11.Focus()
        sHelpFile = sStartupPath & "\06ODRP\MEGA.MHT"
        ' Dir returns an empty string when the file does not exist, so a missing help file shows a
        ' message and ShowHelp is not called.
        If Trim(Dir(sHelpFile)) = "" Then
            MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
        Else
            Help.ShowHelp(LblHelp, sHelpFile) ' include path
        End If

    End Sub
    ''' <summary>
    ''' Flashes LblExp20 while FlashObj is InputPiQtNoCstm, using TextFlash as a tick counter. While
    ''' the count is below 5, each tick adds one. Odd counts turn the label blue and focus Text30;
    ''' even counts turn it red and focus Text31. Starting from 0, ticks give 1 blue, 2 red, 3 blue,
    ''' 4 red, 5 blue, and the sixth tick takes the Else branch.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If FlashObj = "InputPiQtNoCstm" Then
            If TextFlash.Text < 5 Then
                TextFlash.Text += 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Or TextFlash.Text = "7" Or TextFlash.Text = "9" Or TextFlash.Text = "11" Or TextFlash.Text = "13" Or TextFlash.Text = "15" Or TextFlash.Text = "17" Or TextFlash.Text = "19" Then
                    LblExp20.ForeColor = Color.Blue
                    LblExp20.Text = LblExp20.Text
                    Text30.Focus()
                Else
                    LblExp20.ForeColor = Color.Red
                    LblExp20.Text = LblExp20.Text
                    Text31.Focus()
                End If

            Else
                ' Once the counter reaches 5, the label stays red, the timer is stopped and
                ' TimerClose = Y marks the flash as finished, with focus on Text30.
                LblExp20.ForeColor = Color.Red
                LblExp20.Text = LblExp20.Text
                Timer1.Stop()
                Timer1.Enabled = False
                TimerClose = "Y"
                Text30.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the HelpProvider string for the TextBox named Text1 followed by T1, so T1 = 24 targets
    ''' Text124 and T1 = 0 targets Text10. The tested values do not overlap, so each call sets at
    ''' most one help string. Values such as 33 or 36 set none.
    ''' </summary>
    Sub Text1HelpTextExplain()
        If T1 = 37 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "1. 當你在此畫面 按 PageDown 键後, 系統就會將資料存到工廠檔和產品檔裏面去了 !" & vbNewLine & _
                                        "2 .即使你手邊的資訊不全也沒關係, 只要有[原廠編號]及[公司編號]就可以存檔. 你以後可以從修改程式去補齊需要的資訊 !!   " & vbNewLine & _
                                        "3. 如果你輸入的編號是錯的 ! 只要將[原廠編號]變成 空白 , 這筆資料就不會存檔 !! ")
        End If
        If T1 = 0 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "原廠編號是一個產品的原使生產工廠所編的編號. 為一種行業內大家所孰" & vbNewLine & _
                                        "悉的編號. 有時同一產品的原廠編號不只一個. 本系統同一產品可以有多" & vbNewLine & _
                                        "個原廠編號. 但原廠編號是編號的身分証, 在總資料庫中只有一個. 不會重覆. " & vbNewLine)

        End If
        If T1 = 1 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "公司編號: 由 貴公司自己所編的編號. 本系統認定只要是公司編號相同的產品, 就是同一   個產品. 公司編號是產品的身分證, 總資料庫 [產品檔] 中, " & _
                                        "可能不止一個, 不止一個,因為它可能對應著好多個原廠編號,只要其中任何一個發生變動,其他相同公司編號的原廠編號立刻跟著一起變動,可利用此功能來整合多一個的原廠編號.  例如:" & vbNewLine & _
                                        "       原廠編號       公司編號      產品說明 " & vbNewLine & _
                                        "     1111122222     1000010000     TEST PRODUCTS " & vbNewLine & _
                                        "     1000010000     1000010000     TEST PRODUCTS  " & vbNewLine & _
                                        "     1234567890     1000010000     TEST PRODUCTS  " & vbNewLine & _
                                        "這三個原廠編號都代表1000010000這個產品, 而產品1000010000有三種不同的原廠編號.")
        End If
        If T1 = 2 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "工廠編號: 供應廠商的產品編號.不同的供應廠有不同的編號.有的根本沒有. " & _
                                        "如有此編號時,系統將納入整合,整合後可利用工廠編號來找產品.")
        End If
        If T1 = 3 Or T1 = 4 Or T1 = 5 Or T1 = 6 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "廠牌: 如 MICROSOFT, TOYOTA, EPSON, MOTOROLLA…ETC. 也可用建立大分類用. 如: HARDWARE, GIFTS, ….ETC." & vbNewLine & _
                                        "文字型式: 是某種廠牌所出產的某種產品. 如: OFFICE, COROLLA,PHOTO,小海豚…ETC.   也可用來建立中分類用." & vbNewLine & _
                                        "數字型式, 年份: 是某種廠牌所出產的某種產品的系列. 如: 97/2000,  KE70/EE90 , 700 , CD928…ETC. 也可用來建立細分類用." & vbNewLine & _
                                        "    實例供參考:   廠  牌      文字型式     數字型式    年份" & vbNewLine & _
                                        "                  MICROSOFT     OFFICE        2000     1999" & vbNewLine & _
                                        "                  TOYOTA        COROLLA       KE70     1985-88" & vbNewLine & _
                                        "                  MOTOROLLA     小海豚        CD928        " & vbNewLine & _
                                        "")
        End If

        If T1 = 17 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "一種產品的基本計量方式. 如 PC, SET, UNIT, DOZEN, GROSS, KIT …ETC.")
        End If
        If T1 = 18 Then
            ' The help texts for fields 18 and 25 to 32 embed the current factory code MFA at call
            ' time. They show a stale code unless set again after MFA changes.
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "此工廠 " & MFA & " 最近或現在報給你的價格. 此價鉻 ")
        End If
        If T1 = 25 Or T1 = 26 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "此工廠 " & MFA & " 最近報價的日期及所報的幣別.")
        End If
        If T1 = 27 Or T1 = 28 Or T1 = 29 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "此工廠 " & MFA & " 報給你的最高報價, 報價的日期及所報的幣別.")
        End If
        If T1 = 30 Or T1 = 31 Or T1 = 32 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "此工廠 " & MFA & " 報給你的最低報價, 報價的日期及所報的幣別.")
        End If
        If T1 = 34 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "此工廠報給你的價格是根據何種貨幣.")
        End If
        If T1 = 35 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "此工廠報給你的材積是根據 1. CFT 或 2. CBM 的.")
        End If
        If T1 = 24 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "工廠代碼最多可編到 8 碼. 系統將以此編號在電腦中建立一個檔案. " & _
                                        "儲存您由鍵盤上輸入的一筆一筆的產品資料. 所以工廠代碼在工廠名錄中是不可重覆的.")

        End If
        If T1 = 19 Or T1 = 21 Or T1 = 22 Or T1 = 23 Or T1 = 20 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "單位材積: 一種產品的基本單位連包裝盒的材積. 本系統在計算單價及總材積時, 都是以單位材積來計算. 但裝箱單除外. 裝箱單是以實際的箱數來計算." & vbNewLine & _
"標準包裝: 就是所謂的一箱裝幾PCS,SET,UNIT…ETC. 一箱的材積是多少, 淨重毛重是多少." & vbNewLine & vbNewLine & _
"本系統的處理方式是當單位材積不是空白的時候, 即使你有輸入標準包裝, 系統亦不會換算成一單位之材積後取代單位材積. 但當單位材積是空白, 而你有輸入標準包裝的時候, 系統就會換算成一單位之材積後將單位材積填上." & vbNewLine)

        End If
        If T1 = 7 Or T1 = 8 Or T1 = 9 Or T1 = 10 Or T1 = 11 Or T1 = 12 Or T1 = 13 Or T1 = 14 Or T1 = 15 Or T1 = 16 Then
            HelpProvider1.SetHelpString(Controls.Item("Text1" & T1), "訂單用品名: 就是下訂單給工廠時, 印在訂單上的品名." & vbNewLine & _
                   "上述的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字.  本來一列可輸入 30 個字. 如果輸入了一個中文字, 就只能輸入 29 個字, 如果該列全部都輸入中文, 就只能輸入 15 個字." & vbNewLine & _
                   "麻煩的是WINDOW無法預先自動偵測. 所以得要自己算." & vbNewLine & _
                   " ")

        End If
    End Sub
    ''' <summary>
    ''' Fills the item TextBoxes with tutorial sample data, but only when the trimmed MFA equals the
    ''' factory code tested below. PiQtItemTrn picks the sample: 1 and 2 each load a different item,
    ''' and any other value leaves the fields untouched.
    ''' </summary>
    Sub TutorPiQtItemValue()
        If Trim(MFA) = "MEGA" Then
            If PiQtItemTrn = 1 Then
                ' Field numbers follow the layout in Text1HelpTextExplain: 17 is the unit, 18 the
                ' price, 19 to 23 the unit volume and packing figures, and 24 the factory code.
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
                ' All four currency fields (25, 28, 31 and 34) take the local currency held in
                ' LocUseDolr.
                Text125.Text = LocUseDolr
                Text128.Text = LocUseDolr
                Text131.Text = LocUseDolr
                Text134.Text = LocUseDolr
                ' Per the help text for field 35, the value 1 selects CFT as the volume unit; 2
                ' would select CBM.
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
End Class
