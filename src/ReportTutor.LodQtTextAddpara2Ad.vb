' Runs one step of a guided tour on the ReportTutor form, choosing the step from the shared code
' ProSinMdl01.StepTrn (T1 to T7). Nothing runs unless PiQtItemTrn is 1. In PI mode each step lays
' the Text8 boxes over the hidden Text1 boxes and writes the next lines of Chinese tutor text into
' them. It also recolours the labels and fields under discussion, places the step button under the
' newest line and advances StepTrn. In QT mode a step instead turns a point inside one control
' into virtual-desktop coordinates and passes it to ExpBrarorexA.mouse_event twice. The step tests
' run from T7 down to T1, so a step that advances StepTrn cannot start the next step in the same
' call.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing: all input is the shared state read below and all
    ''' output is changes to controls and shared fields, so each call moves the tour forward by at
    ''' most one step.
    ''' </summary>
    Sub LodQtTextAddpara2Ad()
        ' Only the block matching StepTrn does any work; if StepTrn holds none of T1 to T7, the
        ' method changes nothing.
        If ProSinMdl01.StepTrn = "T7" Then
            ' Every step requires PiQtItemTrn = 1; with any other value the Else branch is empty
            ' and the step is skipped.
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    ' Hides each box from Text122 to Text139 and lays its Text8 twin exactly over
                    ' it, so the tutor text appears where those fields were. Every name from
                    ' Text122 to Text139 and Text822 to Text839 must exist directly on the form,
                    ' or the name lookup yields Nothing and the property access throws.
                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                        ' Like T1 and T2, and unlike T3 to T6, this page clears the old text
                        ' first, because it replaces the whole set of lines instead of adding to
                        ' them.
                        Me.Controls("Text8" & c).Text = ""
                    Next c
                    ' String concatenation builds Label10, Label11, Text10 and Text11 (d = 0 and
                    ' 1). Here they go back to the system colours because this page highlights no
                    ' field.
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.SystemColors.ControlText
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.SystemColors.WindowText
                    Next d

                    ' Returns Label18, Label110 to Label113 and their text boxes to the default
                    ' colours, which removes any highlight left by steps T3 to T5.
                    Label18.ForeColor = System.Drawing.SystemColors.ControlText
                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label111.ForeColor = System.Drawing.SystemColors.ControlText
                    Label112.ForeColor = System.Drawing.SystemColors.ControlText
                    Label113.ForeColor = System.Drawing.SystemColors.ControlText

                    Text18.ForeColor = System.Drawing.SystemColors.WindowText
                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text111.ForeColor = System.Drawing.SystemColors.WindowText
                    Text112.ForeColor = System.Drawing.SystemColors.WindowText
                    Text113.ForeColor = System.Drawing.SystemColors.WindowText
                    ' On this page every tutor line from Text822 to Text838 is red; Text839 is not
                    ' recoloured and keeps whatever colour it had.
                    For q = 22 To 38
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q

                    ' The final page replaces the saving rules with a summary, spread over Text822
                    ' to Text836, of which store each field is written to.
                    Text822.Text = "各資料欄會整合到哪個資料庫:"
                    Text823.Text = "1.[原廠編號]及[公司編號]每種資料庫都會有, "
                    Text824.Text = "2.所有欄位 P/I 檔都會有. "
                    Text825.Text = "3.[客戶編號]及[P/I用品名]會存到[客戶檔], "
                    Text826.Text = "  所以每個客戶都可以有他自己的編號及品名."
                    Text827.Text = "  也可依此編號搜尋產品"
                    Text828.Text = "4.[工廠編號]會存到[工廠代碼]那個[工廠檔],"
                    Text829.Text = "   也可依此編號搜尋產品."
                    Text830.Text = "5.[廠牌][型式][年份][下訂單用品名][工廠"
                    Text831.Text = "  代碼]所有資料庫都會有."
                    Text832.Text = "6.材積, 重量會存到[工廠代碼]那個[工廠檔]"
                    Text833.Text = "  做裝箱單時, 會以此當做標準包裝. "
                    Text834.Text = ""
                    Text835.Text = "至於那些反灰色按鈕的用途, 我們將於輸入"
                    Text836.Text = "報價單的第 1 筆資料時再做說明 !"

                    ' The final page swaps the step button for the page button, and StepTrn is
                    ' left at T7, so a later call repeats this page rather than moving on.
                    CmdNextStep.Visible = False
                    CmdNextPage.Visible = True
                    ' Puts the button just below Text836 with its right edge on the text's right
                    ' edge. With Text836.Left = 100, Width = 4000 and ScrRate2 = 1, Left = 100 +
                    ' 4000 - 2000 = 2100, so the button spans 2100 to 4100.
                    CmdNextPage.Top = Text836.Top + Text836.Height
                    CmdNextPage.Left = Text836.Left + Text836.Width - ProSinMdl01.ScrRate2 * 2000
                    ' Height scales by ScrRate and width by ScrRate2, so the two factors may
                    ' differ. The width must match the 2000 subtracted for Left, or the right
                    ' edges stop lining up.
                    CmdNextPage.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextPage.Width = (ProSinMdl01.ScrRate2 * 2000)

                    ' STEPPAGE is assigned before MouseMoveProcedure is called, so that call runs
                    ' with the new value already in place.
                    ProSinMdl01.STEPPAGE = "MOVETONEXTPAGE"
                    MouseMoveProcedure()
                    ' Stores the name of the next stage in ExpBrarorexA.FlashObj after the mouse
                    ' procedure has run, for code outside this method to read.
                    ExpBrarorexA.FlashObj = "LodQtTextAdd2"
                End If
                ' In QT mode the final page has no action.
                If ExpTableStru.PIQT = "QT" Then
                End If
            Else
            End If
        End If
        ' Tested after T7 on purpose: this block sets StepTrn to T7, and because the T7 test has
        ' already run, the new value only takes effect on the next call.
        If ProSinMdl01.StepTrn = "T6" Then
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                    Next c
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.SystemColors.ControlText
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.SystemColors.WindowText
                    Next d

                    Label18.ForeColor = System.Drawing.SystemColors.ControlText
                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label111.ForeColor = System.Drawing.SystemColors.ControlText
                    Label112.ForeColor = System.Drawing.SystemColors.ControlText
                    Label113.ForeColor = System.Drawing.SystemColors.ControlText

                    Text18.ForeColor = System.Drawing.SystemColors.WindowText
                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text111.ForeColor = System.Drawing.SystemColors.WindowText
                    Text112.ForeColor = System.Drawing.SystemColors.WindowText
                    Text113.ForeColor = System.Drawing.SystemColors.WindowText

                    ' All lines turn red first; the loop below then returns Text823 to Text833 to
                    ' normal. That leaves the header Text822 and the lines new to this step
                    ' (Text834 to Text837) in red.
                    For q = 22 To 38
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q
                    For q = 23 To 33
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.SystemColors.WindowText
                    Next q

                    ' The Text8 boxes are not cleared in this step. Text822 to Text833 are
                    ' rewritten with the same text as in step T5, and the closing paragraph is
                    ' appended after them.
                    Text822.Text = "系統整合各資料庫的原則入下:"
                    Text823.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"
                    Text824.Text = "  如果是輸錯產品編號, 也可以利用此特性返回輸入"
                    Text825.Text = "  編號的畫面. 這筆資料就等於沒有輸入. "
                    Text826.Text = "2.只要有[原廠編號]及[公司編號]就會存入P/I或報價單"
                    Text827.Text = "  如果[工廠代碼]不是空白,就會存入[總擋]及[工廠擋]"
                    Text828.Text = "  有了這 3 個欄位, 就可以印出詢價單跟工廠詢價, "
                    Text829.Text = "  當然有[品名] 是更好一點的 !"
                    Text830.Text = "3. [直接報價>0]或[報價成本>0]或有[工廠代碼]三者"
                    Text831.Text = "   其中之一就會存到[客戶擋]及[國家擋]."
                    Text832.Text = "4. [直接報價>0]或[數量>0]有二者其中之一就會存到"
                    Text833.Text = "   [報價歷史記錄]擋.下過單的會存到[成交歷史記錄]擋"
                    ' Text834 is blanked to leave a gap between the rules and the closing
                    ' paragraph.
                    Text834.Text = ""
                    Text835.Text = "以輸入的這一筆資料內容來說, 算是完整的資料, 會存到"
                    Text836.Text = "P/I檔, 總檔[產品檔],[客戶檔],[國家檔]及[報價歷史紀"
                    Text837.Text = "錄檔]. 以後你再輸入這個編號時, 就會有資料了 !"

                    ' Advances the shared step code, so the next call runs the final T7 page.
                    ProSinMdl01.StepTrn = "T7"
                    CmdNextStep.Visible = True
                    ' Places the step button under the newest line, Text837. It uses the same
                    ' right-edge alignment as the page button on the T7 page, but with a 3000
                    ' width.
                    CmdNextStep.Top = Text837.Top + Text837.Height
                    CmdNextStep.Left = Text837.Left + Text837.Width - ProSinMdl01.ScrRate2 * 3000
                    CmdNextStep.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (ProSinMdl01.ScrRate2 * 3000)

                    ProSinMdl01.STEPPAGE = "MOVETONEXTSTEP"
                    MouseMoveProcedure()
                End If
                ' QT mode never changes StepTrn in this method; each step only produces the
                ' pointer calls aimed at one control.
                If ExpTableStru.PIQT = "QT" Then
                    ' Aims at a point 20 across and 10 down inside ChkToDes. Left and Top are
                    ' relative to the control's parent, so PointToScreen on the form gives the
                    ' right screen point only when the form is that parent.
                    ExpBrarorexA.pt01 = New Point(ChkToDes.Left + 20, ChkToDes.Top + 10)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                    ' Scales the screen pixel into the 0 to 65535 range, in proportion to the
                    ' virtual desktop's size, before it is passed to mouse_event. On a single screen 1920 wide, X =
                    ' 960 gives 960 * 65535 / 1920 = 32767.5, the horizontal middle. y1 is scaled
                    ' the same way against the height.
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width()
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height()
                    ' The same scaled position goes to both calls, which differ only in their
                    ' first argument.
                    ExpBrarorexA.mouse_event(49153, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                    ExpBrarorexA.mouse_event(49159, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                End If
            Else
            End If
        End If
        ' Step T5 keeps the earlier lines, appends the fourth rule in Text832 and Text833, then
        ' advances to T6.
        If ProSinMdl01.StepTrn = "T5" Then
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                    Next c
                    ' Paints Label10, Label11, Text10 and Text11 red, together with Label18,
                    ' Label111, Text18 and Text111 below. Label110, Label112, Label113 and their
                    ' boxes return to normal, which removes the T4 highlights on Label112 and
                    ' Label113.
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.Color.Red
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.Color.Red
                    Next d

                    Label18.ForeColor = System.Drawing.Color.Red
                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label111.ForeColor = System.Drawing.Color.Red
                    Label112.ForeColor = System.Drawing.SystemColors.ControlText
                    Label113.ForeColor = System.Drawing.SystemColors.ControlText

                    Text18.ForeColor = System.Drawing.Color.Red
                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text111.ForeColor = System.Drawing.Color.Red
                    Text112.ForeColor = System.Drawing.SystemColors.WindowText
                    Text113.ForeColor = System.Drawing.SystemColors.WindowText

                    For q = 22 To 38
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q
                    ' After this loop, only Text822 and Text832 to Text838 remain red, so the
                    ' newly added rule stands out.
                    For q = 23 To 31
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.SystemColors.WindowText
                    Next q

                    Text822.Text = "系統整合各資料庫的原則入下:"
                    Text823.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"
                    Text824.Text = "  如果是輸錯產品編號, 也可以利用此特性返回輸入"
                    Text825.Text = "  編號的畫面. 這筆資料就等於沒有輸入. "
                    Text826.Text = "2.只要有[原廠編號]及[公司編號]就會存入P/I或報價單"
                    Text827.Text = "  如果[工廠代碼]不是空白,就會存入[總擋]及[工廠擋]"
                    Text828.Text = "  有了這 3 個欄位, 就可以印出詢價單跟工廠詢價, "
                    Text829.Text = "  當然有[品名] 是更好一點的 !"
                    Text830.Text = "3. [直接報價>0]或[報價成本>0]或有[工廠代碼]三者"
                    Text831.Text = "   其中之一就會存到[客戶擋]及[國家擋]."
                    Text832.Text = "4. [直接報價>0]或[數量>0]有二者其中之一就會存到"
                    Text833.Text = "   [報價歷史記錄]擋.下過單的會存到[成交歷史記錄]擋"

                    ' StepTrn advances only after the text and colours are set. The T6 test
                    ' already ran earlier in this call, so T6 runs on the next call.
                    ProSinMdl01.StepTrn = "T6"
                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text833.Top + Text833.Height
                    CmdNextStep.Left = Text833.Left + Text833.Width - ProSinMdl01.ScrRate2 * 3000
                    CmdNextStep.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (ProSinMdl01.ScrRate2 * 3000)

                    ProSinMdl01.STEPPAGE = "MOVETONEXTSTEP"
                    MouseMoveProcedure()
                End If
                If ExpTableStru.PIQT = "QT" Then
                    ' Targets Cmd21 at offset (20, 10), under the same parent rule as the other QT
                    ' steps.
                    ExpBrarorexA.pt01 = New Point(Cmd21.Left + 20, Cmd21.Top + 10)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                    ' Subtracting Screen1.Left matters when a monitor sits to the left of the
                    ' primary one. With a virtual desktop of Left = -1920 and Width = 3840, screen
                    ' X = 0 gives (0 + 1920) * 65535 / 3840 = 32767.5, the middle of the whole
                    ' desktop.
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width()
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height()
                    ExpBrarorexA.mouse_event(49153, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                    ExpBrarorexA.mouse_event(49159, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                End If
            Else
            End If
        End If
        ' Step T4 appends the third rule in Text830 and Text831. It highlights Label111 to
        ' Label113 and Text111 to Text113 together with Label10, Label11, Text10 and Text11.
        If ProSinMdl01.StepTrn = "T4" Then
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                    Next c
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.Color.Red
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.Color.Red
                    Next d

                    ' Label18 and Text18 are not set in this step, so they keep the colour they
                    ' had before this call.
                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label111.ForeColor = System.Drawing.Color.Red
                    Label112.ForeColor = System.Drawing.Color.Red
                    Label113.ForeColor = System.Drawing.Color.Red

                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text111.ForeColor = System.Drawing.Color.Red
                    Text112.ForeColor = System.Drawing.Color.Red
                    Text113.ForeColor = System.Drawing.Color.Red

                    For q = 22 To 38
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q
                    ' After this loop Text822 and Text830 to Text838 stay red, so the two new
                    ' lines stand out from the earlier ones.
                    For q = 23 To 29
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.SystemColors.WindowText
                    Next q

                    Text822.Text = "系統整合各資料庫的原則入下:"
                    Text823.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"
                    Text824.Text = "  如果是輸錯產品編號, 也可以利用此特性返回輸入"
                    Text825.Text = "  編號的畫面. 這筆資料就等於沒有輸入. "
                    Text826.Text = "2.只要有[原廠編號]及[公司編號]就會存入P/I或報價單"
                    Text827.Text = "  如果[工廠代碼]不是空白,就會存入[總擋]及[工廠擋]"
                    Text828.Text = "  有了這 3 個欄位, 就可以印出詢價單跟工廠詢價, "
                    Text829.Text = "  當然有[品名] 是更好一點的 !"
                    Text830.Text = "3. [直接報價>0]或[報價成本>0]或有[工廠代碼]三者"
                    Text831.Text = "   其中之一就會存到[客戶擋]及[國家擋]."

                    ' T5 is stored after the T5 test has already been passed in this call, so it
                    ' waits for the next call.
                    ProSinMdl01.StepTrn = "T5"
                    CmdNextStep.Visible = True
                    ' The button follows the last line written, Text831, so it moves down as each
                    ' step adds text.
                    CmdNextStep.Top = Text831.Top + Text831.Height
                    CmdNextStep.Left = Text831.Left + Text831.Width - ProSinMdl01.ScrRate2 * 3000
                    CmdNextStep.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (ProSinMdl01.ScrRate2 * 3000)

                    ProSinMdl01.STEPPAGE = "MOVETONEXTSTEP"
                    MouseMoveProcedure()
                End If
                If ExpTableStru.PIQT = "QT" Then
                    ExpBrarorexA.pt01 = New Point(Cmd20.Left + 20, Cmd20.Top + 10)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width()
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height()
                    ExpBrarorexA.mouse_event(49153, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                    ExpBrarorexA.mouse_event(49159, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                End If
            Else
            End If
        End If
        ' Step T3 keeps the text written by T2, appends the second rule in Text826 to Text829, and
        ' marks Label112 and Text112 in red along with Label10, Label11, Text10 and Text11.
        If ProSinMdl01.StepTrn = "T3" Then
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                    Next c
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.Color.Red
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.Color.Red
                    Next d

                    ' Only Label110, Label112 and their boxes are set here; Label18, Label111 and
                    ' Label113 keep their earlier colours.
                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label112.ForeColor = System.Drawing.Color.Red

                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text112.ForeColor = System.Drawing.Color.Red

                    ' Red covers Text822 to Text829, then the next loop returns Text823 to Text825
                    ' to normal. The header and the four new lines, Text826 to Text829, stay red,
                    ' and Text830 onward is not recoloured.
                    For q = 22 To 29
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q
                    For q = 23 To 25
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.SystemColors.WindowText
                    Next q

                    Text822.Text = "系統整合各資料庫的原則入下:"
                    Text823.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"
                    Text824.Text = "  如果是輸錯產品編號, 也可以利用此特性返回輸入"
                    Text825.Text = "  編號的畫面. 這筆資料就等於沒有輸入. "
                    Text826.Text = "2.只要有[原廠編號]及[公司編號]就會存入P/I或報價單"
                    Text827.Text = "  如果[工廠代碼]不是空白,就會存入[總擋]及[工廠擋]"
                    Text828.Text = "  有了這 3 個欄位, 就可以印出詢價單跟工廠詢價, "
                    Text829.Text = "  當然有[品名] 是更好一點的 !"

                    ' Moves to T4; the step button goes under Text829, the last line written here.
                    ProSinMdl01.StepTrn = "T4"
                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text829.Top + Text829.Height
                    CmdNextStep.Left = Text829.Left + Text829.Width - ProSinMdl01.ScrRate2 * 3000
                    CmdNextStep.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (ProSinMdl01.ScrRate2 * 3000)

                    ProSinMdl01.STEPPAGE = "MOVETONEXTSTEP"
                    MouseMoveProcedure()
                End If
                If ExpTableStru.PIQT = "QT" Then
                    ExpBrarorexA.pt01 = New Point(CmdOdQtSt1.Left + 20, CmdOdQtSt1.Top + 10)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width()
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height()
                    ExpBrarorexA.mouse_event(49153, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                    ExpBrarorexA.mouse_event(49159, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                End If
            Else
            End If
        End If
        ' Step T2 repeats the T1 display without disabling any controls: it clears the Text8
        ' boxes, writes the same first rule and advances to T3.
        If ProSinMdl01.StepTrn = "T2" Then
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                        Me.Controls("Text8" & c).Text = ""
                    Next c
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.Color.Red
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.Color.Red
                    Next d

                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label112.ForeColor = System.Drawing.SystemColors.ControlText

                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text112.ForeColor = System.Drawing.SystemColors.WindowText

                    ' Only Text822 to Text829 turn red. The later boxes keep their previous colour
                    ' even though their text was just cleared.
                    For q = 22 To 29
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q

                    Text822.Text = "系統整合各資料庫的原則入下:"
                    Text823.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"
                    Text824.Text = "  如果是輸錯產品編號, 也可以利用此特性返回輸入"
                    Text825.Text = "  編號的畫面. 這筆資料就等於沒有輸入. "

                    ProSinMdl01.StepTrn = "T3"
                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text825.Top + Text825.Height
                    CmdNextStep.Left = Text825.Left + Text825.Width - ProSinMdl01.ScrRate2 * 3000
                    CmdNextStep.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (ProSinMdl01.ScrRate2 * 3000)

                    ProSinMdl01.STEPPAGE = "MOVETONEXTSTEP"
                    MouseMoveProcedure()

                End If
                ' Unlike the other QT steps, this one gives Cmd12 a hand cursor and aims 20 down
                ' rather than 10.
                If ExpTableStru.PIQT = "QT" Then
                    Cmd12.Cursor = System.Windows.Forms.Cursors.Hand
                    ExpBrarorexA.pt01 = New Point(Cmd12.Left + 20, Cmd12.Top + 20)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width()
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height()
                    ExpBrarorexA.mouse_event(49153, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                    ExpBrarorexA.mouse_event(49159, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                End If
            Else
            End If
        End If
        ' Step T1 opens the PI tour by disabling eight controls before showing the first rule. No
        ' step in this method enables them again.
        If ProSinMdl01.StepTrn = "T1" Then
            If PiQtItemTrn = 1 Then
                If ExpTableStru.PIQT = "PI" Then
                    CmdOdQtSt0.Enabled = False
                    CmdOdQtSt1.Enabled = False
                    ChkToDbs.Enabled = False
                    ChkToDes.Enabled = False
                    Cmd120.Enabled = False
                    Cmd20.Enabled = False
                    Cmd21.Enabled = False
                    Cmd119.Enabled = False

                    For c = 22 To 39
                        Me.Controls("Text1" & c).Visible = False
                        Me.Controls("Text8" & c).Top = Me.Controls("Text1" & c).Top
                        Me.Controls("Text8" & c).Left = Me.Controls("Text1" & c).Left
                        Me.Controls("Text8" & c).Height = Me.Controls("Text1" & c).Height
                        Me.Controls("Text8" & c).Width = Me.Controls("Text1" & c).Width
                        Me.Controls("Text8" & c).Visible = True
                        Me.Controls("Text8" & c).Text = ""
                    Next c
                    For d = 0 To 1
                        Me.Controls("Label1" & d).ForeColor = System.Drawing.Color.Red
                        Me.Controls("Text1" & d).ForeColor = System.Drawing.Color.Red
                    Next d

                    Label110.ForeColor = System.Drawing.SystemColors.ControlText
                    Label112.ForeColor = System.Drawing.SystemColors.ControlText

                    Text110.ForeColor = System.Drawing.SystemColors.WindowText
                    Text112.ForeColor = System.Drawing.SystemColors.WindowText

                    For q = 22 To 29
                        Me.Controls("Text8" & q).ForeColor = System.Drawing.Color.Red
                    Next q

                    Text822.Text = "系統整合各資料庫的原則入下:"
                    Text823.Text = "1.[原廠編號]及[公司編號]都不得空白,否則不會存檔"
                    Text824.Text = "  如果是輸錯產品編號, 也可以利用此特性返回輸入"
                    Text825.Text = "  編號的畫面. 這筆資料就等於沒有輸入. "

                    ' T2 is stored after the T2 test has already run in this call, so the T2 block
                    ' runs on the next call.
                    ProSinMdl01.StepTrn = "T2"
                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text825.Top + Text825.Height
                    CmdNextStep.Left = Text825.Left + Text825.Width - ProSinMdl01.ScrRate2 * 3000
                    CmdNextStep.Height = (ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (ProSinMdl01.ScrRate2 * 3000)

                    ProSinMdl01.STEPPAGE = "MOVETONEXTSTEP"
                    MouseMoveProcedure()
                End If
                ' QT tour entry: aims at CmdOdQtSt0. That is the control the PI branch disables,
                ' but in QT mode this method does not disable it.
                If ExpTableStru.PIQT = "QT" Then
                    ExpBrarorexA.pt01 = New Point(CmdOdQtSt0.Left + 20, CmdOdQtSt0.Top + 10)
                    ExpBrarorexA.pts1 = PointToScreen(ExpBrarorexA.pt01)
                    ExpBrarorexA.Screen1 = System.Windows.Forms.SystemInformation.VirtualScreen
                    ExpBrarorexA.x1 = (ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535 / ExpBrarorexA.Screen1.Width()
                    ExpBrarorexA.y1 = (ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535 / ExpBrarorexA.Screen1.Height()
                    ExpBrarorexA.mouse_event(49153, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                    ExpBrarorexA.mouse_event(49159, ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                End If
            Else
            End If
        End If
    End Sub

End Class
