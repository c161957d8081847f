' Builds the form's "enter a new code" screens for customer-list, factory-list and factory modes,
' sends the continue buttons to the matching add routine, and lets the user pick an Excel workbook
' to open. Each setup routine first calls ControlHide, then places a prompt label, an input box, a
' continue button and an exit button, scaling vertical positions by ScrRate and horizontal ones by
' ScrRate2, fills the numbered hint labels and focuses the input box. The shared Para value
' decides which branch of Cmd21_Click runs, and with it which input box that branch reads. When
' TutorStatus is "Y" or "X", ChKA000Title runs first, and the flag it leaves can pre-fill and lock
' the code box with a fixed code. ChoseFile stores the chosen path in CHOFILE before calling
' OpenExcelFile.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path returned by the file dialog in ChoseFile; an empty or all-space value means nothing was
    ''' picked.
    ''' </summary>
    Dim CHOFILE As String
    ''' <summary>
    ''' Held only long enough in ChoseFile to read the Excel version.
    ''' </summary>
    Dim oXL As Excel.Application

    Sub CsListCodeAdd()

        ' Cleared at the start, so a flag left over from an earlier pass cannot carry into the
        ' tutorial check further down.
        ExpBrarorexA.CsA000 = ""
        ControlHide()
        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        ' Every size is a base unit times a screen factor. With ScrRate = 1 the prompt sits 100
        ' units from the top; horizontally the prompt starts at 0, the input box at 5500 and the
        ' buttons at 7500, all offset by the form's Left.
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 5500
        LblNbr0.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"

        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        TxtNbr0.Left = Me.Left + ScrRate2 * 5500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000

        TxtNbr0.Text = ""
        TxtNbr0.MaxLength = 14

        Cmd21.Visible = True
        Cmd21.Top = ScrRate * 100
        Cmd21.Left = Me.Left + ScrRate2 * 7500
        Cmd21.Height = ScrRate * 300
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此按鈕繼續"


        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 600
        CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 2000
        CmdReturn0.Text = "點此結束"

        TxtNbr0.ReadOnly = False

        ' HelpCode is set here and tested on the next line, so the help button appears whenever
        ' Para is "CSLIST". Its width works out to half of 9600: ScrRate2 * 9600 / 6 * 3 =
        ' ScrRate2 * 4800.
        If Para = "CSLIST" Then HelpCode = "CSLISTCODEADD"
        If Para = "CSLIST" And HelpCode = "CSLISTCODEADD" Then
            CmdHelp.Visible = True
            CmdHelp.Top = ScrRate * 6400
            CmdHelp.Left = Cmd00.Left
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Width = ScrRate2 * 9600 / 6 * 3
            CmdHelp.Text = "您可以點此按鈕看操作說明"
        End If


        ' ChKA000Title must run before the CsA000 test below. If the check leaves "N" in
        ' customer-list mode, the code is fixed to A000 and locked, so the company header record
        ' is entered first.
        If TutorStatus = "Y" Or TutorStatus = "X" Then ChKA000Title()
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If CsA000 = "N" And Para = "CSLIST" Then
                TxtNbr0.Text = "A000"
                TxtNbr0.ReadOnly = True
            End If
        End If

        ' The controls are found by name ("LblExp0", "LblExp1"). Row X sits at 1000 + 300*X,
        ' giving 1000 and 1300 when ScrRate = 1.
        For X = 0 To 1

            Me.Controls("LblExp" & X).Visible = True
            Me.Controls("LblExp" & X).Top = ScrRate * 1000 + ScrRate * 300 * X
            Me.Controls("LblExp" & X).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & X).Height = ScrRate * 300
            Me.Controls("LblExp" & X).Width = ScrRate2 * 8500
        Next

        LblExp0.Text = "1.  客戶簡名最多14碼, 請勿用中文當作客戶簡名 !!!!"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓簡名欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

        ' Rows 2 and 3 use a base of 2000, giving 2600 and 2900, which leaves a gap below the
        ' first two hints.
        For Y = 2 To 3

            Me.Controls("LblExp" & Y).Visible = True
            Me.Controls("LblExp" & Y).Top = ScrRate * 2000 + ScrRate * 300 * Y
            Me.Controls("LblExp" & Y).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & Y).Height = ScrRate * 300
            Me.Controls("LblExp" & Y).Width = ScrRate2 * 8500
        Next

        LblExp2.Text = ""
        LblExp3.Text = ""

        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            If TxtNbr0.Text = "A000" Then
                LblExp2.Text = "3. 客戶名錄中的 [簡名A000] 就是你公司的英文表頭, 每次印報價,P/I,INVOICE,PACKING 時都會用到.  "
                LblExp3.Text = "4. 如果你有兩家以上的公司, 也可以另取簡名輸到客戶名錄, 印文件時, 將 A000 改成你要的就可以了. !"
            Else
                LblExp2.ForeColor = Color.Red
                LblExp3.ForeColor = Color.Red
                LblExp2.Text = "3. 客戶名錄中的 [簡名] 就是 [客戶檔] 的檔案名. 請花點心思去規劃 ! "
                LblExp3.Text = "4. 在印[報價單][P/I]時, 印在 [Messrs, 後面的] 就是客戶名錄的資訊 !"
            End If

        Else
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            LblExp2.Text = "3. 客戶名錄中的 [簡名] 就是 [客戶檔] 的檔案名. 請花點心思去規劃 ! "
            LblExp3.Text = "4. 在印[報價單][P/I]時, 印在 [Messrs, 後面的] 就是客戶名錄的資訊 !"
        End If
        TxtNbr0.Focus()
    End Sub

    ''' <summary>
    ''' Factory-list version of the customer setup. It allows 8 characters and has more tutorial
    ''' presets.
    ''' </summary>
    Sub FaListCodeAdd()

        FaA000 = ""
        ControlHide()
        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 6500
        LblNbr0.ForeColor = Color.Red
        LblNbr0.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"

        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        TxtNbr0.Left = Me.Left + ScrRate2 * 5500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000

        TxtNbr0.Text = ""
        TxtNbr0.ReadOnly = False
        TxtNbr0.MaxLength = 8
        Cmd21.Visible = True
        Cmd21.Top = ScrRate * 100
        Cmd21.Left = Me.Left + ScrRate2 * 7500
        Cmd21.Height = ScrRate * 300
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此按鈕繼續"


        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 600
        CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 2000
        CmdReturn0.Text = "點此結束"

        If Para = "FALIST" Then HelpCode = "FCTYCODEADD"
        If Para = "FALIST" And HelpCode = "FCTYCODEADD" Then
            CmdHelp.Visible = True
            CmdHelp.Top = ScrRate * 6400
            CmdHelp.Left = Cmd00.Left
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Width = ScrRate2 * 9600 / 6 * 3
            CmdHelp.Text = "您可以點此按鈕看操作說明"
        End If
        ' After ChKA000Title, the FaA000 letter picks the locked preset code: N gives A000, P
        ' gives A0000, G gives GENERAL, H gives HOUSE. Any other value leaves the box empty and
        ' editable.
        If TutorStatus = "Y" Or TutorStatus = "X" Then ChKA000Title()

        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If FaA000 = "N" And Para = "FALIST" Then
                TxtNbr0.Text = "A000"
                TxtNbr0.ReadOnly = True
            End If

            If FaA000 = "P" And Para = "FALIST" Then
                TxtNbr0.Text = "A0000"
                TxtNbr0.ReadOnly = True
            End If

            If FaA000 = "G" And Para = "FALIST" Then
                TxtNbr0.Text = "GENERAL"
                TxtNbr0.ReadOnly = True
            End If

            If FaA000 = "H" And Para = "FALIST" Then
                TxtNbr0.Text = "HOUSE"
                TxtNbr0.ReadOnly = True
            End If

        End If

        For X = 0 To 1
            Me.Controls("LblExp" & X).Visible = True
            Me.Controls("LblExp" & X).Top = ScrRate * 1000 + ScrRate * 300 * X
            Me.Controls("LblExp" & X).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & X).Height = ScrRate * 300
            Me.Controls("LblExp" & X).Width = ScrRate2 * 8500
        Next

        LblExp0.Text = "1. 工廠代碼最多8碼, 請勿用中文當作工廠代碼, 請依照建檔規則 !"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

        For X = 2 To 3
            Me.Controls("LblExp" & X).Visible = True
            Me.Controls("LblExp" & X).Top = ScrRate * 2000 + ScrRate * 300 * X
            Me.Controls("LblExp" & X).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & X).Height = ScrRate * 300
            Me.Controls("LblExp" & X).Width = ScrRate2 * 8500
        Next

        ' LblExp4 and LblExp5 are blanked as well, although this routine does not position or show
        ' them.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LblExp2.Text = ""
            LblExp3.Text = ""
            LblExp4.Text = ""
            LblExp5.Text = ""


            ' Only the N, P and H cases set ForeColor on their own. Labels in the N and P cases
            ' keep whatever colour they already had.
            If FaA000 = "N" Then
                LblExp2.Text = "3. 工廠名錄中的代碼 A000 中要存的資料是在下訂單時將你公司印在最上面的那個表頭資料. "
                LblExp3.Text = "4. 如果你有兩家以上的公司, 可以增設其他代碼, 下訂單時將 A000 改成其他代碼就可以了 !"
            End If
            If FaA000 = "G" Then
                LblExp2.Text = "3. 工廠名錄中的代碼 GENERAL 中要存的資料是在下訂單時印在碼頭後面的那些一般附註條款. "
                LblExp3.Text = ""
            End If
            If FaA000 = "P" Then
                LblExp2.Text = "3. 工廠名錄中的代碼 A0000 中要存的資料是你們公司倉庫的地址及聯絡人."
                LblExp3.Text = "4. 如果你沒有倉庫 ! 就請在下一個畫面將地址空白 !!"
            End If
            If FaA000 = "H" Then
                LblExp3.ForeColor = Color.Red
                LblExp2.Text = "3. 工廠名錄中的代碼 HOUSE 中要存的資料是出貨通知指定工廠要將貨送到哪裡."
                LblExp3.Text = "   這筆資料做完後, 你可以點 [修改資料] 去看這些代碼的資料了 !"
            End If
            ' An empty FaA000 means no preset was forced, so the general factory-code hints are
            ' shown, just as outside tutorial mode.
            If FaA000 = "" Then
                LblExp2.ForeColor = Color.Red
                LblExp3.ForeColor = Color.Red
                LblExp2.Text = "3. 工廠名錄中的 [代碼] 就是 [工廠檔] 的檔案名. 請花點心思去規劃 ! "
                LblExp3.Text = "4. 在下訂單或詢價單時, 系統會根據[工廠代碼]分類 所以請好好規劃 !"
            End If

        Else
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            LblExp2.Text = "3. 工廠名錄中的 [代碼] 就是 [工廠檔] 的檔案名. 請花點心思去規劃 ! "
            LblExp3.Text = "4. 在下訂單或詢價單時, 系統會根據[工廠代碼]分類 所以請好好規劃 !"
        End If
        TxtNbr0.Focus()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same layout as FaListCodeAdd but uses TxtNbr2, which the FCTY branch of Cmd21_Click reads.
    ''' There are no tutorial presets and no help button.
    ''' </summary>
    Sub FctyCodeAdd()

        FaA000 = ""
        ControlHide()
        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 6500
        LblNbr0.ForeColor = Color.Red
        LblNbr0.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"

        TxtNbr2.Visible = True
        TxtNbr2.Top = ScrRate * 100
        TxtNbr2.Left = Me.Left + ScrRate2 * 5500
        TxtNbr2.Height = ScrRate * 300
        TxtNbr2.Width = ScrRate2 * 2000

        TxtNbr2.Text = ""
        TxtNbr2.ReadOnly = False
        TxtNbr2.MaxLength = 8
        Cmd21.Visible = True
        Cmd21.Top = ScrRate * 100
        Cmd21.Left = Me.Left + ScrRate2 * 7500
        Cmd21.Height = ScrRate * 300
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此按鈕繼續"


        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 600
        CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 2000
        CmdReturn0.Text = "點此結束"

        For X = 0 To 1
            Me.Controls("LblExp" & X).Visible = True
            Me.Controls("LblExp" & X).Top = ScrRate * 1000 + ScrRate * 300 * X
            Me.Controls("LblExp" & X).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & X).Height = ScrRate * 300
            Me.Controls("LblExp" & X).Width = ScrRate2 * 8500
        Next

        LblExp0.Text = "1. 工廠代碼最多8碼, 請勿用中文當作工廠代碼, 請依照建檔規則 !"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

        For X = 2 To 3
            Me.Controls("LblExp" & X).Visible = True
            Me.Controls("LblExp" & X).Top = ScrRate * 2000 + ScrRate * 300 * X
            Me.Controls("LblExp" & X).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & X).Height = ScrRate * 300
            Me.Controls("LblExp" & X).Width = ScrRate2 * 8500
        Next

        LblExp2.ForeColor = Color.Red
        LblExp3.ForeColor = Color.Red
        LblExp2.Text = "3. 工廠名錄中的 [代碼] 就是 [工廠檔] 的檔案名. 請花點心思去規劃 ! "
        LblExp3.Text = "4. 在下訂單或詢價單時, 系統會根據[工廠代碼]分類 所以請好好規劃 !"

        ' T1 is left at 2 once this screen has been laid out.
        T1 = 2
        TxtNbr2.Focus()

    End Sub

    ''' <summary>
    ''' Three separate If blocks keyed on Para, so at most one can match. In each, trimmed-empty
    ''' input resets the form through FormReNew; anything else starts that mode's add routine.
    ''' </summary>
    Private Sub Cmd21_Click(sender As System.Object, e As System.EventArgs) Handles Cmd21.Click

        If Para = "CSLIST" Then
            If Trim(TxtNbr0.Text) = "" Then
                FormReNew()
            Else
                ' ScreenTurns is set to "1" before CsListAdd is called, so the value is already
                ' there when the add routine starts.
                ScreenTurns = "1"
                CsListAdd()
            End If
        End If

        If Para = "FALIST" Then

            If Trim(TxtNbr0.Text) = "" Then
                FormReNew()
            Else
                ScreenTurns = "1"

                FctyListAdd()
            End If
        End If

        If Para = "FCTY" Then
            If Trim(TxtNbr2.Text) = "" Then
                FormReNew()
            Else
                ' The trimmed factory code is copied into OMFA before FctyNbrAdd runs, so the
                ' routine sees the code without surrounding spaces.
                OMFA = Trim(TxtNbr2.Text)

                FctyNbrAdd()
            End If
        End If

    End Sub


    ''' <summary>
    ''' In FCTY mode this button reads TxtNbr0, not TxtNbr2. Blank input resets the form; otherwise
    ''' the lookup is handed to ChkFctyMdbHaveNbrOrNo.
    ''' </summary>
    Private Sub Cmd22_Click(sender As System.Object, e As System.EventArgs) Handles Cmd22.Click
        If Para = "FCTY" Then
            If Trim(TxtNbr0.Text) = "" Then
                FormReNew()
            Else
                ChkFctyMdbHaveNbrOrNo()
            End If
        End If
    End Sub

#Region "choosexls"

    ''' <summary>
    ''' Starts an Excel Application only to read its Version into ExcelVer, then drops the
    ''' reference.
    ''' </summary>
    Sub ChoseFile()

        ControlHide()
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL = Nothing
        FDialog1.Title = "請選EXCEL工作表的路徑及資料夾"
        ' Versions above 10 add *.XLSX to the filter pattern. Older ones offer *.XLS only. The
        ' text before "|" is the label shown in the dialog.
        If ExcelVer > 10 Then
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS;*.XLSX"
        Else
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS"
        End If

        ' FileName is cleared first, so cancelling the dialog leaves CHOFILE empty and ends at the
        ' message below rather than reopening an earlier path.
        FDialog1.FileName = ""
        FDialog1.ShowDialog()
        CHOFILE = FDialog1.FileName

        If Trim(CHOFILE) = "" Then
            MsgBox("你沒有選任何檔案 !!")
            Exit Sub
        End If

        ' Called only with a non-blank CHOFILE.
        OpenExcelFile()

        Exit Sub

    End Sub

#End Region

#Region "xlsopen"
    Sub OpenExcelFilenew()

    End Sub

#End Region

End Class
