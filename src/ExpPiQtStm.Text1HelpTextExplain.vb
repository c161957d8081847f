' Handles a quotation/PI item entry form: it checks an edited item before saving, builds context
' help for its numbered input boxes, and relabels the database-integration checkbox. The save
' button checks the factory code and the quantity against the amount already shipped, then sets
' AMDKIND to "1" and hands off to LodrQtSaveItem. The help routine reads the shared index T1 to
' choose the control named "Text1" & T1. For the price boxes it fills the help with the current
' record's numbers, worked through four pricing formulas. Form fields and shared globals (Para,
' Para2, T1, MQRAT and others) carry state between these routines.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quantity the item had before editing; the save check writes it back into Text18 when a new
    ''' quantity is rejected.
    ''' </summary>
    Dim OLDQTY As Double
    ''' <summary>
    ''' Quantity of this item already shipped; the save check will not accept a new quantity below
    ''' it.
    ''' </summary>
    Dim OLDSHPQ As Double
    ''' <summary>
    ''' Text1Procedure compares this with "STATU".
    ''' </summary>
    Dim StatuChkMark As String
    ''' <summary>
    ''' Set to "1" just before every LodrQtSaveItem call in this file.
    ''' </summary>
    Dim AMDKIND As String

    ''' <summary>
    ''' Every path ends by saving or by rejecting and returning focus. Checks run only when Para2 is
    ''' "AM" or "AD". The factory code in Text112 is checked only when it is not blank.
    ''' </summary>
    Private Sub Cmd120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd120.Click
        If Para2 = "AM" Or Para2 = "AD" Then
            If Trim(Me.Text112.Text) <> "" Then
                ' WildChrChk takes its input through the shared WCStr and reports through WCChk.
                ' "R" means the code contains a disallowed symbol.
                WCStr = Trim(Me.Text112.Text) : Call WildChrChk()
                If WCChk = "R" Then
                    ' The bad code is cleared and focus returns to the box, so nothing is saved.
                    Call MsgBox("你在編 工廠代碼 時使用了 ~!@#$%^&*...等通用符號, 請重輸入 !!") : Me.Text112.Text = "" : Me.Text112.Focus() : Exit Sub
                ElseIf IsNumeric(Me.Text18.Text) Then
                    '剛改寫程式時．未有含入分批出貨量時, 要加以控制
                    If Para <> "QTAD" And Para <> "QTAM" Then
                        ' Runs only when Para is neither "QTAD" nor "QTAM" and Text18 is numeric.
                        ' VB converts the text to a number for this comparison. Example: 80
                        ' shipped, new quantity 50, so it is rejected and the old quantity is
                        ' restored.
                        If Me.Text18.Text < OLDSHPQ Then
                            Call MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!") : Me.Text18.Text = OLDQTY : Me.Text18.Focus() : Exit Sub
                        Else
                            ' A quantity equal to or above the shipped amount is saved.
                            AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
                        End If
                    Else : AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
                    End If
                Else
                    ' A non-numeric quantity skips the shipped check and goes straight to saving.
                    AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
                End If
            Else
                ' Same quantity check as above, for when the factory code is blank and no symbol
                ' check is needed.
                If IsNumeric(Me.Text18.Text) Then
                    '剛改寫程式時．未有含入分批出貨量時, 要加以控制
                    If Para <> "QTAD" And Para <> "QTAM" Then
                        If Me.Text18.Text < OLDSHPQ Then
                            ' Rejected exactly as in the branch with a factory code.
                            Call MsgBox("此項產品已經出了 " & OLDSHPQ & ", 不能改成少於出貨數量 !!!") : Me.Text18.Text = OLDQTY : Me.Text18.Focus() : Exit Sub
                        Else
                            ' Quantity is at least the shipped amount, so the item is saved.
                            AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
                        End If
                    Else : AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
                    End If
                Else
                    ' A non-numeric quantity is saved without the shipped check.
                    AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
                End If
            End If
        Else
            ' When Para2 is not "AM" or "AD", the item is saved with no checks.
            AMDKIND = "1" : Call LodrQtSaveItem() : Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' The caller sets T1 to an input box's index first. Each If below matches its own indexes, so
    ''' only the help text for that index is set. Indexes 10 and 11 build their text from the
    ''' current entries on the form.
    ''' </summary>
    Sub Text1HelpTextExplain()
        If T1 = 0 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "原廠編號是一個產品的原使生產工廠所編的編號. 為一種行業內大家所孰" & vbCrLf & _
        "悉的編號. 有時同一產品的原廠編號不只一個. 本系統同一產品可以有多" & vbCrLf & _
        "個原廠編號. 但原廠編號是編號的身分証, 在總資料庫中只有一個. 不會重覆. " & vbCrLf)
        If T1 = 1 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "公司編號: 由 貴公司自己所編的編號. 本系統認定只要是公司編號相同的產品, 就是同一" & _
        "   個產品. 公司編號是產品的身分證, 總資料庫 [產品檔] 中, 可能不止一個, " & _
        "不止一個,因為它可能對應著好多個原廠編號,只要其中任何一個發生變動,其他相同公司編號的原廠編號立刻跟著一起變動,可利用此功能來整合多一個的原廠編號. " & _
        " 例如:" & vbCrLf & _
        "       原廠編號       公司編號      產品說明 " & vbCrLf & _
        "     1111122222     1000010000     TEST PRODUCTS " & vbCrLf & _
        "     1000010000     1000010000     TEST PRODUCTS  " & vbCrLf & _
        "     1234567890     1000010000     TEST PRODUCTS  " & vbCrLf & _
        "這三個原廠編號都代表1000010000這個產品, 而產品1000010000有三種不同的原廠編號.")
        If T1 = 2 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "PI 專用號: 此編號於列印官式發票時,可當作是客戶編號.在打P/I,報價時會存進客戶檔案. " & _
        "整合後可利用客戶編號來找產品.此編號其實就是客戶編號.")
        If T1 = 3 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "工廠編號: 供應廠商的產品編號.不同的供應廠有不同的編號.有的根本沒有. " & _
        "如有此編號時,系統將納入整合,整合後可利用工廠編號來找產品.")
        ' Indexes 4 to 7 share one help text covering brand, text model, number model and year.
        If T1 = 4 Or T1 = 5 Or T1 = 6 Or T1 = 7 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "廠牌: 如 MICROSOFT, TOYOTA, EPSON, MOTOROLLA…ETC. " & _
        "也可用建立大分類用. 如: HARDWARE, GIFTS, ….ETC." & vbCrLf & _
        "文字型式: 是某種廠牌所出產的某種產品. 如: OFFICE, COROLLA,PHOTO,小海豚…ETC. " & _
        "  也可用來建立中分類用." & vbCrLf & _
        "數字型式, 年份: 是某種廠牌所出產的某種產品的系列. 如: 97/2000,  KE70/EE90 , 700 , CD928…ETC. " & _
        "也可用來建立細分類用." & vbCrLf & _
        "    實例供參考:   廠  牌      文字型式     數字型式    年份" & vbCrLf & _
        "                  MICROSOFT     OFFICE        2000     1999" & vbCrLf & _
        "                  TOYOTA        COROLLA       KE70     1985-88" & vbCrLf & _
        "                  MOTOROLLA     小海豚        CD928        " & vbCrLf)
        If T1 = 8 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), "就是數量")
        If T1 = 9 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), "一種產品的基本計量方式. 如 PC, SET, UNIT, DOZEN, GROSS, KIT …ETC.")
        ' Both price boxes get the same text. Which text depends on whether a profit percentage is
        ' present in Text110.
        If T1 = 10 Or T1 = 11 Then
            If IsNumeric(Me.Text110.Text) Then
                ' A blank, non-numeric or zero profit percentage all leave DD1 at 0, which picks
                ' the direct-price help text further down.
                If Me.Text110.Text <> 0 Then DD1 = CDbl(Me.Text110.Text) Else DD1 = 0
            Else : DD1 = 0
            End If
            ' Unit volume BB1 comes from Text115 when it is non-zero. Otherwise it is Text117
            ' divided by Text116 (for example 0.6 / 30 = 0.02), or 0 when that division is not
            ' possible.
            If DD1 <> 0 Then
                If IsNumeric(Me.Text115.Text) Then
                    If Me.Text115.Text <> 0 Then
                        BB1 = CDbl(Me.Text115.Text)
                    Else
                        If IsNumeric(Me.Text116.Text) And IsNumeric(Me.Text117.Text) Then
                            If Me.Text116.Text <> 0 Then
                                BB1 = Me.Text117.Text / Me.Text116.Text
                            Else
                                BB1 = 0
                            End If
                        Else
                            BB1 = 0
                        End If
                    End If
                Else
                    If IsNumeric(Me.Text116.Text) And IsNumeric(Me.Text117.Text) Then
                        If Me.Text116.Text <> 0 Then
                            BB1 = Me.Text117.Text / Me.Text116.Text
                        Else
                            BB1 = 0
                        End If
                    Else
                        BB1 = 0
                    End If
                End If
                ' The unit label shown in the text is CMB when PiQtMFaMea is "2" and CFT
                ' otherwise.
                If PiQtMFaMea = "2" Then
                    GG1 = "CMB"
                Else
                    GG1 = "CFT"
                End If
                ' With a non-numeric cost in Text113, no new help string is set for either price
                ' box.
                If Not IsNumeric(Me.Text113.Text) Then Exit Sub
                ' Each formula is shown with its own result. Example: cost 300, rate 1, MQRAT 30,
                ' profit 20, freight 50, BB1 0.02. Formula 1 gives 10 × 1.2 = 12.00. Formula 2
                ' adds the freight afterwards: 12 + 1 = 13.00. Formula 3 adds it before the
                ' markup: 11 × 1.2 = 13.20. Formula 4 divides instead: 11 / 0.8 = 13.75.
                HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, " & _
                        "再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & vbCrLf & _
                        " 2. 直接報價: 你自己直接輸入的單價. " & vbCrLf & vbCrLf & _
                        "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, " & _
                        "一定要將利潤百分比那一欄空白. " & _
                        "否則系統不會管你的直接報價. 而是以利潤比去算的. " & vbCrLf & _
                        " 3." & vbTab & "系統計算利潤的方式有四種, 以此筆資料來解說如下: " & vbCrLf & _
                        "我們輸入的匯率為 " & MQRAT & " 產品的報價成本是 " & PiQtMfaDlr & Text113.Text & " 1 " & GG1 & " 的海運費是 " & _
                        PiQtUseMfrt & " 產品的材積是 " & BB1 & GG1 & " . 各公式計算的結果會產生不同的價錢. 利潤是 " & Text110.Text & _
                        " %.  * 表示 [乘], / 表示 [除以]" & vbCrLf & _
                        " [公式 1 ] 報價 = (PI成本 / 匯率) * (1 + 利潤%)" & vbCrLf & _
                        "            (" & CDbl(Text113.Text) & " * " & PiQtMfaRate & "/" & MQRAT & ") * (1 + " & DD1 / 100 & ")" & " = " & _
                        Format((Text113.Text * PiQtMfaRate / MQRAT) * (1 + (DD1 / 100)), "######0.00") & vbCrLf & _
                        " [公式 2 ] 報價 = (PI成本 / 匯率) * (1 + 利潤%) + (1" & GG1 & "海運費*單位材積) " & vbCrLf & _
                        "            (" & CDbl(Text113.Text) & " * " & PiQtMfaRate & "/" & MQRAT & ") * (1 + " & DD1 / 100 & ")" & " + (" & PiQtUseMfrt & "*" & _
                        BB1 & ") = " & Format(((Text113.Text * PiQtMfaRate / MQRAT) * (1 + (DD1 / 100))) + (PiQtUseMfrt * BB1), "######0.00") & vbCrLf & _
                        " [公式 3 ] 報價 = (PI成本 / 匯率 + 1" & GG1 & "海運費*單位材積) * (1 + 利潤%)" & vbCrLf & _
                        "            " & CDbl(Text113.Text) & " * " & PiQtMfaRate & "/" & MQRAT & ") + (" & PiQtUseMfrt & "*" & BB1 & ") *" & 1 + DD1 / 100 & _
                        " = " & Format(CDbl((Text113.Text * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * BB1)) * (1 + DD1 / 100), "######0.00") & vbCrLf & _
                        " [公式 4 ]報價 = [(PI成本 / 匯率 + 1" & GG1 & "海運費*單位材積)] / (1 - 利潤%)" & vbCrLf & _
                        "            [(" & CDbl(Text113.Text) & " * " & PiQtMfaRate & "/" & MQRAT & ") + (" & PiQtUseMfrt & "*" & BB1 & ")] /" & 1 - (DD1 / 100) & _
                        " = " & Format((CDbl((Text113.Text * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * BB1)) / (1 - (DD1 / 100))), "######0.00") & vbCrLf & _
                        " ")
            Else
                ' With no profit percentage, the text says the direct price in Text111 is saved
                ' unchanged. If Text111 is non-numeric, no help string is set.
                If IsNumeric(Me.Text111.Text) Then
                    If Me.Text111.Text <> 0 Then
                        HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, " & _
                         "再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & vbCrLf & _
                         " 2. 直接報價: 你自己直接輸入的單價. " & vbCrLf & vbCrLf & _
                         "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, " & _
                         "一定要將利潤百分比那一欄空白. " & _
                         "否則系統不會管你的直接報價. 而是以利潤比去算的. " & vbCrLf & vbCrLf & _
                         "以此筆資料來說: 你的利潤欄是空白或 0, 系統就不會幫你蒜價錢, " & _
                         "就用 " & Text111.Text & " 去存檔 !" & vbCrLf)
                    Else
                        ' Both the profit box and the direct price are blank or zero, so the text
                        ' says 0 will be saved.
                        HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), " 1. 利潤%比報價: 系統根據你於此輸入的百分比, " & _
                         "再依據你所選擇的計價公式, 所算出來的單價. 此單價會根據你所指定的小數點位數四捨五入存檔. " & vbCrLf & _
                         " 2. 直接報價: 你自己直接輸入的單價. " & vbCrLf & vbCrLf & _
                         "**  由於系統是以利潤比報價為優先考慮, 所以當你要直接輸入單價時, " & _
                         "一定要將利潤百分比那一欄空白. " & _
                         "否則系統不會管你的直接報價. 而是以利潤比去算的. " & vbCrLf & vbCrLf & _
                         "以此筆資料來說: 你的利潤欄即直接報價欄都是空白或 0, 系統就不會幫你蒜價錢, " & _
                         "就用 0 去存檔" & " !" & vbCrLf)
                    End If
                End If
            End If
        End If
        ' The text warns that the factory code is unique and allows "-" as its only symbol. The
        ' save button enforces the symbol rule through WildChrChk.
        If T1 = 12 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), "工廠代碼最多可編到 8 碼. 系統將以此編碼在電腦中建立一個檔案. " & _
        "儲存您由鍵盤上輸入的一筆一筆" & vbCrLf & "的產品資料. 所以工廠代碼在工廠名錄中是不可重覆的. " & _
        "也不能有 ~!@#$&()*&^/\... 這些萬用符號[只容許 - ], 工廠代碼是非常重要的. " & vbCrLf & _
        "你要印訂單, 詢價單, INVOICE, PACKING LIST, 付款...等等都要用到工廠代碼 !!!")
        If T1 = 13 Or T1 = 14 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), "報價成本: 當你要報價給客戶時所依據的成本. 此成本於系統整合時將存入[客戶檔]及國家檔中." & vbCrLf & vbCrLf & _
        "採購成本: 當你要下單給工廠時所依據的成本. 此成本於系統整合時將存入[工廠檔]及總資料檔中." & vbCrLf & vbCrLf & _
        "此功能之設計主要是為了有超額利潤的產品, 不要因為協辦人員的不知行情而將超額利潤白白丟掉. " & _
        "業務主辦人請好好掌握. 當你從此處輸入好對外報價成本後, 這個成本在打 P/I 或報價單時會自動調入報價成本中. " & _
        "這種超額利潤就不會因為你的統統加幾%丟掉." & vbCrLf & vbCrLf & _
        "所以針對不同的客戶, 你可以使用不同的報價成本的 !!!")
        ' Indexes 15 to 19 share one text on unit volume against standard packing. A blank unit
        ' volume is filled in from the standard packing.
        If T1 = 15 Or T1 = 16 Or T1 = 17 Or T1 = 18 Or T1 = 19 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "單位材積: 一種產品的基本單位連包裝盒的材積. 本系統在計算單價及總材積時, " & _
        "都是以單位材積來計算. 但裝箱單除外. 裝箱單是以實際的箱數來計算." & vbCrLf & _
        "標準包裝: 就是所謂的一箱裝幾PCS,SET,UNIT…ETC. 一箱的材積是多少, 淨重毛重是多少." & vbCrLf & vbCrLf & _
        "本系統的處理方式是當單位材積不是空白的時候, 即使你有輸入標準包裝, " & _
        "系統亦不會換算成一單位之材積後取代單位材積. 但當單位材積是空白, 而你有輸入標準包裝的時候, " & _
        "系統就會換算成一單位之材積後將單位材積填上." & vbCrLf)
        ' Indexes 20 to 39 cover the four kinds of product name. All of them get the same text on
        ' name length, where one Chinese character uses two places.
        If T1 = 20 Or T1 = 21 Or T1 = 22 Or T1 = 23 Or T1 = 24 Or T1 = 25 _
        Or T1 = 26 Or T1 = 27 Or T1 = 28 Or T1 = 29 Or T1 = 30 Or T1 = 31 _
        Or T1 = 32 Or T1 = 33 Or T1 = 34 Or T1 = 35 Or T1 = 36 Or T1 = 37 _
        Or T1 = 38 Or T1 = 39 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "PI,QT 品名: 就是印在報價單或官式發票上的品名. 如果要輸入中文, " & _
        "記著一個中文字要等於兩個英文字. " & vbCrLf & _
        "訂單用品名: 就是下訂單給工廠時, 印在訂單上的品名." & vbCrLf & _
        "報關用品名[CBC品名]: 就是出口商在報關時, 印在報關文件上的品名." & vbCrLf & _
        "押匯用品名: 就是出口商在做裝船文件時, 印在裝船文件上的品名." & vbCrLf & _
        "上述的品名. 如果要輸入中文, 記著一個中文字要等於兩個英文字. " & _
        " 本來一列可輸入 30 個字. 如果輸入了一個中文字, 就只能輸入 29 個字," & _
        " 如果該列全部都輸入中文, 就只能輸入 15 個字." & vbCrLf & _
        "麻煩的是WINDOW無法預先自動偵測. 所以得要自己算." & vbCrLf & vbCrLf & _
        "* P/I 或 報價單品名如果與下訂單品名一樣時可以不用填. 系統會替您填上 P/I,報價品名")
        ' Index 81 is reached separately from the 0–39 range above and explains the customer's
        ' last order price.
        If T1 = 81 Then HelpProvider1.SetHelpString(Me.Controls("Text1" & T1), _
        "表示這個客戶最後一次下單給你的價錢, 如果是 0 表示這個客戶從未跟你 " & vbCrLf & _
        "買過這個產品. 如果有買過, 下面那個就是在哪張訂單買的. " & vbCrLf)
    End Sub
    Sub Text1Procedure()
        If CaseType = "ST" Then
            If StatuChkMark <> "STATU" Then
                If IsNumeric(Me.Text113.Text) AndAlso Me.Text113.Text <> 0 Then
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' When MAUT is "1", a message appears, focus goes to Text10 and the label is left unchanged.
    ''' </summary>
    Private Sub ChkToDbs_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles ChkToDbs.Click
        If MAUT = "1" Then Call MsgBox("此功能要專業版以上的版本才有 !!") : Me.Text10.Focus() : Exit Sub
        ' The label follows the checked state, telling the user whether the data will be merged
        ' into each data table.
        If ChkToDbs.Checked = True Then ChkToDbs.Text = "資訊  整合到各資料表"
        If ChkToDbs.Checked = False Then ChkToDbs.Text = "資訊不整合到各資料表"
        Me.Text10.Focus()
    End Sub
End Class
