' Runs a key registration and renewal flow against a local Access registration table and a remote
' web server, in one of the modes held in the global Para. On load, GetPcKey reads the first
' REGDATA record and either asks for a key or opens the web page at once. GETPCDATA then packs the
' key, record fields and ComputerStr into one delimited string in TxtToWeb, which
' DistributeStringPC splits back into fields. The browser gets that string as its ACCOUNT query
' value. When the user confirms, GETWEBDATA downloads a text file for this key and machine,
' DistributeStringWEB splits it, and BtnCfm_Click writes the returned values into the still-open
' recordset and closes it.
Option Strict Off
Option Explicit On

''' <summary>
''' Form state is kept in class fields and shared globals (Para, Rs5, Conn5, RsOp5, ComputerStr,
''' ComputerStrWeb, HDSN), so the methods depend on being called in the order the event handlers
''' use.
''' </summary>
Public Class BuyRegist
    Dim ACCOUNT As String
    ''' <summary>
    ''' Scratch positions of the delimiters in the string being parsed; each parse fills them with
    ''' InStr results and resets them to 0 when done.
    ''' </summary>
    Dim WCPos1, WCPos2, WCPos3, WCPos4, WCPos5, WCPos6, WCPos7, WCPos8 As Double
    ''' <summary>
    ''' Fields parsed from the locally built string in TxtToWeb; KeyStrPc and LangStrPC also make up
    ''' the download file name.
    ''' </summary>
    Dim KeyStrPc, LangStrPC, HdStrPC, DateStrPC, PCVer, PCCase, PCAut, EmailStrPc As String
    ''' <summary>
    ''' Fields parsed from the text downloaded from the server, compared against the local fields
    ''' and written into the registration record.
    ''' </summary>
    Dim KeyStrWeb, LangStrWeb, HdStrWeb, DateStrWeb, WebVer, WebCase, WebAut As String
    ''' <summary>
    ''' "Y" once a server file was read (or the read did not end with error 5), "N" after the
    ''' fallback download fails.
    ''' </summary>
    Dim RegOK As String
    ''' <summary>
    ''' Trailing marker after the closing brace: up to 5 characters in the local string, the last 2
    ''' characters in the server text, the second-to-last character in the fallback text.
    ''' </summary>
    Dim KeyTfrStr As String
    ''' <summary>
    ''' Hides every input control and gives each one the same bold font at 9 points scaled by the
    ''' global FontRate (for example FontRate 1.2 gives 10.8 points), with TabStop off; later steps
    ''' make visible only the controls their mode needs.
    ''' </summary>
    Public Sub ControlHide()
        Me.Label1.Visible = False
        Me.Label1.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.Label1.TabIndex = 0
        Me.Label1.TabStop = False

        Me.Label2.Visible = False
        Me.Label2.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.Label2.TabIndex = 0
        Me.Label2.TabStop = False

        Me.BtnBuy.Visible = False
        Me.BtnBuy.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.BtnBuy.TabIndex = 0
        Me.BtnBuy.TabStop = False

        Me.BtnCfm.Visible = False
        Me.BtnCfm.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.BtnCfm.TabIndex = 0
        Me.BtnCfm.TabStop = False

        Me.BtnReg.Visible = False
        Me.BtnReg.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.BtnReg.TabIndex = 0
        Me.BtnReg.TabStop = False

        Me.TxtEndDate.Visible = False
        Me.TxtEndDate.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.TxtEndDate.TabIndex = 0
        Me.TxtEndDate.TabStop = False

        Me.TxtHdNbr.Visible = False
        Me.TxtHdNbr.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.TxtHdNbr.TabIndex = 0
        Me.TxtHdNbr.TabStop = False

        Me.TxtKey.Visible = False
        Me.TxtKey.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.TxtKey.TabIndex = 0
        Me.TxtKey.TabStop = False

        Me.TxtToWeb.Visible = False
        Me.TxtToWeb.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.TxtToWeb.TabIndex = 0
        Me.TxtToWeb.TabStop = False

        Me.TxtEmailNbr.Visible = False
        Me.TxtEmailNbr.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        Me.TxtEmailNbr.TabIndex = 0
        Me.TxtEmailNbr.TabStop = False
    End Sub

    ''' <summary>
    ''' Fixes the form at the top-left corner at 900 by 600, because the browser and confirm button
    ''' are sized from Me.Width and Me.Height; only the four listed modes build any controls, so any
    ''' other Para leaves a blank form.
    ''' </summary>
    Private Sub BuyRegist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EXPALL.Visible = False
        ControlHide()
        Me.Top = 0
        Me.Left = 0
        Me.Height = 600
        Me.Width = 900
        If Para = "extend" Then
            GetPcKey()
        End If

        If Para = "TFR" Then
            GetPcKey()
        End If

        If Para = "CASE" Then
            GetPcKey()
        End If

        If Para = "FREE" Then
            GetPcKey()
        End If
    End Sub
    ''' <summary>
    ''' Opens the REGDATA table directly, choosing the database by SOFTTYPE. A client-side keyset
    ''' cursor with optimistic locking is used so that callers can change fields and call Update;
    ''' every caller works on the first record only.
    ''' </summary>
    Public Sub CallAboutFile()
        If SOFTTYPE = "MFA" Then Mdb5 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB;" Else Mdb5 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
        SqlString5 = "REGDATA"
        Conn5 = CreateObject("ADODB.Connection")
        Rs5 = CreateObject("ADODB.Recordset")
        ' The trailing semicolon stored in Mdb5 ends the Data Source part, so the password
        ' attribute can follow it directly.
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 marks the shared connection as open; each code path that closes Rs5 and Conn5 sets
        ' it back to "N".
        RsOp5 = "Y"
    End Sub
    ''' <summary>
    ''' Sets up the first screen for the current mode. In extend, CASE and FREE it preloads the
    ''' stored key into TxtKey and shows the entry box and register button. In TFR it skips key
    ''' entry, builds the payload and opens the web page straight away.
    ''' </summary>
    Public Sub GetPcKey()
        If Para = "extend" Then
            Call CallAboutFile()
            Rs5.MoveFirst()
            ' Trim on the field value leaves an empty TxtKey when the stored key is blank, which
            ' picks the first branch below.
            TxtKey.Text = Trim(Rs5.Fields("REGKEY").Value)
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            ' Both branches lay out the same label and text box; the empty-key branch also clears
            ' the box after focusing it.
            If Trim(TxtKey.Text) = "" Then
                Label1.Visible = True : Label1.Top = Me.Top + 100 : Label1.Left = Me.Left + 20 : Label1.Height = 50 : Label1.Width = 300 : Label1.Text = "請將您取得的產品金鑰輸入:"
                TxtKey.Visible = True : TxtKey.Top = Label1.Top : TxtKey.Left = Label1.Left + Label1.Width : TxtKey.Height = 50 : TxtKey.Width = 400
                TxtKey.Focus() : TxtKey.Text = ""
            Else
                Label1.Visible = True : Label1.Top = Me.Top + 100 : Label1.Left = Me.Left + 20 : Label1.Height = 50 : Label1.Width = 300 : Label1.Text = "請將您取得的產品金鑰輸入:"
                TxtKey.Visible = True : TxtKey.Top = Label1.Top : TxtKey.Left = Label1.Left + Label1.Width : TxtKey.Height = 50 : TxtKey.Width = 400
                TxtKey.Focus()
            End If
            BtnReg.Visible = True : BtnReg.Top = Label1.Top + 100 : BtnReg.Left = 200 : BtnReg.Height = 70 : BtnReg.Width = 300 : BtnReg.Text = "請點此展期"
        End If

        ' TFR needs no key typed by the user: GETPCDATA leaves Rs5 open, and the confirm handler
        ' later writes through it and closes it.
        If Para = "TFR" Then
            Call CallAboutFile()
            Rs5.MoveFirst()
            TxtKey.Text = Trim(Rs5.Fields("REGKEY").Value)
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            Call GETPCDATA()
            ' Removing the control box while the page is shown leaves BtnCfm as the only way out,
            ' so the server result is always read back before the form closes.
            ControlBox = False
            BtnCfm.Visible = True : BtnCfm.Top = Me.Top : BtnCfm.Left = Me.Left : BtnCfm.Height = 40 : BtnCfm.Width = Me.Width : BtnCfm.Text = "瀏覽或採購完成後請點此按鈕離開網頁"
            Web1.Visible = True : Web1.Top = BtnCfm.Bottom : Web1.Left = Me.Left : Web1.Width = Me.Width : Web1.Height = Me.Height - 50
            ' TxtToWeb carries the delimited payload built by GETPCDATA and is sent unencoded as
            ' the ACCOUNT query value.
            Web1.Navigate("https://www.vendor.example/TfrBuy.aspx?ACCOUNT=" & TxtToWeb.Text)
        End If

        If Para = "CASE" Then
            Call CallAboutFile()
            Rs5.MoveFirst()
            TxtKey.Text = Trim(Rs5.Fields("REGKEY").Value)
            ' A stored key that starts with "ENPC" is cleared both on screen and in the record
            ' before the user types a new one; Update is needed before Close, or the change is
            ' lost.
            If Trim(Mid(TxtKey.Text, 1, 4)) = "ENPC" Then
                TxtKey.Text = "" : Rs5.Fields("REGKEY").Value = "" : Rs5.Update()
            End If
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            If Trim(TxtKey.Text) = "" Then
                Label1.Visible = True : Label1.Top = Me.Top + 100 : Label1.Left = Me.Left + 20 : Label1.Height = 50 : Label1.Width = 300 : Label1.Text = "請將您取得的產品金鑰輸入:"
                TxtKey.Visible = True : TxtKey.Top = Label1.Top : TxtKey.Left = Label1.Left + Label1.Width : TxtKey.Height = 50 : TxtKey.Width = 400
                TxtKey.Focus() : TxtKey.Text = ""
            Else
                Label1.Visible = True : Label1.Top = Me.Top + 100 : Label1.Left = Me.Left + 20 : Label1.Height = 50 : Label1.Width = 300 : Label1.Text = "請將您取得的產品金鑰輸入:"
                TxtKey.Visible = True : TxtKey.Top = Label1.Top : TxtKey.Left = Label1.Left + Label1.Width : TxtKey.Height = 50 : TxtKey.Width = 400
                TxtKey.Focus()
            End If
            BtnReg.Visible = True : BtnReg.Top = Label1.Top + 100 : BtnReg.Left = 200 : BtnReg.Height = 70 : BtnReg.Width = 300 : BtnReg.Text = "請點此註冊"
        End If

        ' FREE follows the same steps as CASE, differing only in the button caption and in the
        ' page opened later by BtnReg_Click.
        If Para = "FREE" Then
            Call CallAboutFile()
            Rs5.MoveFirst()
            TxtKey.Text = Trim(Rs5.Fields("REGKEY").Value)
            If Trim(Mid(TxtKey.Text, 1, 4)) = "ENPC" Then
                TxtKey.Text = "" : Rs5.Fields("REGKEY").Value = "" : Rs5.Update()
            End If
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            If Trim(TxtKey.Text) = "" Then
                Label1.Visible = True : Label1.Top = Me.Top + 100 : Label1.Left = Me.Left + 20 : Label1.Height = 50 : Label1.Width = 300 : Label1.Text = "請將您取得的產品金鑰輸入:"
                TxtKey.Visible = True : TxtKey.Top = Label1.Top : TxtKey.Left = Label1.Left + Label1.Width : TxtKey.Height = 50 : TxtKey.Width = 400
                TxtKey.Focus() : TxtKey.Text = ""
            Else
                Label1.Visible = True : Label1.Top = Me.Top + 100 : Label1.Left = Me.Left + 20 : Label1.Height = 50 : Label1.Width = 300 : Label1.Text = "請將您取得的產品金鑰輸入:"
                TxtKey.Visible = True : TxtKey.Top = Label1.Top : TxtKey.Left = Label1.Left + Label1.Width : TxtKey.Height = 50 : TxtKey.Width = 400
                TxtKey.Focus()
            End If
            BtnReg.Visible = True : BtnReg.Top = Label1.Top + 100 : BtnReg.Left = 200 : BtnReg.Height = 70 : BtnReg.Width = 300 : BtnReg.Text = "請點此註冊(免費版)"
        End If

    End Sub
    ''' <summary>
    ''' Hides the entry controls and, if a key was typed, builds the payload and opens the mode's
    ''' page in Web1 with the confirm button above it; with an empty key it shows a message, closes
    ''' and returns to CMBALL or EXPALL by SOFTTYPE.
    ''' </summary>
    Private Sub BtnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReg.Click
        ControlHide()
        If Para = "extend" Then
            If Trim(TxtKey.Text) <> "" Then
                Call GETPCDATA()
                ControlBox = False
                BtnCfm.Visible = True : BtnCfm.Top = Me.Top : BtnCfm.Left = Me.Left : BtnCfm.Height = 40 : BtnCfm.Width = Me.Width : BtnCfm.Text = "瀏覽或展期完成後請點此按鈕離開網頁"
                Web1.Visible = True : Web1.Top = BtnCfm.Bottom : Web1.Left = Me.Left : Web1.Width = Me.Width : Web1.Height = Me.Height - 50
                ' GETPCDATA has already rewritten TxtKey (through DistributeStringPC) into a
                ' numbered form, while TxtToWeb keeps the delimited form sent here.
                Web1.Navigate("https://www.vendor.example/rega.aspx?ACCOUNT=" & TxtToWeb.Text)
            Else
                MsgBox("你沒有輸入產品金鑰 !!!!")
                Me.Close()
                If SOFTTYPE = "MFA" Then CMBALL.Show() Else EXPALL.Show()
            End If
        End If

        ' TFR does not check for an empty key, because GetPcKey already opened the page for this
        ' mode; masking TxtKey hides the rebuilt key text.
        If Para = "TFR" Then
            TxtKey.UseSystemPasswordChar = True
            Call GETPCDATA()
            ControlBox = False
            BtnCfm.Visible = True : BtnCfm.Top = Me.Top : BtnCfm.Left = Me.Left : BtnCfm.Height = 40 : BtnCfm.Width = Me.Width : BtnCfm.Text = "瀏覽或採購完成後請點此按鈕離開網頁"
            Web1.Visible = True : Web1.Top = BtnCfm.Bottom : Web1.Left = Me.Left : Web1.Width = Me.Width : Web1.Height = Me.Height - 50
            Web1.Navigate("https://www.vendor.example/TfrBuy.aspx?ACCOUNT=" & TxtToWeb.Text)
        End If


        If Para = "CASE" Then
            If Trim(TxtKey.Text) <> "" Then
                TxtKey.Visible = True
                Call GETPCDATA()

                ControlBox = False
                BtnCfm.Visible = True : BtnCfm.Top = Me.Top : BtnCfm.Left = Me.Left : BtnCfm.Height = 40 : BtnCfm.Width = Me.Width : BtnCfm.Text = "瀏覽或採購完成後請點此按鈕離開網頁"
                Web1.Visible = True : Web1.Top = BtnCfm.Bottom : Web1.Left = Me.Left : Web1.Width = Me.Width : Web1.Height = Me.Height - 50
                Web1.Navigate("https://www.vendor.example/TfrCase.aspx?ACCOUNT=" & TxtToWeb.Text)
            Else
                MsgBox("你沒有輸入產品金鑰 !!!!")
                Me.Close()
                If SOFTTYPE = "MFA" Then CMBALL.Show() Else EXPALL.Show()
            End If
        End If

        If Para = "FREE" Then
            If Trim(TxtKey.Text) <> "" Then
                TxtKey.Visible = True
                Call GETPCDATA()

                ControlBox = False
                BtnCfm.Visible = True : BtnCfm.Top = Me.Top : BtnCfm.Left = Me.Left : BtnCfm.Height = 40 : BtnCfm.Width = Me.Width : BtnCfm.Text = "瀏覽或採購完成後請點此按鈕離開網頁"
                Web1.Visible = True : Web1.Top = BtnCfm.Bottom : Web1.Left = Me.Left : Web1.Width = Me.Width : Web1.Height = Me.Height - 50
                Web1.Navigate("https://www.vendor.example/TfrFree.aspx?ACCOUNT=" & TxtToWeb.Text)
            Else
                MsgBox("你沒有輸入產品金鑰 !!!!")
                Me.Close()
                If SOFTTYPE = "MFA" Then CMBALL.Show() Else EXPALL.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the payload key/AUT=X*Y^expiry{ComputerStr}KeyTfrStr from the first registration
    ''' record. extend and CASE put VERATTR and NOWHDNO in the X and Y slots; TFR and FREE put LANG
    ''' and LHDNO there. KeyTfrStr is emptied first, so the tail is always empty here. The recordset
    ''' is left open for BtnCfm_Click to use.
    ''' </summary>
    Public Sub GETPCDATA()
        If Para = "extend" Or Para = "CASE" Then
            KeyTfrStr = ""
            Call CallAboutFile()
            If Rs5.RecordCount > 0 Then
                Rs5.MoveFirst()
                Me.TxtEndDate.Text = Rs5.Fields("EXPIRYDATE").Value
                ' Every part is trimmed and the string starts with the trimmed key, so the
                ' positions DistributeStringPC finds in the trimmed text match the untrimmed text
                ' it cuts from.
                TxtToWeb.Text = Trim(TxtKey.Text) & "/" & Trim(Rs5.Fields("AUT").Value) & "=" & Trim(Rs5.Fields("VERATTR").Value) & "*" & Trim(Rs5.Fields("NOWHDNO").Value) & "^" & Trim(Me.TxtEndDate.Text & "{" & Trim(ComputerStr) & "}" & KeyTfrStr)
                Call DistributeStringPC()
            End If
        End If

        ' The branches differ only in which fields fill the third and fourth slots. With
        ' RecordCount 0 nothing is built, and TxtToWeb keeps its earlier value.
        If Para = "TFR" Or Para = "FREE" Then
            KeyTfrStr = ""
            Call CallAboutFile()
            If Rs5.RecordCount > 0 Then
                Rs5.MoveFirst()
                Me.TxtEndDate.Text = Rs5.Fields("EXPIRYDATE").Value
                TxtToWeb.Text = Trim(TxtKey.Text) & "/" & Trim(Rs5.Fields("AUT").Value) & "=" & Trim(Rs5.Fields("LANG").Value) & "*" & Trim(Rs5.Fields("LHDNO").Value) & "^" & Trim(Me.TxtEndDate.Text & "{" & Trim(ComputerStr) & "}" & KeyTfrStr)
                Call DistributeStringPC()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits TxtToWeb at the first "/", "=", "*", "^", "{" and "}" into key, AUT, third slot,
    ''' fourth slot, date, computer name and tail, then rebuilds TxtKey as "1" key "2" AUT "3" third
    ''' "4" fourth "5" date. A field whose closing delimiter is missing or out of order comes out
    ''' empty.
    ''' </summary>
    Public Sub DistributeStringPC()
        If Para = "extend" Then
            ' Example: "K9/1=2*55^D{PC}W" gives positions 3, 5, 7, 10, 12 and 15, so key is "K9",
            ' AUT "1", third "2", fourth "55", date "D" and computer "PC".
            WCPos1 = InStr(1, Trim(TxtToWeb.Text), "/")
            WCPos2 = InStr(1, Trim(TxtToWeb.Text), "=")
            WCPos3 = InStr(1, Trim(TxtToWeb.Text), "*")
            WCPos4 = InStr(1, Trim(TxtToWeb.Text), "^")
            WCPos5 = InStr(1, Trim(TxtToWeb.Text), "{")
            WCPos6 = InStr(1, Trim(TxtToWeb.Text), "}")
            KeyStrPc = "" : LangStrPC = "" : HdStrPC = "" : DateStrPC = ""
            ' The first "/" ends the key, so later "/" characters, for instance inside a date, do
            ' not move any position.
            If WCPos1 > 1 Then KeyStrPc = Trim(Mid(TxtToWeb.Text, 1, WCPos1 - 1)) Else KeyStrPc = ""
            If WCPos2 > WCPos1 Then PCAut = Trim(Mid(TxtToWeb.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else PCAut = ""
            If WCPos3 > WCPos2 Then LangStrPC = Trim(Mid(TxtToWeb.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else LangStrPC = ""
            If WCPos4 > WCPos3 Then HdStrPC = Trim(Mid(TxtToWeb.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrPC = ""
            If WCPos5 > WCPos4 Then DateStrPC = Trim(Mid(TxtToWeb.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrPC = ""
            If WCPos6 > WCPos5 Then
                ComputerStr = Trim(Mid(TxtToWeb.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
                ' Takes up to 5 characters after "}"; in the example the length 16 is greater than
                ' 12, so KeyTfrStr is "W".
                If Len(Trim(TxtToWeb.Text)) > WCPos5 Then KeyTfrStr = Trim(Mid(TxtToWeb.Text, WCPos6 + 1, 5)) Else KeyTfrStr = ""
            Else
                ComputerStr = ""
                KeyTfrStr = ""
            End If
            ' In the example TxtKey becomes "1K921324555D". ComputerStr is a shared global and is
            ' overwritten here with the parsed name.
            TxtKey.Text = "1" & KeyStrPc & "2" & PCAut & "3" & LangStrPC & "4" & HdStrPC & "5" & DateStrPC
            WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
        End If

        ' TFR and FREE use the same parse as extend.
        If Para = "TFR" Or Para = "FREE" Then
            WCPos1 = InStr(1, Trim(TxtToWeb.Text), "/")
            WCPos2 = InStr(1, Trim(TxtToWeb.Text), "=")
            WCPos3 = InStr(1, Trim(TxtToWeb.Text), "*")
            WCPos4 = InStr(1, Trim(TxtToWeb.Text), "^")
            WCPos5 = InStr(1, Trim(TxtToWeb.Text), "{")
            WCPos6 = InStr(1, Trim(TxtToWeb.Text), "}")
            KeyStrPc = "" : LangStrPC = "" : HdStrPC = "" : DateStrPC = ""
            If WCPos1 > 1 Then KeyStrPc = Trim(Mid(TxtToWeb.Text, 1, WCPos1 - 1)) Else KeyStrPc = ""
            If WCPos2 > WCPos1 Then PCAut = Trim(Mid(TxtToWeb.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else PCAut = ""
            If WCPos3 > WCPos2 Then LangStrPC = Trim(Mid(TxtToWeb.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else LangStrPC = ""
            If WCPos4 > WCPos3 Then HdStrPC = Trim(Mid(TxtToWeb.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrPC = ""
            If WCPos5 > WCPos4 Then DateStrPC = Trim(Mid(TxtToWeb.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrPC = ""
            If WCPos6 > WCPos5 Then
                ComputerStr = Trim(Mid(TxtToWeb.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
                If Len(Trim(TxtToWeb.Text)) > WCPos5 Then KeyTfrStr = Trim(Mid(TxtToWeb.Text, WCPos6 + 1, 5)) Else KeyTfrStr = ""
            Else
                ComputerStr = ""
                KeyTfrStr = ""
            End If
            TxtKey.Text = "1" & KeyStrPc & "2" & PCAut & "3" & LangStrPC & "4" & HdStrPC & "5" & DateStrPC
            WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
        End If


        ' CASE runs the same parse whether or not TxtKey is empty; only the extend, TFR, FREE and
        ' CASE modes are handled.
        If Para = "CASE" Then
            If Trim(TxtKey.Text) <> "" Then
                WCPos1 = InStr(1, Trim(TxtToWeb.Text), "/")
                WCPos2 = InStr(1, Trim(TxtToWeb.Text), "=")
                WCPos3 = InStr(1, Trim(TxtToWeb.Text), "*")
                WCPos4 = InStr(1, Trim(TxtToWeb.Text), "^")
                WCPos5 = InStr(1, Trim(TxtToWeb.Text), "{")
                WCPos6 = InStr(1, Trim(TxtToWeb.Text), "}")
                KeyStrPc = "" : LangStrPC = "" : HdStrPC = "" : DateStrPC = ""
                If WCPos1 > 1 Then KeyStrPc = Trim(Mid(TxtToWeb.Text, 1, WCPos1 - 1)) Else KeyStrPc = ""
                If WCPos2 > WCPos1 Then PCAut = Trim(Mid(TxtToWeb.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else PCAut = ""
                If WCPos3 > WCPos2 Then LangStrPC = Trim(Mid(TxtToWeb.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else LangStrPC = ""
                If WCPos4 > WCPos3 Then HdStrPC = Trim(Mid(TxtToWeb.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrPC = ""
                If WCPos5 > WCPos4 Then DateStrPC = Trim(Mid(TxtToWeb.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrPC = ""
                If WCPos6 > WCPos5 Then
                    ComputerStr = Trim(Mid(TxtToWeb.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
                    If Len(Trim(TxtToWeb.Text)) > WCPos5 Then KeyTfrStr = Trim(Mid(TxtToWeb.Text, WCPos6 + 1, 5)) Else KeyTfrStr = ""
                Else
                    ComputerStr = ""
                    KeyTfrStr = ""
                End If
                TxtKey.Text = "1" & KeyStrPc & "2" & PCAut & "3" & LangStrPC & "4" & HdStrPC & "5" & DateStrPC
                WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
            Else
                WCPos1 = InStr(1, Trim(TxtToWeb.Text), "/")
                WCPos2 = InStr(1, Trim(TxtToWeb.Text), "=")
                WCPos3 = InStr(1, Trim(TxtToWeb.Text), "*")
                WCPos4 = InStr(1, Trim(TxtToWeb.Text), "^")
                WCPos5 = InStr(1, Trim(TxtToWeb.Text), "{")
                WCPos6 = InStr(1, Trim(TxtToWeb.Text), "}")
                KeyStrPc = "" : LangStrPC = "" : HdStrPC = "" : DateStrPC = ""
                If WCPos1 > 1 Then KeyStrPc = Trim(Mid(TxtToWeb.Text, 1, WCPos1 - 1)) Else KeyStrPc = ""
                If WCPos2 > WCPos1 Then PCAut = Trim(Mid(TxtToWeb.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else PCAut = ""
                If WCPos3 > WCPos2 Then LangStrPC = Trim(Mid(TxtToWeb.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else LangStrPC = ""
                If WCPos4 > WCPos3 Then HdStrPC = Trim(Mid(TxtToWeb.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrPC = ""
                If WCPos5 > WCPos4 Then DateStrPC = Trim(Mid(TxtToWeb.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrPC = ""
                If WCPos6 > WCPos5 Then
                    ComputerStr = Trim(Mid(TxtToWeb.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
                    If Len(Trim(TxtToWeb.Text)) > WCPos5 Then KeyTfrStr = Trim(Mid(TxtToWeb.Text, WCPos6 + 1, 5)) Else KeyTfrStr = ""
                Else
                    ComputerStr = ""
                    KeyTfrStr = ""
                End If
                TxtKey.Text = "1" & KeyStrPc & "2" & PCAut & "3" & LangStrPC & "4" & HdStrPC & "5" & DateStrPC
                WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
            End If
        End If

    End Sub
    ''' <summary>
    ''' Downloads the server text named third-slot-computer-key from the parsed local fields into
    ''' TextB3 and parses it. Error 5 makes it try the key-only file through GETWEBDATA2. Other
    ''' modes leave RegOK unchanged.
    ''' </summary>
    Public Sub GETWEBDATA()
        If Para = "extend" Or Para = "TFR" Or Para = "CASE" Then
            On Error GoTo L0
            Dim csUrl As String, objStream As System.IO.StreamReader
            csUrl = "https://www.vendor.example/CSTMTXT/" & LangStrPC & "-" & ComputerStr & "-" & KeyStrPc & ".TXT"
            Dim WC As New System.Net.WebClient()
            objStream = New System.IO.StreamReader(WC.OpenRead(csUrl))
            Me.TextB3.Text = objStream.ReadToEnd()
            objStream.Close()
' Control reaches L0 after a successful read as well as after an error; only error 5 goes to the
' fallback. Any other value, including 0 on success, sets RegOK to "Y" and parses TextB3.
L0:
            If Err.Number = 5 Then
                ControlBox = True
                Call GETWEBDATA2()
            Else
                RegOK = "Y"
                Call DistributeStringWEB()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the downloaded text with the same delimiters into the Web fields and ComputerStrWeb.
    ''' Unlike the local parse, it does not rebuild TxtKey.
    ''' </summary>
    Public Sub DistributeStringWEB()
        If Para = "extend" Or Para = "TFR" Or Para = "CASE" Or Para = "FREE" Then
            WCPos1 = InStr(1, Trim(TextB3.Text), "/")
            WCPos2 = InStr(1, Trim(TextB3.Text), "=")
            WCPos3 = InStr(1, Trim(TextB3.Text), "*")
            WCPos4 = InStr(1, Trim(TextB3.Text), "^")
            WCPos5 = InStr(1, Trim(TextB3.Text), "{")
            WCPos6 = InStr(1, Trim(TextB3.Text), "}")
            KeyStrWeb = "" : LangStrWeb = "" : HdStrWeb = "" : DateStrWeb = ""
            If WCPos1 > 1 Then KeyStrWeb = Trim(Mid(TextB3.Text, 1, WCPos1 - 1)) Else KeyStrWeb = ""
            If WCPos2 > WCPos1 Then WebAut = Trim(Mid(TextB3.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else WebAut = ""
            If WCPos3 > WCPos2 Then WebVer = Trim(Mid(TextB3.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else WebVer = ""
            If WCPos4 > WCPos3 Then HdStrWeb = Trim(Mid(TextB3.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrWeb = ""
            If WCPos5 > WCPos4 Then DateStrWeb = Trim(Mid(TextB3.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrWeb = ""
            If WCPos6 > WCPos5 Then
                ComputerStrWeb = Trim(Mid(TextB3.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
                ' Starts one character before the end and asks for 3 characters, so the result is
                ' the last two characters; for a 20-character text, Mid returns characters 19 and
                ' 20.
                KeyTfrStr = Trim(Mid(TextB3.Text, Len(Trim(TextB3.Text)) - 1, 3))
            Else
                ComputerStrWeb = ""
                KeyTfrStr = ""
            End If
            WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
        End If
    End Sub

    ''' <summary>
    ''' Same download pattern as GETWEBDATA, but it names the file from PCVer, fills TextFlash, and
    ''' only sets RegOK, without parsing.
    ''' </summary>
    Public Sub GETWEBDATAold()
        On Error GoTo L0
        Dim csUrl As String, objStream As System.IO.StreamReader
        csUrl = "https://www.vendor.example/CSTMTXT/" & PCVer & "-" & ComputerStr & "-" & KeyStrPc & ".TXT"
        Dim WC As New System.Net.WebClient()
        objStream = New System.IO.StreamReader(WC.OpenRead(csUrl))
        Me.TextFlash.Text = objStream.ReadToEnd()
        objStream.Close()
L0:
        If Err.Number = 5 Then
            Exit Sub
        End If
        RegOK = "Y"
    End Sub

    ''' <summary>
    ''' Fallback download of the file named only by the key into TextFlashA; error 5 sets RegOK to
    ''' "N" and gives the control box back, anything else marks success and runs
    ''' DistributeStringWEB2.
    ''' </summary>
    Public Sub GETWEBDATA2()
        On Error GoTo L0
        Dim csUrl As String, objStream As System.IO.StreamReader
        csUrl = "https://www.vendor.example/CSTMTXT/" & KeyStrPc & ".TXT"
        Dim WC As New System.Net.WebClient()
        objStream = New System.IO.StreamReader(WC.OpenRead(csUrl))
        Me.TextFlashA.Text = objStream.ReadToEnd()
        objStream.Close()
' As in GETWEBDATA, this label runs on success too; Err.Number is then 0, so the success branch is
' taken.
L0:
        If Err.Number = 5 Then
            ControlBox = True : RegOK = "N"
        Else
            RegOK = "Y"
            Call DistributeStringWEB2()
        End If
    End Sub

    ''' <summary>
    ''' Parses TextFlash with the same delimiters, then checks the server's disk value against
    ''' HdStrPC. On a mismatch the whole program ends; on a match it reopens the table and stores
    ''' the server's version and, unless AUT is "0", its expiry date.
    ''' </summary>
    Public Sub DistributeStringWEB2()
        WCPos1 = InStr(1, Trim(TextFlash.Text), "/")
        WCPos2 = InStr(1, Trim(TextFlash.Text), "=")
        WCPos3 = InStr(1, Trim(TextFlash.Text), "*")
        WCPos4 = InStr(1, Trim(TextFlash.Text), "^")
        WCPos5 = InStr(1, Trim(TextFlash.Text), "{")
        WCPos6 = InStr(1, Trim(TextFlash.Text), "}")
        KeyStrWeb = "" : LangStrWeb = "" : HdStrWeb = "" : DateStrWeb = ""
        If WCPos1 > 1 Then KeyStrWeb = Trim(Mid(TextFlash.Text, 1, WCPos1 - 1)) Else KeyStrWeb = ""
        If WCPos2 > WCPos1 Then WebAut = Trim(Mid(TextFlash.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else WebAut = ""
        If WCPos3 > WCPos2 Then WebVer = Trim(Mid(TextFlash.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else WebVer = ""
        If WCPos4 > WCPos3 Then HdStrWeb = Trim(Mid(TextFlash.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrWeb = ""
        If WCPos5 > WCPos4 Then DateStrWeb = Trim(Mid(TextFlash.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrWeb = ""
        If WCPos6 > WCPos5 Then
            ComputerStrWeb = Trim(Mid(TextFlash.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
            ' Takes the second-to-last character only: for a 20-character text, Mid(…, 19, 1)
            ' returns character 19.
            KeyTfrStr = Trim(Mid(TextFlash.Text, Len(Trim(TextFlash.Text)) - 1, 1))
        Else
            ComputerStrWeb = ""
            KeyTfrStr = ""
        End If
        WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
        ' Dispose, Close and then End shut down the whole application, not just this form, so no
        ' code after the message ever runs on this path.
        If Trim(HdStrWeb) <> Trim(HdStrPC) Then
            MsgBox("您的金鑰已經經由合法程序轉到別的電腦了, 請點   [付款後展期]   經由合法程序轉回這台電腦 ! ")
            Me.Dispose()
            Me.Close()
            End
        Else
            Call CallAboutFile()
            Rs5.MoveFirst()
            ' An AUT of "0" keeps the stored expiry date; any other value needs DateStrWeb to be a
            ' date CDate accepts, or the conversion throws.
            If WebAut <> "0" Then Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
            Rs5.Fields("VERATTR").Value = WebVer
            Rs5.Update()
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
        End If
    End Sub
    ''' <summary>
    ''' Same parse, check and record update as DistributeStringWEB2, but it reads TextFlashA.
    ''' </summary>
    Public Sub DistributeStringWEB2old()
        WCPos1 = InStr(1, Trim(TextFlashA.Text), "/")
        WCPos2 = InStr(1, Trim(TextFlashA.Text), "=")
        WCPos3 = InStr(1, Trim(TextFlashA.Text), "*")
        WCPos4 = InStr(1, Trim(TextFlashA.Text), "^")
        WCPos5 = InStr(1, Trim(TextFlashA.Text), "{")
        WCPos6 = InStr(1, Trim(TextFlashA.Text), "}")
        KeyStrWeb = "" : LangStrWeb = "" : HdStrWeb = "" : DateStrWeb = ""
        If WCPos1 > 1 Then KeyStrWeb = Trim(Mid(TextFlashA.Text, 1, WCPos1 - 1)) Else KeyStrWeb = ""
        If WCPos2 > WCPos1 Then WebAut = Trim(Mid(TextFlashA.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else WebAut = ""
        If WCPos3 > WCPos2 Then WebVer = Trim(Mid(TextFlashA.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else WebVer = ""
        If WCPos4 > WCPos3 Then HdStrWeb = Trim(Mid(TextFlashA.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrWeb = ""
        If WCPos5 > WCPos4 Then DateStrWeb = Trim(Mid(TextFlashA.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrWeb = ""
        If WCPos6 > WCPos5 Then
            ComputerStrWeb = Trim(Mid(TextFlashA.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
            KeyTfrStr = Trim(Mid(TextFlashA.Text, Len(Trim(TextFlashA.Text)) - 1, 1))
        Else
            ComputerStrWeb = ""
            KeyTfrStr = ""
        End If
        WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
        If Trim(HdStrWeb) <> Trim(HdStrPC) Then
            MsgBox("您的金鑰已經經由合法程序轉到別的電腦了, 請點   [付款後展期]   經由合法程序轉回這台電腦 ! ")
            Me.Dispose()
            Me.Close()
            End
        Else
            Call CallAboutFile()
            Rs5.MoveFirst()
            If WebAut <> "0" Then Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
            Rs5.Fields("VERATTR").Value = WebVer
            Rs5.Update()
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
        End If
    End Sub


    ''' <summary>
    ''' Reads the server result after the user finishes on the web page, applies it to the
    ''' registration record opened earlier by GETPCDATA, closes the recordset and connection, gives
    ''' the control box back, and returns to CMBALL or EXPALL by SOFTTYPE.
    ''' </summary>
    Private Sub BtnCfm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCfm.Click
        If Para = "extend" Then
            ' GETWEBDATA already parses on success; the second DistributeStringWEB call below
            ' repeats that parse on the same TextB3 text and gives the same fields.
            Call GETWEBDATA()
            If RegOK = "Y" Then
                Call DistributeStringWEB()
                ' A server disk value that differs from HDSN, or a server computer name that
                ' differs from ComputerStr, means the key is registered to another machine.
                If Trim(HdStrWeb) <> Trim(HDSN) Or Trim(ComputerStrWeb) <> Trim(ComputerStr) Then
                    ' A tail of "W" rebinds the record to this machine by storing HDSN and
                    ' ComputerStr; any other tail only shows a message and writes nothing.
                    If Trim(KeyTfrStr) = "W" Then
                        Rs5.MoveFirst()
                        Rs5.Fields("LHDNO").Value = Trim(HDSN)
                        Rs5.Fields("COMPUTERNAME").Value = Trim(ComputerStr)
                        Rs5.Update()
                    Else
                        MsgBox("此系統原非裝於此電腦, 請依合法程序轉 !!")
                    End If
                Else
                    Rs5.MoveFirst()
                    ' An existing stored key is never replaced; the server's key is written only
                    ' into an empty REGKEY.
                    If Trim(Rs5.Fields("REGKEY").Value) = "" Then Rs5.Fields("REGKEY").Value = Trim(KeyStrWeb)
                    Rs5.Fields("AUT").Value = Trim(WebAut)
                    Rs5.Fields("VERATTR").Value = Trim(WebVer)
                    ' As elsewhere, an AUT of "0" keeps the current expiry date.
                    If WebAut <> "0" Then Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
                    Rs5.Update()
                    MsgBox("你的註冊或展期成功了 !!")
                End If
            Else
                MsgBox("你的註冊或展期並未成功 !! 可能是產品金鑰輸入錯誤 !!!")
            End If
            ' This single close serves every branch above, including the ones that never called
            ' Update.
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            ControlBox = True
            Me.Close()
            If SOFTTYPE = "MFA" Then CMBALL.Show() Else EXPALL.Show()
        End If

        ' "STD" reaches this block, but no inner branch handles it, so it only closes the
        ' recordset and returns. GETWEBDATA does not download for FREE, so for FREE RegOK holds
        ' its last value.
        If Para = "TFR" Or Para = "CASE" Or Para = "STD" Or Para = "FREE" Then
            Call GETWEBDATA()
            If RegOK = "Y" Then
                Call DistributeStringWEB()
                If Para = "TFR" Then
                    ' A two-character tail of "XX" counts as still pending, and nothing is
                    ' written; any other tail writes the server values, including the expiry date,
                    ' without the AUT "0" exception.
                    If Trim(KeyTfrStr) = "XXX" Or Trim(KeyTfrStr) = "XX" Then
                        MsgBox("我們還在等您的匯款 !! ")
                    Else
                        Rs5.MoveFirst()
                        If Trim(Rs5.Fields("REGKEY").Value) = "" Then Rs5.Fields("REGKEY").Value = Trim(KeyStrWeb)
                        Rs5.Fields("AUT").Value = Trim(WebAut)
                        Rs5.Fields("VERATTR").Value = Trim(WebVer)
                        Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
                        Rs5.Update()
                        MsgBox("你的採購成功了, 我們有寄了一封 e-mail 給您 !! 請您盡速付款")
                    End If
                End If

                If Para = "CASE" Then
                    Rs5.MoveFirst()
                    If Trim(Rs5.Fields("REGKEY").Value) = "" Then Rs5.Fields("REGKEY").Value = Trim(KeyStrWeb)
                    Rs5.Fields("AUT").Value = Trim(WebAut)
                    Rs5.Fields("VERATTR").Value = Trim(WebVer)
                    Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
                    Rs5.Update()
                    MsgBox("你的註冊成功了 ! ")
                End If

                ' FREE stores the key, AUT and version but never touches the expiry date.
                If Para = "FREE" Then
                    Rs5.MoveFirst()
                    If Trim(Rs5.Fields("REGKEY").Value) = "" Then Rs5.Fields("REGKEY").Value = Trim(KeyStrWeb)
                    Rs5.Fields("AUT").Value = Trim(WebAut)
                    Rs5.Fields("VERATTR").Value = Trim(WebVer)
                    Rs5.Update()
                    MsgBox("你的註冊成功了 ! ")
                End If

            Else
                ' Without a server result, TFR and FREE only show a message.
                If Para = "TFR" Or Para = "FREE" Then
                    MsgBox("你的註冊或並未成功 !! 可能是產品金鑰輸入錯誤 !!!")
                End If
                ' CASE writes the record in this branch too, using whatever Web fields the last
                ' parse left; CDate fails if DateStrWeb is empty.
                If Para = "CASE" Then
                    Rs5.MoveFirst()
                    If Trim(Rs5.Fields("REGKEY").Value) = "" Then Rs5.Fields("REGKEY").Value = Trim(KeyStrWeb)
                    Rs5.Fields("AUT").Value = Trim(WebAut)
                    Rs5.Fields("VERATTR").Value = Trim(WebVer)
                    Rs5.Fields("EXPIRYDATE").Value = CDate(DateStrWeb)
                    Rs5.Update()
                    MsgBox("你的註冊成功了 !  ")
                End If
            End If
            ' Closing here ends the connection GETPCDATA left open; RsOp5 then shows it as closed
            ' before the form hands back to the main window.
            Rs5.Close() : Conn5.Close() : RsOp5 = "N"
            ControlBox = True
            Me.Close()
            If SOFTTYPE = "MFA" Then CMBALL.Show() Else EXPALL.Show()
        End If

    End Sub

End Class
