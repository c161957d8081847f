' Presents a document-type chooser and dispatches the user's choice to the export routines.
' PrtDocKind lays out a frame of ten option buttons scaled by ScrRate and ScrRate2, labels and
' enables them from PIQT, CaseType, MAUT and TutorStatus, and in tutor mode preselects an option
' and shows a guidance label. CmdDocKind's click turns the checked option into a PRTFORM code and
' calls PrtKind or SppPrtKind. CmdEnd releases any open Excel objects, closes the connection and
' the form, then sets Cmd0Trn and Para and shows ReportTutor or ExpPiQtStm depending on
' TutorStatus. All of this runs on shared variables such as PIQT, CaseType and TutorStatus, so
' PrtDocKind must run before either button is clicked.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Made visible only in tutor mode when ReportTurn is 2 or 3, placed just under LblExp20 with
    ''' its right edge aligned to the label's.
    ''' </summary>
    Friend WithEvents CmdNextStep As System.Windows.Forms.Button
    ''' <summary>
    ''' Shown only in the non-tutor layout, where it takes the third slot under the frame.
    ''' </summary>
    Friend WithEvents BtnVideo As System.Windows.Forms.Button

    ''' <summary>
    ''' Only the value "Y" makes CmdEnd quit Excel and drop the three interop references below;
    ''' nothing in this file assigns it.
    ''' </summary>
    Dim XlsOpen As String
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet

    ''' <summary>
    ''' Hides other controls, sizes the form, builds the option list, and lays out the buttons
    ''' beneath the frame; tutor mode gets two buttons at half width and the normal mode three at a
    ''' third each.
    ''' </summary>
    Public Sub PrtDocKind()

        ControlHide()

        Me.Top = 0
        Me.Left = 0
        ' ScrRate scales vertical sizes and ScrRate2 horizontal ones; with both at 1 the form is
        ' 9600 wide and 7200 high.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        FramDocKind.Visible = True
        FramDocKind.Top = ScrRate * 100
        FramDocKind.Left = ScrRate2 * 100

        ' The tutor frame is narrower (4700 against 8800) so that LblExp20, placed at 4900, fits
        ' beside it.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            FramDocKind.Width = ScrRate2 * 4700
        Else
            FramDocKind.Width = ScrRate2 * 8800
        End If

        FramDocKind.Height = ScrRate * 6000
        FramDocKind.Text = "請選擇您要列印的文件"

        For I As Integer = 0 To 9
            FramDocKind.Controls("OptDocKind" & CStr(I)).Visible = True
            FramDocKind.Controls("OptDocKind" & CStr(I)).Top = 100 * ScrRate + 300 * (I + 1) * ScrRate
            FramDocKind.Controls("OptDocKind" & CStr(I)).Left = 100 * ScrRate2
            FramDocKind.Controls("OptDocKind" & CStr(I)).Width = 4000 * ScrRate2
            FramDocKind.Controls("OptDocKind" & CStr(I)).Height = 300 * ScrRate
        Next I

        If TutorStatus = "Y" Or TutorStatus = "X" Then

            '-------- OptDocKind0 轉官式發票[P/I] ---------
            If PIQT = "PI" Then
                OptDocKind0.Text = "轉官式發票[P/I]"
                OptDocKind1.Text = "轉工廠詢價單"

                OptDocKind2.Text = "詢價單 E-MAIL"

                ' For CaseType other than RT, option 3 gets an empty label but stays visible and
                ' checkable; the click handler then takes no action for it.
                If CaseType = "RT" Then
                    OptDocKind3.Text = "轉 FOR,FOB,CIF 官票"
                Else
                    OptDocKind3.Text = ""
                End If

                OptDocKind4.Text = "轉 UNDER VALUE 官票[P/I]"

                If CaseType = "ELBEFEN" Then
                    OptDocKind5.Text = "轉有工廠廠牌的[P/I]"
                Else
                    OptDocKind5.Text = "目前無用途"
                End If

                OptDocKind6.Text = "轉毛利分析表"

                OptDocKind7.Text = "附圖片P/I轉EXCEL"

                OptDocKind8.Text = "依大分類轉 P/I "

                If CaseType = "LAUREL" Or CaseType = "STA" Or CaseType = "JALDEDOR" Then
                    OptDocKind9.Text = "轉 P/I 材積重量表"
                Else
                    OptDocKind9.Text = "目前無用途"
                End If

            End If
            '-------- 轉官式發票[P/I] END ---------

            '-------- OptDocKind0 轉報價單QUOTATION START ---------
            If PIQT = "QT" Then

                OptDocKind0.Text = "轉報價單QUOTATION"
                OptDocKind1.Text = "轉工廠詢價單"

                OptDocKind2.Text = "詢價單 E-MAIL"

                If CaseType = "RT" Then
                    OptDocKind3.Text = "轉 FOR,FOB,CIF 報價單"
                Else
                    OptDocKind3.Text = ""
                End If

                OptDocKind4.Text = "目前無用途"

                OptDocKind5.Text = "目前無用途"

                OptDocKind6.Text = "轉毛利分析表"

                OptDocKind7.Text = "附圖片報價單轉EXCEL"
                OptDocKind8.Text = "依大分類轉報價單"

                OptDocKind9.Text = "目前無用途"

            End If
            '-------- 轉報價單QUOTATION END -------

            OptDocKind0.Checked = True

            ' The two buttons split the frame width in half; with a 4700-wide frame each is 2350
            ' wide and CmdEnd starts 2350 to the right of CmdDocKind.
            CmdDocKind.Visible = True
            CmdDocKind.Left = FramDocKind.Left
            CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
            CmdDocKind.Height = 400 * ScrRate
            CmdDocKind.Width = FramDocKind.Width / 2
            CmdDocKind.Text = "選好後請點此一下繼續"

            CmdEnd.Visible = True
            CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 2
            CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
            CmdEnd.Height = 400 * ScrRate
            CmdEnd.Width = FramDocKind.Width / 2
            CmdEnd.Text = "如要結束, 請點此一下"

        Else

            '-------- OptDocKind0 轉官式發票[P/I] ---------
            If PIQT = "PI" Then
                OptDocKind0.Text = "轉官式發票[P/I]--影片 #5 [18分43秒處]"
                OptDocKind1.Text = "轉工廠詢價單--影片 #5 [8分51秒處]"
                ' MAUT gates options: "0" disables options 1, 2, 4, 6, 7 and 8; "1" disables 2, 4,
                ' 6, 7 and 8; "2" disables only 8; any other value disables none. This method
                ' never sets Enabled back to True.
                If MAUT = "0" Then OptDocKind1.Enabled = False
                OptDocKind2.Text = "詢價單 E-MAIL"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind2.Enabled = False
                If CaseType = "RT" Then OptDocKind3.Text = "轉 FOR,FOB,CIF 官票" Else OptDocKind3.Text = ""
                OptDocKind4.Text = "轉 UNDER VALUE 官票[P/I]"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind4.Enabled = False
                If CaseType = "ELBEFEN" Then OptDocKind5.Text = "轉有工廠廠牌的[P/I]" Else OptDocKind5.Text = "目前無用途"
                OptDocKind6.Text = "轉毛利分析表"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind6.Enabled = False
                OptDocKind7.Text = "附圖片P/I轉EXCEL--影片 #2 [22分25秒處]"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind7.Enabled = False
                OptDocKind8.Text = "依大分類轉 P/I "
                If MAUT = "0" Or MAUT = "1" Or MAUT = "2" Then OptDocKind8.Enabled = False
                If CaseType = "LAUREL" Or CaseType = "STA" Or CaseType = "JALDEDOR" Then OptDocKind9.Text = "轉 P/I 材積重量表" Else OptDocKind9.Text = "目前無用途"
            End If
            '-------- 轉官式發票[P/I] END ---------

            '-------- OptDocKind0 轉報價單QUOTATION START ---------
            If PIQT = "QT" Then
                OptDocKind0.Text = "轉報價單QUOTATION--影片 #5 [18分43秒處]"
                OptDocKind1.Text = "轉工廠詢價單--影片 #5 [8分51秒處]"
                If MAUT = "0" Then OptDocKind1.Enabled = False
                OptDocKind2.Text = "詢價單 E-MAIL"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind2.Enabled = False
                If CaseType = "RT" Then OptDocKind3.Text = "轉 FOR,FOB,CIF 報價單" Else OptDocKind3.Text = ""
                OptDocKind4.Text = "目前無用途"
                OptDocKind5.Text = "目前無用途"
                OptDocKind6.Text = "轉毛利分析表"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind6.Enabled = False
                OptDocKind7.Text = "附圖片報價單轉EXCEL"
                If MAUT = "0" Or MAUT = "1" Then OptDocKind7.Enabled = False
                OptDocKind8.Text = "依大分類轉報價單--影片 #2 [22分25秒處]"
                If MAUT = "0" Or MAUT = "1" Or MAUT = "2" Then OptDocKind8.Enabled = False
                ' Only in this non-tutor QT list does option 9 carry a label; the click handler
                ' still checks CaseType before exporting.
                OptDocKind9.Text = "超連結目錄轉EXCEL"
            End If
            '-------- 轉報價單QUOTATION END -------

            OptDocKind0.Checked = True

            CmdDocKind.Visible = True
            CmdDocKind.Left = FramDocKind.Left
            CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
            CmdDocKind.Height = 400 * ScrRate
            ' Thirds of the frame width: with an 8800-wide frame and ScrRate2 1, 8800/3 is
            ' 2933.33, stored as 2933; BtnVideo's Left is 100 + 5866.67, stored as 5967.
            CmdDocKind.Width = FramDocKind.Width / 3
            CmdDocKind.Text = "選好後請點此一下繼續"

            CmdEnd.Visible = True
            CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 3
            CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
            CmdEnd.Height = 400 * ScrRate
            CmdEnd.Width = FramDocKind.Width / 3
            CmdEnd.Text = "如要結束, 請點此一下"

            BtnVideo.Visible = True
            BtnVideo.ForeColor = Color.Blue
            BtnVideo.Left = FramDocKind.Left + FramDocKind.Width / 3 * 2
            BtnVideo.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
            BtnVideo.Height = 400 * ScrRate
            BtnVideo.Width = FramDocKind.Width / 3
            BtnVideo.Text = "請點此觀看教學影片"

        End If

        ' The guided walkthrough is only set up in tutor mode and only for ReportTurn 2 or 3.
        If TutorStatus = "Y" Or TutorStatus = "X" Then

            If ReportTurn = 2 Or ReportTurn = 3 Then
                CmdDocKind.ForeColor = Color.Red

                ' Checking a specific option here overrides the OptDocKind0 default chosen above,
                ' since options in the same frame are mutually exclusive.
                If ReportTurn = 2 Then OptDocKind7.Checked = True '附圖片P/I轉EXCEL
                If ReportTurn = 3 Then OptDocKind1.Checked = True '轉工廠詢價單

                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.BackColor = Color.White
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                ' Places the label 200 above the preselected option; with ScrRate 1, OptDocKind7
                ' is at 2500, so the label goes to 2300.
                If ReportTurn = 2 Then LblExp20.Top = OptDocKind7.Top - ScrRate * 200
                If ReportTurn = 3 Then LblExp20.Top = OptDocKind1.Top - ScrRate * 200
                ' Me.Left was set to 0 above, so with ScrRate2 1 this is 4900, just past the
                ' frame's right edge at 4800.
                LblExp20.Left = Me.Left + ScrRate2 * 4900
                LblExp20.Height = ScrRate * 400
                If ReportTurn = 2 Then LblExp20.Text = "這個就是你要轉出哪一種文件的選項畫面 ! " & vbCrLf & vbCrLf & "1. 在此我們選擇轉 [附圖片P/I轉EXCEL]" & vbCrLf & vbCrLf & "2. 你也可以選擇其他的文件, 只要將滑鼠移到文件點下就可 !" & vbCrLf & vbCrLf & "3. 你的電腦必須有裝OFFICE 2007 以上的版本. "
                If ReportTurn = 3 Then LblExp20.Text = "這個就是你要轉出哪一種文件的選項畫面 ! " & vbCrLf & vbCrLf & "1. 在此我們選擇轉 轉工廠詢價單" & vbCrLf & vbCrLf & "2. 你也可以選擇其他的文件, 只要將滑鼠移到文件點下就可 !" & vbCrLf & vbCrLf & "3. 你的電腦必須有裝OFFICE 2007 以上的版本. "
                CmdNextStep.Visible = True
                CmdNextStep.Top = LblExp20.Top + LblExp20.Height
                CmdNextStep.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                CmdNextStep.Height = ScrRate * 300
                CmdNextStep.Width = ScrRate2 * 3000

                ' Both tutor cases record the same FlashObj and STEPPAGE values.
                FlashObj = "PIPIC-7"
                STEPPAGE = "MOVETONEXTSTEP"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Checked options are tested in a fixed order (0, 1, 2, 3, 4, 6, 7, 8, then 5 or 9), and the
    ''' first one checked picks PRTFORM. Option 3 under RT calls SppPrtKind and every other export
    ''' calls PrtKind.
    ''' </summary>
    Private Sub CmdDocKind_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click

        ' The PI and QT blocks are separate If statements; PIQT holds one value, so at most one
        ' runs, and any other value does nothing.
        If PIQT = "PI" Then
            If OptDocKind0.Checked Then
                PRTFORM = "PIEXCEL" ' 中文 2012/12/19
                PrtKind()
            Else
                If OptDocKind1.Checked Then
                    PRTFORM = "PIENQEXCEL" 'PI WITHOUT PRICE 2013/01/21
                    PrtKind()
                Else
                    If OptDocKind2.Checked Then
                        ' Option 2 exports nothing in either mode; it only shows a message.
                        MsgBox("此功能專案板才有, 且須具備自己架設的 SMTP 郵件伺服器")
                    Else
                        If OptDocKind3.Checked Then
                            ' Outside RT, option 3 falls into an empty branch: no export and no
                            ' message.
                            If CaseType = "RT" Then
                                PRTFORM = "PISPPEXCEL" '轉 FOR, FOB, CIF 官票 2013/04/08
                                SppPrtKind()
                            Else

                            End If
                        Else
                            If OptDocKind4.Checked Then
                                ' Option 4 sets the same PRTFORM code as option 0, so PrtKind
                                ' receives the same code for both.
                                PRTFORM = "PIEXCEL" 'UNDER VALUE 中文 2012/12/19
                                PrtKind()
                            Else
                                If OptDocKind6.Checked Then
                                    PRTFORM = "PIPFTEXCEL" '轉毛利分析表 2012/12/19
                                    PrtKind()
                                Else
                                    If OptDocKind7.Checked Then
                                        PRTFORM = "PIPICTURE" '附圖片P/I轉EXCEL 2013/03/18
                                        PrtKind()
                                    Else
                                        If OptDocKind8.Checked Then
                                            PRTFORM = "PIBIG"
                                            PrtKind()
                                        Else
                                            ' Option 5 only exports for ELBEFEN, and option 9 only
                                            ' for LAUREL, STA or JALDEDOR. Any other checked option
                                            ' reaching here, including 9 under ELBEFEN, shows the
                                            ' "didn't choose" message.
                                            If CaseType = "ELBEFEN" Then
                                                If OptDocKind5.Checked Then
                                                    PRTFORM = "PIFBND" '有工廠廠牌的P/I, 2013/01/27
                                                    PrtKind()
                                                Else
                                                    MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                                End If
                                            Else
                                                If CaseType = "LAUREL" Or CaseType = "STA" Or CaseType = "JALDEDOR" Then

                                                    If OptDocKind9.Checked Then
                                                        PRTFORM = "PIMEAGW" '轉 P/I 材積重量表
                                                        PrtKind()
                                                    Else
                                                        MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                                    End If

                                                Else
                                                    MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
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
        End If
        ' The QT chain has no branches for options 4 or 5, so a checked 4 or 5 reaches the option
        ' 9 test and ends at the "didn't choose" message.
        If PIQT = "QT" Then
            If OptDocKind0.Checked Then
                PRTFORM = "QTEXCEL" ' 中文 2012/12/19
                PrtKind()
            Else
                If OptDocKind1.Checked Then
                    PRTFORM = "QTENQEXCEL" 'PI WITHOUT PRICE 2013/01/21
                    PrtKind()
                Else
                    If OptDocKind2.Checked Then
                        MsgBox("此功能專案板才有, 且須具備自己架設的 SMTP 郵件伺服器")
                    Else
                        If OptDocKind3.Checked Then
                            If CaseType = "RT" Then
                                PRTFORM = "QTSPPEXCEL" '轉 FOR, FOB, CIF 報價單 2013/04/08
                                SppPrtKind()
                            Else

                            End If
                        Else
                            If OptDocKind6.Checked Then
                                PRTFORM = "QTPFTEXCEL" '轉毛利分析表 2012/12/19
                                PrtKind()
                            Else
                                If OptDocKind7.Checked Then
                                    PRTFORM = "QTPICTURE" '附圖片報價單轉EXCEL 2013/03/18
                                    PrtKind()
                                Else
                                    If OptDocKind8.Checked Then
                                        PRTFORM = "QTBIG"
                                        PrtKind()
                                    Else
                                        If OptDocKind9.Checked Then
                                            ' The catalog export runs for any CaseType except
                                            ' FREE, ENT, PRO and STD; those four get a message
                                            ' instead.
                                            If CaseType <> "FREE" And CaseType <> "ENT" And CaseType <> "PRO" And CaseType <> "STD" Then
                                                PRTFORM = "QTCATALOG"
                                                PrtKind()
                                            Else
                                                MsgBox("這個功能要專案版才有, 而且要有一些設備 !! ")
                                            End If
                                        Else
                                            MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking Text30 sets T1 to 0 and clicking Text31 sets it to 1, so the key handler below
    ''' knows which box has focus.
    ''' </summary>
    Private Sub Text30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text30.Click
        T1 = 0
    End Sub

    Private Sub Text31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text31.Click
        T1 = 1
    End Sub

    ''' <summary>
    ''' Acts only while OptDocKind5 is checked, and only on Text30's keys. Boxes are looked up by
    ''' the name "Text3" plus T1 in the form's Controls, so they must be direct children of the
    ''' form. From T1 0, Enter or Down moves focus to Text31 and sets T1 to 1. From T1 1, Enter
    ''' wraps to Text30, Down stays on Text31, and Up returns to Text30.
    ''' </summary>
    Private Sub Text30_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text30.KeyDown
        T1 = T1
        If OptDocKind5.Checked Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 1 Then
                    Me.Controls("Text3" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If

            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text3" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text30.Focus()
                    T1 = 0
                End If
            End If

            If e.KeyCode = Keys.Down Then
                If T1 < 1 Then
                    Me.Controls("Text3" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text31.Focus()
                    T1 = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ends the chooser: Excel cleanup first, then the data connection, then closing the form, and
    ''' finally handing control to the next form.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click

        ' Quit is called before the references are cleared, so Excel is told to exit while oXL
        ' still points to it.
        If XlsOpen = "Y" Then
            oXL.Quit()
            oSheet = Nothing
            oBook = Nothing
            oXL = Nothing
        End If

        ' The connection is closed before the form goes away, whichever way the method leaves.
        CloseRsConn()

        MyBase.Dispose()
        Me.Close()
        Cmd0Trn = "2"
        ' For PIQT "OCOUT" the method stops here, after closing, with Cmd0Trn set to "2"; Para is
        ' not changed and no next form is shown.
        If PIQT = "OCOUT" Then Exit Sub
        Cmd0Trn = "2"

        ' Para becomes "ODAM" for PI and "QTAM" for QT; any other PIQT leaves Para as it was.
        If PIQT = "PI" Then Para = "ODAM"
        If PIQT = "QT" Then Para = "QTAM"

        ' The same TutorStatus test used in PrtDocKind decides whether to return to ReportTutor or
        ' to ExpPiQtStm.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ReportTutor.Show()
        Else
            ExpPiQtStm.Show()
        End If

    End Sub

End Class
