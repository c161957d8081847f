' A quote-entry form that saves an edited line item, fills in context help for its numbered text
' boxes and switches the caption of a data-merge checkbox. Cmd120 validates the factory code and
' the quantity, then sets AMDKIND and hands off to LodrQtSaveItem. Text1HelpTextExplain reads the
' shared index T1 and attaches help text to the control named "Text1" & T1, so T1 must be set
' before it is called. The help for the profit and direct-price fields is built from live values:
' the form's boxes plus shared state such as MQRAT, PiQtMfaRate, PiQtUseMfrt and PiQtMFaMea, kept
' in shared fields DD1, BB1 and GG1.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run only when Para2 is "AM" or "AD". Every path that passes them sets AMDKIND to
    ''' "1" and saves through LodrQtSaveItem, and a failed check exits without saving.
    ''' </summary>
    Private Sub Cmd120_Click(sender As Object, e As EventArgs) Handles Cmd120.Click
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "AD" Then
            If Trim(Text112.Text) <> "" Then
                ' WildChrChk reads WCStr and reports through WCChk, where "R" means rejection. A
                ' blank Text112 skips this check.
                WCStr = Trim(Text112.Text) : Call WildChrChk()
                If WCChk = "R" Then
                    MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 請重輸入 !!")
                    Text112.Text = "" : Text112.Focus() : Exit Sub
                End If
            End If
            ' A non-numeric quantity in Text18 skips the shipped-quantity check and saves
            ' directly.
            If IsNumeric(Text18.Text) = True Then
                '搬動庫存數量檢查
                If ProSinMdl01.Para <> "QTAD" And ProSinMdl01.Para <> "QTAM" Then
                    ' If OLDSHPQ is 50, then "30" shows the message, puts OLDQTY back into Text18
                    ' and refocuses it without saving, while "50" or more saves.
                    If CDbl(Text18.Text) < OLDSHPQ Then
                        MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!")
                        Text18.Text = OLDQTY
                        Text18.Focus() : Exit Sub
                    Else
                        AMDKIND = "1" : Call LodrQtSaveItem()
                    End If
                Else
                    AMDKIND = "1" : Call LodrQtSaveItem()
                End If
            Else
                AMDKIND = "1" : Call LodrQtSaveItem()
            End If
        Else
            AMDKIND = "1" : Call LodrQtSaveItem()
        End If
    End Sub
    '報價代碼-利潤Helpstring
    Public Sub Text1HelpTextExplain()
        '0 原廠編號
        If T1 = 0 Then
            ' The control is found by name, so T1 maps to a suffix: 0 gives Text10, 10 gives
            ' Text110 and 81 gives Text181. Each branch only sets a help string and changes no
            ' data.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "原廠編號是一個產品的原使生產工廠所編的編號. 為一種行業內大家所孰" & vbCrLf & _
                  "悉的編號. 有時同一產品的原廠編號不只一個. 本系統同一產品可以有多" & vbCrLf & _
                  "個原廠編號. 但原廠編號是編號的身分証, 在總資料庫中只有一個. 不會重覆. " & vbCrLf)
        End If
        '1 公司編號
        If T1 = 1 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "公司編號: 由 貴公司自己所編的編號. 本系統認定只要是公司編號相同的產品, 就是同一   個產品. 公司編號是產品的身分證, 總資料庫 [產品檔] 中, 可能不止一個, 不止一個,因為它可能對應著好多個原廠編號,只要其中任何一個發生變動,其他相同公司編號的原廠編號立刻跟著一起變動,可利用此功能來整合多一個的原廠編號.  例如:" & vbCrLf & _
                "       原廠編號       公司編號      產品說明 " & vbCrLf & _
                "     1111122222     1000010000     TEST PRODUCTS " & vbCrLf & _
                "     1000010000     1000010000     TEST PRODUCTS  " & vbCrLf & _
                "     1234567890     1000010000     TEST PRODUCTS  " & vbCrLf & _
                "這三個原廠編號都代表1000010000這個產品, 而產品1000010000有三種不同的原廠編號.")
        End If
        '2 PI 專用號
        If T1 = 2 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "PI 專用號: 此編號於列印官式發票時,可當作是客戶編號.在打P/I,報價時會存進客戶檔案. 整合後可利用客戶編號來找產品.此編號其實就是客戶編號.")
        End If
        '3 工廠編號
        If T1 = 3 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "工廠編號: 供應廠商的產品編號.不同的供應廠有不同的編號.有的根本沒有. 如有此編號時,系統將納入整合,整合後可利用工廠編號來找產品.")
        End If
        '4 廠牌
        '5 產品型式-種類
        '6 產品型式-系列
        '7 年份
        If T1 = 4 Or T1 = 5 Or T1 = 6 Or T1 = 7 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "廠牌: 如 MICROSOFT, TOYOTA, EPSON, MOTOROLLA…ETC. 也可用建立大分類用. 如: HARDWARE, GIFTS, ….ETC." & vbCrLf & _
                  "文字型式: 是某種廠牌所出產的某種產品. 如: OFFICE, COROLLA,PHOTO,小海豚…ETC.   也可用來建立中分類用." & vbCrLf & _
                  "數字型式, 年份: 是某種廠牌所出產的某種產品的系列. 如: 97/2000,  KE70/EE90 , 700 , CD928…ETC. 也可用來建立細分類用." & vbCrLf & _
                  "    實例供參考:   廠  牌      文字型式     數字型式    年份" & vbCrLf & _
                  "                  MICROSOFT     OFFICE        2000     1999" & vbCrLf & _
                  "                  TOYOTA        COROLLA       KE70     1985-88" & vbCrLf & _
                  "                  MOTOROLLA     小海豚        CD928        " & vbCrLf)
        End If
        '8 數量
        If T1 = 8 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "就是數量")
        End If
        '9 計量單位
        If T1 = 9 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "一種產品的基本計量方式. 如 PC, SET, UNIT, DOZEN, GROSS, KIT …ETC.")
        End If
        '10 利潤 11 直接報價
        If T1 = 10 Or T1 = 11 Then
            ' DD1 is the profit percent from Text110. Blank, non-numeric and zero all give 0,
            ' which selects the direct-price branch below instead of the formulas.
            If IsNumeric(Text110.Text) = True Then
                If CDbl(Text110.Text) <> 0 Then
                    DD1 = CDbl(Text110.Text)
                Else
                    DD1 = 0
                End If
            Else
                DD1 = 0
            End If
            If DD1 <> 0 Then
                ' BB1 is the unit volume. It is Text115 when that is numeric and nonzero,
                ' otherwise Text117 / Text116 (0.6 / 12 = 0.05), otherwise 0. The Text116 test
                ' keeps the division from using a zero divisor.
                If IsNumeric(Text115.Text) = True Then
                    If CDbl(Text115.Text) <> 0 Then
                        BB1 = CDbl(Text115.Text)
                    Else
                        If IsNumeric(Text116.Text) = True And IsNumeric(Text117.Text) = True Then
                            If CDbl(Text116.Text) <> 0 Then
                                BB1 = CDbl(Text117.Text) / CDbl(Text116.Text)
                            Else
                                BB1 = 0
                            End If
                        Else
                            BB1 = 0
                        End If
                    End If
                Else
                    If IsNumeric(Text116.Text) = True And IsNumeric(Text117.Text) = True Then
                        If CDbl(Text116.Text) <> 0 Then
                            BB1 = CDbl(Text117.Text) / CDbl(Text116.Text)
                        Else
                            BB1 = 0
                        End If
                    Else
                        BB1 = 0
                    End If
                End If
                ' GG1 only labels the volume unit in the text: "CMB" when PiQtMFaMea is "2",
                ' otherwise "CFT".
                If PiQtMFaMea = "2" Then
                    GG1 = "CMB"
                Else
                    GG1 = "CFT"
                End If
                Dim PiCost1 As Double = 0
                ' PiCost1 falls back to 0 for non-numeric Text113, but the sentence above the
                ' formulas still shows the raw Text113 text.
                If IsNumeric(Text113.Text) = True Then PiCost1 = CDbl(Text113.Text)
                ' Each of the four formulas is worked out on the current values and rounded to two
                ' decimals. With cost 100, PiQtMfaRate 1, MQRAT 30, DD1 20, freight 10 and BB1
                ' 0.05, formula 1 is 3.3333 × 1.2 = 4.00, formula 2 adds 0.5 for 4.50, formula 3
                ' is 3.8333 × 1.2 = 4.60 and formula 4 is 3.8333 / 0.8 = 4.79.
                HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, 再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & vbCrLf & _
                    " 2. 直接報價: 你自己直接輸入的單價. " & vbCrLf & vbCrLf & _
                    "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, 一定要將利潤百分比那一欄空白. 否則系統不會管你的直接報價. 而是以利潤比去算的. " & vbCrLf & _
                    " 3.	系統計算利潤的方式有四種, 以此筆資料來解說如下: " & vbCrLf & _
                    "我們輸入的匯率為 " & MQRAT & " 產品的報價成本是 " & PiQtMfaDlr & Text113.Text & " 1 " & GG1 & " 的海運費是 " & PiQtUseMfrt & " 產品的材積是 " & BB1 & GG1 & " . 各公式計算的結果會產生不同的價錢. 利潤是 " & Text110.Text & " %.  * 表示 [乘], / 表示 [除以]" & vbCrLf & _
                    " [公式 1 ] 報價 = (PI成本 / 匯率) * (1 + 利潤%)" & vbCrLf & _
                    "            (" & PiCost1 & " * " & PiQtMfaRate & "/" & MQRAT & ") * (1 + " & DD1 / 100 & ")" & " = " & Format((PiCost1 * PiQtMfaRate / MQRAT) * (1 + DD1 / 100), "######0.00") & vbCrLf & _
                    " [公式 2 ] 報價 = (PI成本 / 匯率) * (1 + 利潤%) + (1" & GG1 & "海運費*單位材積) " & vbCrLf & _
                    "            (" & PiCost1 & " * " & PiQtMfaRate & "/" & MQRAT & ") * (1 + " & DD1 / 100 & ")" & " + (" & PiQtUseMfrt & "*" & BB1 & ") = " & Format((PiCost1 * PiQtMfaRate / MQRAT) * (1 + DD1 / 100) + (PiQtUseMfrt * BB1), "######0.00") & vbCrLf & _
                    " [公式 3 ] 報價 = (PI成本 / 匯率 + 1" & GG1 & "海運費*單位材積) * (1 + 利潤%)" & vbCrLf & _
                    "            " & PiCost1 & " * " & PiQtMfaRate & "/" & MQRAT & ") + (" & PiQtUseMfrt & "*" & BB1 & ") *" & (1 + DD1 / 100) & " = " & Format(((PiCost1 * PiQtMfaRate / MQRAT) + PiQtUseMfrt * BB1) * (1 + DD1 / 100), "######0.00") & vbCrLf & _
                    " [公式 4 ]報價 = [(PI成本 / 匯率 + 1" & GG1 & "海運費*單位材積)] / (1 - 利潤%)" & vbCrLf & _
                    "            [(" & PiCost1 & " * " & PiQtMfaRate & "/" & MQRAT & ") + (" & PiQtUseMfrt & "*" & BB1 & ")] /" & (1 - DD1 / 100) & " = " & _
                    Format((PiCost1 * PiQtMfaRate / MQRAT + PiQtUseMfrt * BB1) / (1 - DD1 / 100), "######0.00") & vbCrLf & _
                    " ")
            Else
                ' With no profit percent, a nonzero direct price in Text111 is quoted back in the
                ' message and a numeric zero gets the "saved as 0" text. A non-numeric Text111
                ' leaves the help string unchanged.
                If IsNumeric(Text111.Text) = True Then
                    If CDbl(Text111.Text) <> 0 Then
                        HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, 再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & vbCrLf & _
                        " 2. 直接報價: 你自己直接輸入的單價. " & vbCrLf & vbCrLf & _
                        "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, 一定要將利潤百分比那一欄空白. 否則系統不會管你的直接報價. 而是以利潤比去算的. " & vbCrLf & vbCrLf & _
                        "以此筆資料來說: 你的利潤欄是空白或 0, 系統就不會幫你蒜價錢, 就用 " & Text111.Text & " 去存檔 !" & vbCrLf)
                    Else
                        HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, 再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & vbCrLf & _
                        " 2. 直接報價: 你自己直接輸入的單價. " & vbCrLf & vbCrLf & _
                        "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, 一定要將利潤百分比那一欄空白. 否則系統不會管你的直接報價. 而是以利潤比去算的. " & vbCrLf & vbCrLf & _
                        "以此筆資料來說: 你的利潤欄即直接報價欄都是空白或 0, 系統就不會幫你蒜價錢, 就用 0 去存檔 !" & vbCrLf)
                    End If

                End If
            End If
        End If
        If T1 = 12 Then
            ' Text112 is the factory code field that Cmd120 screens through WildChrChk. This help
            ' text limits it to 8 characters and allows only "-" among symbols.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "工廠代碼最多可編到 8 碼. 系統將以此編碼在電腦中建立一個檔案. 儲存您由鍵盤上輸入的一筆一筆" & vbCrLf & _
                  "的產品資料. 所以工廠代碼在工廠名錄中是不可重覆的. 也不能有 ~!@#$&()*&^/\... 這些萬用符號[只容許 - ], 工廠代碼是非常重要的. " & vbCrLf & _
                  "你要印訂單, 詢價單, INVOICE, PACKING LIST, 付款...等等都要用到工廠代碼 !!!")
        End If
        If T1 = 13 Or T1 = 14 Then
            ' Fields 13 and 14 share one explanation of quote cost and purchase cost.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "報價成本: 當你要報價給客戶時所依據的成本. 此成本於系統整合時將存入[客戶檔]及國家檔中." & vbCrLf & vbCrLf & _
                     "採購成本: 當你要下單給工廠時所依據的成本. 此成本於系統整合時將存入[工廠檔]及總資料檔中." & vbCrLf & vbCrLf & _
                      "此功能之設計主要是為了有超額利潤的產品, 不要因為協辦人員的不知行情而將超額利潤白白丟掉. 業務主辦人請好好掌握. 當你從此處輸入好對外報價成本後, 這個成本在打 P/I 或報價單時會自動調入報價成本中. 這種超額利潤就不會因為你的統統加幾%丟掉." & vbCrLf & vbCrLf & _
                      "所以針對不同的客戶, 你可以使用不同的報價成本的 !!!")
        End If
        If T1 = 15 Or T1 = 16 Or T1 = 17 Or T1 = 18 Or T1 = 19 Then
            ' Fields 15 to 19 share this text. It describes unit volume being filled from the
            ' standard packing only when the unit volume is blank.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "單位材積: 一種產品的基本單位連包裝盒的材積. 本系統在計算單價及總材積時, 都是以單位材積來計算. 但裝箱單除外. 裝箱單是以實際的箱數來計算." & vbCrLf & _
                                              "標準包裝: 就是所謂的一箱裝幾PCS,SET,UNIT…ETC. 一箱的材積是多少, 淨重毛重是多少." & vbCrLf & vbCrLf & _
                                              "本系統的處理方式是當單位材積不是空白的時候, 即使你有輸入標準包裝, 系統亦不會換算成一單位之材積後取代單位材積. 但當單位材積是空白, 而你有輸入標準包裝的時候, 系統就會換算成一單位之材積後將單位材積填上." & vbCrLf)
        End If


        '20 品名
        If T1 = 20 Or T1 = 21 Or T1 = 22 Or T1 = 23 Or T1 = 24 Or T1 = 25 Or T1 = 26 Or T1 = 27 Or T1 = 28 Or T1 = 29 Or T1 = 30 Or T1 = 31 Or T1 = 32 Or T1 = 33 Or T1 = 34 Or T1 = 35 Or T1 = 36 Or T1 = 37 Or T1 = 38 Or T1 = 39 Then
            ' Every index from 20 to 39 gets the same product-name text, which warns that one
            ' Chinese character counts as two of the 30 per line.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "PI,QT 品名: 就是印在報價單或官式發票上的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字. " & vbCrLf & _
                "訂單用品名: 就是下訂單給工廠時, 印在訂單上的品名." & vbCrLf & _
                "報關用品名[CBC品名]: 就是出口商在報關時, 印在報關文件上的品名." & vbCrLf & _
                "押匯用品名: 就是出口商在做裝船文件時, 印在裝船文件上的品名." & vbCrLf & _
                "上述的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字.  本來一列可輸入 30 個字. 如果輸入了一個中文字, 就只能輸入 29 個字, 如果該列全部都輸入中文, 就只能輸入 15 個字." & vbCrLf & _
                "麻煩的是WINDOW無法預先自動偵測. 所以得要自己算." & vbCrLf & vbCrLf & _
                "* P/I 或 報價單品名如果與下訂單品名一樣時可以不用填. 系統會替您填上 P/I,報價品名")
        End If
        '81 最近一次單價
        If T1 = 81 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "表示這個客戶最後一次下單給你的價錢, 如果是 0 表示這個客戶從未跟你 " & vbCrLf & _
                    "買過這個產品. 如果有買過, 下面那個就是在哪張訂單買的. " & vbCrLf)
        End If
    End Sub
    Public Sub Text1Procedure()
        If ProSinMdl01.CaseType = "ST" Then
            If StatuChkMark <> "STATU" Then
                ' AndAlso stops CDbl from running when Text113 is not numeric.
                If IsNumeric(Text113.Text) = True AndAlso CDbl(Text113.Text) <> 0 Then
                End If
            End If
        End If

    End Sub

    Private Sub ChkToDbs_Click1(sender As Object, e As EventArgs) Handles ChkToDbs.Click
        ' Where MAUT is "1", the handler shows the edition message and returns before it touches
        ' the caption.
        If MAUT = "1" Then MsgBox("此功能要專業版以上的版本才有 !!") : Text10.Focus() : Exit Sub
        ' The caption follows the new Checked state, telling the user whether entries will be
        ' merged into the data tables.
        If ChkToDbs.Checked = True Then ChkToDbs.Text = "資訊  整合到各資料表"
        If ChkToDbs.Checked = False Then ChkToDbs.Text = "資訊不整合到各資料表"
        ' Focus returns to Text10 after either caption change.
        Text10.Focus()
    End Sub

End Class
