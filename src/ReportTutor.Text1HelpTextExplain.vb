' Sets context help on the form's text boxes and handles clicks on two check boxes.
' Text1HelpTextExplain picks the text box whose name is "Text1" followed by T1 and gives it a help
' string. Most numbers, or groups of numbers, get a fixed explanation. For 10 and 11 the help is
' built from the form's current profit, cost, volume, freight and rate values, and works the four
' quoting formulas through with those numbers. The two click handlers change each check box's
' caption to match its checked state. The ChkToDes handler also turns Text822–Text839 into a red
' tutorial panel with a Next Page button when ExpBrarorexA.TutorStatus is "Y" or "X".
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The help string is chosen by comparing T1 with fixed numbers, and each branch targets the
    ''' control named "Text1" plus T1, so T1 = 3 puts the help on Text13. A number no branch tests,
    ''' such as 40 to 80, sets nothing. Several numbers share one text: 4–7, 13–14, 15–19 and 20–39.
    ''' </summary>
    Public Sub Text1HelpTextExplain()
        If T1 = 0 Then
            ' Chr(13)+Chr(10) is a CR LF pair, which breaks the help text into separate lines.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "原廠編號是一個產品的原使生產工廠所編的編號. 為一種行業內大家所孰" & Chr(13) + Chr(10) & "悉的編號. 有時同一產品的原廠編號不只一個. 本系統同一產品可以有多" & Chr(13) + Chr(10) & "個原廠編號. 但原廠編號是編號的身分証, 在總資料庫中只有一個. 不會重覆. " & Chr(13) + Chr(10) & "")
        End If
        If T1 = 1 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "公司編號: 由 貴公司自己所編的編號. 本系統認定只要是公司編號相同的產品, 就是同一 " & _
                                        "  個產品. 公司編號是產品的身分證, 總資料庫 [產品檔] 中, 可能不止一個, 不止一個" & _
                                        ",因為它可能對應著好多個原廠編號,只要其中任何一個發生變動,其他相同公司編號的" & _
                                        "原廠編號立刻跟著一起變動,可利用此功能來整合多一個的原廠編號." & _
                                        "  例如:" & Chr(13) + Chr(10) & _
                                        "       原廠編號       公司編號      產品說明 " & Chr(13) + Chr(10) & _
                                        "     1111122222     1000010000     TEST PRODUCTS " & Chr(13) + Chr(10) & _
                                        "     1000010000     1000010000     TEST PRODUCTS  " & Chr(13) + Chr(10) & _
                                        "     1234567890     1000010000     TEST PRODUCTS  " & Chr(13) + Chr(10) & _
                                        "這三個原廠編號都代表1000010000這個產品, 而產品1000010000有三種不同的原廠編號.")
        End If
        If T1 = 2 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "PI 專用號: 此編號於列印官式發票時,可當作是客戶編號.在打P/I,報價時會存進客戶檔案. 整合後可利用客戶編號來找產品.此編號其實就是客戶編號.")
        End If
        If T1 = 3 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "工廠編號: 供應廠商的產品編號.不同的供應廠有不同的編號.有的根本沒有. 如有此編號時,系統將納入整合,整合後可利用工廠編號來找產品.")
        End If
        ' These four fields share one text on brand, text type, number type and year, with a
        ' sample table.
        If T1 = 4 Or T1 = 5 Or T1 = 6 Or T1 = 7 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "廠牌: 如 MICROSOFT, TOYOTA, EPSON, MOTOROLLA…ETC. 也可用建立大分類用. 如: HARDWARE, GIFTS, ….ETC." & Chr(13) + Chr(10) & _
                                        "文字型式: 是某種廠牌所出產的某種產品. 如: OFFICE, COROLLA,PHOTO,小海豚…ETC.   也可用來建立中分類用." & Chr(13) + Chr(10) & _
                                        "數字型式, 年份: 是某種廠牌所出產的某種產品的系列. 如: 97/2000,  KE70/EE90 , 700 , CD928…ETC. 也可用來建立細分類用." & Chr(13) + Chr(10) & _
                                        "    實例供參考:   廠  牌      文字型式     數字型式    年份" & Chr(13) + Chr(10) & _
                                        "                  MICROSOFT     OFFICE        2000     1999" & Chr(13) + Chr(10) & _
                                        "                  TOYOTA        COROLLA       KE70     1985-88" & Chr(13) + Chr(10) & _
                                        "                  MOTOROLLA     小海豚        CD928        " & Chr(13) + Chr(10) & _
                                        "")
        End If

        If T1 = 8 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "就是數量")
        End If
        If T1 = 9 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "一種產品的基本計量方式. 如 PC, SET, UNIT, DOZEN, GROSS, KIT …ETC.")
        End If

        ' For the two price fields the text is rebuilt from live form values on every call, so it
        ' always matches what has been typed so far.
        If T1 = 10 Or T1 = 11 Then
            ' IsNumeric runs before the string is compared with 0 or converted. Blank or
            ' non-numeric text therefore yields DD1 = 0 instead of a conversion error.
            If IsNumeric(Text110.Text) Then
                If Text110.Text = 0 Then
                    DD1 = 0
                Else
                    DD1 = CDbl(Text110.Text)
                End If
            Else
                DD1 = 0
            End If
            ' A non-zero DD1 selects the formula walkthrough. A zero or blank value falls through
            ' to the direct-price help below.
            If DD1 <> 0 Then
                ' BB1 takes Text115 when it holds a non-zero number. Otherwise it is Text117 /
                ' Text116, e.g. 1.2 / 12 = 0.1. It becomes 0 when either box is non-numeric or
                ' Text116 is 0, so the division never runs on a zero divisor.
                If IsNumeric(Text115.Text) Then
                    If Text115.Text = 0 Then
                        If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                            If Text116.Text <> 0 Then
                                BB1 = Text117.Text / Text116.Text
                            Else
                                BB1 = 0
                            End If
                        Else
                            BB1 = 0
                        End If
                    Else
                        BB1 = CDbl(Text115.Text)
                    End If
                Else
                    ' This is the same Text117 / Text116 fallback, used when Text115 is not
                    ' numeric at all.
                    If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                        If Text116.Text <> 0 Then
                            BB1 = Text117.Text / Text116.Text
                        Else
                            BB1 = 0
                        End If
                    Else
                        BB1 = 0
                    End If
                End If

                ' GG1 only sets the unit label ("CMB" when PiQtMFaMea is "2", otherwise "CFT")
                ' placed in the text; it changes no figure.
                If PiQtMFaMea = "2" Then
                    GG1 = "CMB"
                Else
                    GG1 = "CFT"
                End If

                ' CostVal defaults to 0, so the formula lines still compute when Text113 is blank
                ' or non-numeric. The text still quotes Text113.Text exactly as typed.
                Dim CostVal As Double = 0
                If IsNumeric(Text113.Text) Then CostVal = CDbl(Text113.Text)

                ' Each formula line shows its inputs, then the result formatted to two decimals.
                ' Take CostVal 300, PiQtMfaRate 1, MQRAT 30, DD1 20, PiQtUseMfrt 50 and BB1 0.1.
                ' Formula 1 gives 10 * 1.2 = 12.00. Formula 2 adds 50 * 0.1 to give 17.00. Formula
                ' 3 gives (10 + 5) * 1.2 = 18.00. Formula 4 gives 15 / 0.8 = 18.75.
                HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, 再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & Chr(13) + Chr(10) & _
                                            " 2. 直接報價: 你自己直接輸入的單價. " & Chr(13) + Chr(10) & _
                                            Chr(13) + Chr(10) & _
                                            "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, 一定要將利潤百分比那一欄空白. " & _
                                            "否則系統不會管你的直接報價. 而是以利潤比去算的. " & Chr(13) + Chr(10) & _
                                            " 3." & Chr(9) & "系統計算利潤的方式有四種, 以此筆資料來解說如下: " & Chr(13) + Chr(10) & _
                                            "我們輸入的匯率為 " & MQRAT & " 產品的報價成本是 " & PiQtMfaDlr & Text113.Text & " 1 " & GG1 & " 的海運費是 " & PiQtUseMfrt & _
                                            " 產品的材積是 " & BB1 & GG1 & " . 各公式計算的結果會產生不同的價錢. 利潤是 " & Text110.Text & " %.  * 表示 [乘], / 表示 [除以]" & Chr(13) + Chr(10) & _
                                            " [公式 1 ] 報價 = (PI成本 / 匯率) * (1 + 利潤%)" & Chr(13) + Chr(10) & _
                                            "            (" & CostVal & " * " & PiQtMfaRate & "/" & MQRAT & _
                                            ") * (1 + " & DD1 / 100 & ")" & " = " & Format((CostVal * PiQtMfaRate / MQRAT) * (1 + (DD1 / 100)), "######0.00") & Chr(13) + Chr(10) & _
                                            " [公式 2 ] 報價 = (PI成本 / 匯率) * (1 + 利潤%) + (1" & GG1 & "海運費*單位材積) " & Chr(13) + Chr(10) & _
                                            "            (" & CostVal & " * " & PiQtMfaRate & "/" & MQRAT & _
                                            ") * (1 + " & DD1 / 100 & ")" & " + (" & PiQtUseMfrt & "*" & BB1 & ") = " & Format(((CostVal * PiQtMfaRate / MQRAT) * (1 + (DD1 / 100))) + (PiQtUseMfrt * BB1), "######0.00") & Chr(13) + Chr(10) & _
                                            " [公式 3 ] 報價 = (PI成本 / 匯率 + 1" & GG1 & "海運費*單位材積) * (1 + 利潤%)" & Chr(13) + Chr(10) & _
                                            "            " & CostVal & " * " & PiQtMfaRate & "/" & MQRAT & ") + (" & _
                                            PiQtUseMfrt & "*" & BB1 & ") *" & (1 + (DD1 / 100)) & " = " & Format(CDbl((CostVal * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * BB1)) * (1 + (DD1 / 100)), "######0.00") & Chr(13) + Chr(10) & _
                                            " [公式 4 ]報價 = [(PI成本 / 匯率 + 1" & GG1 & "海運費*單位材積)] / (1 - 利潤%)" & Chr(13) + Chr(10) & _
                                            "            [(" & CostVal & " * " & PiQtMfaRate & "/" & MQRAT & ") + (" & PiQtUseMfrt & "*" & BB1 & ")] /" & _
                                            (1 - (DD1 / 100)) & " = " & Format(CDbl((CostVal * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * BB1)) / (1 - (DD1 / 100)), "######0.00") & Chr(13) + Chr(10) & " ")
            Else
                ' With no profit percentage, the help reports the direct price in Text111 instead.
                ' If Text111 is not numeric, no branch runs and the control keeps whatever help
                ' string it already had.
                If IsNumeric(Text111.Text) Then
                    ' A non-zero direct price is quoted in the text as the value that will be
                    ' saved.
                    If Text111.Text <> 0 Then
                        HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, 再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & Chr(13) + Chr(10) & _
                                                    " 2. 直接報價: 你自己直接輸入的單價. " & Chr(13) + Chr(10) & _
                                                    Chr(13) + Chr(10) & _
                                                    "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, 一定要將利潤百分比那一欄空白. " & _
                                                    "否則系統不會管你的直接報價. 而是以利潤比去算的. " & Chr(13) + Chr(10) & _
                                                    Chr(13) + Chr(10) & "以此筆資料來說: 你的利潤欄是空白或 0, 系統就不會幫你蒜價錢, 就用 " & Text111.Text & " 去存檔 !" & Chr(13) + Chr(10))
                    Else
                        ' A zero direct price gives the variant saying both boxes are blank or 0,
                        ' so 0 is saved.
                        HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, 再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & Chr(13) + Chr(10) & _
                                                    " 2. 直接報價: 你自己直接輸入的單價. " & Chr(13) + Chr(10) & _
                                                    Chr(13) + Chr(10) & _
                                                    "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, 一定要將利潤百分比那一欄空白. " & _
                                                    "否則系統不會管你的直接報價. 而是以利潤比去算的. " & Chr(13) + Chr(10) & _
                                                    Chr(13) + Chr(10) & "以此筆資料來說: 你的利潤欄即直接報價欄都是空白或 0, 系統就不會幫你蒜價錢, 就用 0 去存檔 !" & Chr(13) + Chr(10))
                    End If
                End If
            End If
        End If
        If T1 = 12 Then
            ' Fixed help on the factory code: at most 8 characters, no repeats, and "-" is the
            ' only symbol allowed.
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "工廠代碼最多可編到 8 碼. 系統將以此編碼在電腦中建立一個檔案. 儲存您由鍵盤上輸入的一筆一筆" & Chr(13) + Chr(10) & _
                                        "的產品資料. 所以工廠代碼在工廠名錄中是不可重覆的. 也不能有 ~!@#$&()*&^/\... 這些萬用符號[只容許 - ], " & _
                                        "工廠代碼是非常重要的. " & Chr(13) + Chr(10) & "你要印訂單, 詢價單, INVOICE, PACKING LIST, 付款...等等都要用到工廠代碼 !!!" & _
                                        Chr(13) + Chr(10) & "請注意: 工廠代碼[工廠檔] 與 [工廠名錄檔]是不同的檔案. 工廠名錄存的是工廠的姓名,地址,電話.." & _
                                        Chr(13) + Chr(10) & "等基本資料. 而工廠檔存的是工廠的報價, 成交的產品資料.")
        End If
        ' The quote-cost and purchase-cost fields share one explanation of where each cost is
        ' stored.
        If T1 = 13 Or T1 = 14 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "報價成本: 當你要報價給客戶時所依據的成本. 此成本於系統整合時將存入[客戶檔]及國家檔中." & _
                                        Chr(13) + Chr(10) & Chr(13) + Chr(10) & "採購成本: 當你要下單給工廠時所依據的成本. 此成本於系統整合時將存入[工廠檔]及總資料檔中." & _
                                        Chr(13) + Chr(10) & Chr(13) + Chr(10) & "此功能之設計主要是為了有超額利潤的產品, 不要因為協辦人員的不知行情而將超額利潤白白丟掉. 業務主辦人請好好掌握. " & _
                                        "當你從此處輸入好對外報價成本後, 這個成本在打 P/I 或報價單時會自動調入報價成本中. 這種超額利潤就不會因為你的統統加幾%丟掉." & _
                                        Chr(13) + Chr(10) & Chr(13) + Chr(10) & "所以針對不同的客戶, 你可以使用不同的報價成本的 !!!")
        End If
        If T1 = 15 Or T1 = 16 Or T1 = 17 Or T1 = 18 Or T1 = 19 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "單位材積: 一種產品的基本單位連包裝盒的材積. 本系統在計算單價及總材積時, 都是以單位材積來計算. 但裝箱單除外. 裝箱單是以實際的箱數來計算." & Chr(13) + Chr(10) & _
            "標準包裝: 就是所謂的一箱裝幾PCS,SET,UNIT…ETC. 一箱的材積是多少, 淨重毛重是多少." & Chr(13) + Chr(10) & Chr(13) + Chr(10) & _
            "本系統的處理方式是當單位材積不是空白的時候, 即使你有輸入標準包裝, 系統亦不會換算成一單位之材積後取代單位材積. 但當單位材積是空白, 而你有輸入標準包裝的時候, 系統就會換算成一單位之材積後將單位材積填上." & Chr(13) + Chr(10))
        End If
        ' Twenty name fields, T1 20 through 39, share one text on the kinds of product name and
        ' the 30-character line limit, where a Chinese character counts as two.
        If T1 = 20 Or T1 = 21 Or T1 = 22 Or T1 = 23 Or T1 = 24 Or T1 = 25 Or T1 = 26 Or T1 = 27 Or T1 = 28 Or T1 = 29 Or T1 = 30 Or T1 = 31 Or T1 = 32 Or T1 = 33 Or T1 = 34 Or T1 = 35 Or T1 = 36 Or T1 = 37 Or T1 = 38 Or T1 = 39 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "PI,QT 品名: 就是印在報價單或官式發票上的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字. " & Chr(13) + Chr(10) & _
                                        "訂單用品名: 就是下訂單給工廠時, 印在訂單上的品名." & Chr(13) + Chr(10) & _
                                        "報關用品名[CBC品名]: 就是出口商在報關時, 印在報關文件上的品名." & Chr(13) + Chr(10) & _
                                        "押匯用品名: 就是出口商在做裝船文件時, 印在裝船文件上的品名." & Chr(13) + Chr(10) & _
                                        "上述的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字.  本來一列可輸入 30 個字. " & _
                                        "如果輸入了一個中文字, 就只能輸入 29 個字, 如果該列全部都輸入中文, 就只能輸入 15 個字." & Chr(13) + Chr(10) & _
                                        "麻煩的是WINDOW無法預先自動偵測. 所以得要自己算." & Chr(13) + Chr(10) & Chr(13) + Chr(10) & _
                                        "* P/I 或 報價單品名如果與下訂單品名一樣時可以不用填. 系統會替您填上 P/I,報價品名")
        End If
        ' Help for the customer's last price, where 0 means the customer never bought this
        ' product.
        If T1 = 81 Then
            HelpProvider1.SetHelpString(Me.Controls.Item("Text1" & T1), "表示這個客戶最後一次下單給你的價錢, 如果是 0 表示這個客戶從未跟你 " & Chr(13) + Chr(10) & _
                                        "買過這個產品. 如果有買過, 下面那個就是在哪張訂單買的. " & Chr(13) + Chr(10) & "")
        End If
    End Sub

    Public Sub Text1Procedure()

        If CaseType = "ST" Then
            If StatuChkMark <> "STATU" Then
                If IsNumeric(Text113.Text) AndAlso Text113.Text <> 0 Then

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' When MAUT is "1", the handler shows the edition message and returns before the caption
    ''' changes.
    ''' </summary>
    Private Sub ChkToDbs_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkToDbs.Click
        If MAUT = "1" Then
            MsgBox("此功能要專業版以上的版本才有 !!")
            Text10.Focus()
            Exit Sub
        End If
        ' The caption follows the checked state after the click: checked means the record is not
        ' merged into the other tables.
        If ChkToDbs.Checked = True Then ChkToDbs.Text = "資訊不整合到各資料表"
        If ChkToDbs.Checked = False Then ChkToDbs.Text = "資訊  整合到各資料表"
        ' Focus goes back to Text10 on both exit paths, so it never stays on the check box.
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' The caption follows the new state; the unchecked wording is the "do not replace" default.
    ''' </summary>
    Private Sub ChkToDes_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkToDes.Click
        If ChkToDes.Checked = False Then
            ChkToDes.Text = "廠牌品名不以此筆取代"
        Else
            ChkToDes.Text = "廠牌品名  以此筆取代"
        End If


        ' The tutorial panel appears only when TutorStatus is "Y" or "X" and the box is checked.
        ' With any other status, focus returns to Text10. With tutor status on but the box
        ' unchecked, nothing more happens.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ChkToDes.Checked = True Then
                ' Clears Text822 through Text839, 18 controls, and restores their normal text
                ' colour, so leftovers from earlier tutorial steps do not mix in. Text825–Text830
                ' are then rewritten in red.
                For II22 As Integer = 22 To 39
                    Me.Controls.Item("Text8" & II22).ForeColor = System.Drawing.SystemColors.WindowText
                    Me.Controls.Item("Text8" & II22).Text = ""
                Next
                Text825.ForeColor = Color.Red
                Text826.ForeColor = Color.Red
                Text827.ForeColor = Color.Red
                Text828.ForeColor = Color.Red
                Text829.ForeColor = Color.Red
                Text830.ForeColor = Color.Red
                Text825.Text = "[廠牌品名以此筆取代]的意思是各資料庫的"
                Text826.Text = "[廠牌][文字型式][數字型式][年份]"
                Text827.Text = "[下訂單用品名][單位] 將會改成這筆資料的"
                Text828.Text = "內容, 也就是說, 如果以前所輸入的內容是"
                Text829.Text = "錯誤或不全的, 可用此按紐改成正確的 !!"
                Text830.Text = "     **系統內定是 不取代 !!"
                ' FlashObj and STEPPAGE are set before MouseMoveProcedure is called, so that call
                ' sees this step's values.
                ExpBrarorexA.FlashObj = "CHKTODES"
                ' Next Step is hidden and Next Page is shown, so only one way forward is offered.
                CmdNextStep.Visible = False
                CmdNextPage.Visible = True
                ' Places the button just below Text830 with its right edge lined up with
                ' Text830's. For example, Left 100, Width 3000 and a button width of 2000
                ' (ScrRate2 = 1) give Left 1100 and a right edge at 3100.
                CmdNextPage.Top = Text830.Top + Text830.Height
                CmdNextPage.Left = Text830.Left + Text830.Width - (ScrRate2 * 2000)
                ' Width uses the same ScrRate2 factor as the Left calculation, so the right edges
                ' stay aligned at any scale.
                CmdNextPage.Height = ScrRate * 300
                CmdNextPage.Width = ScrRate2 * 2000
                STEPPAGE = "MOVETONEXTPAGE"
                MouseMoveProcedure()
            End If
        Else
            Text10.Focus()
        End If
    End Sub

End Class
