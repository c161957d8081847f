' Lets the user set one of three directory paths, chosen by the shared Para value, stored in the
' first row of the DISTLIST table of a password-protected Jet database. The load routine opens an
' updatable ADO recordset on that table and shows the stored NTDIR1, NOVDIR2 or NOTDIR1 value in
' Text1(0). It also lays out guidance labels and two buttons, scaled by ScrRate and ScrRate2. The
' set routine lets the user pick a folder, normalises it, asks before replacing a different stored
' path, and writes it back. CmdEnd closes the database objects, which RsOp101 marks as open,
' before returning to EXPALL.
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizes the form from a 7200 by 9600 base. Every later Top and Height is scaled by ScrRate,
    ''' and every Left and Width by ScrRate2, in the same way.
    ''' </summary>
    Private Sub Netpath_LoadOLD(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' Runs before the mode-specific blocks below, which make visible just the controls each
        ' mode uses.
        ControlHide()

        PSWD = "YOUR_DB_PASSWORD"
        DistFile()
        Conn101 = New ADODB.Connection
        Rs101 = New ADODB.Recordset

        Mdb101 = "C:\TOPEXP\DISTSIN.MDB;"
        SqlString101 = "DISTLIST"

        ' Mdb is joined straight onto "Jet OLEDB:Database Password", so its value must already end
        ' in a semicolon to separate the two connection properties.
        Conn101.Open("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side keyset cursor with optimistic locking, opened directly on the table, makes
        ' the recordset updatable, so the set routine can write fields and call Update.
        Rs101.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs101.Open(SqlString101, Conn101, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' Marks the connection and recordset as open; CmdEnd_Click closes them only when this flag
        ' is "Y".
        RsOp101 = "Y"

        If Para = "SETPATH" Then
            Me.Text = "網路伺服器路徑設定"
            ' IsDBNull is tested first because comparing a DBNull field with "" would throw;
            ' AndAlso skips that comparison when the field is null. The value comes from the
            ' current record, which right after opening is the first row, the same row the set
            ' routine writes.
            If Not IsDBNull(Rs101.Fields("NTDIR1").Value) AndAlso Rs101.Fields("NTDIR1").Value <> "" Then
                Text1(0).Text = Trim(Rs101.Fields("NTDIR1").Value)
            Else
                Text1(0).Text = ""
            End If

            Label10.Visible = True
            ' Label10 and Text1(0) share Top ScrRate*1000, so the caption sits on the same line to
            ' the left of the text box, which starts at ScrRate2*3000.
            Label10.Top = ScrRate * 1000
            Label10.Left = ScrRate2 * 500
            Label10.Height = ScrRate * 300
            Label10.Width = ScrRate2 * 2000
            Label10.Text = "網路伺服器路徑如右:"

            Text1(0).Visible = True
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000

            ' Stacks the controls named Label20 to Label26 below Label10 in 400-unit steps. With
            ' Label10 at 1000 and 300 high, row J starts at ScrRate*(1600+400*J); for example, J=2
            ' gives ScrRate*2400, leaving 100 units between the 300-high rows.
            For J As Integer = 0 To 6
                Me.Controls("Label2" & J).Visible = True
                Me.Controls("Label2" & J).Top = Label10.Top + Label10.Height + (ScrRate * 300) + (ScrRate * (J * 400))
                Me.Controls("Label2" & J).Left = ScrRate2 * 500
                Me.Controls("Label2" & J).Height = ScrRate * 300
                Me.Controls("Label2" & J).Width = ScrRate2 * 8600
            Next J
            Label2(0).Text = "1. 擔任網路伺服器的電腦最好是裝有 NT SERVER 2012 或 2016 SERVER...作業系統的電腦 !"
            Label2(1).Text = "2. 因為網路版的資料庫都集中放在伺服器的某一個資料夾中, 所以使用者對該資料夾都要"
            Label2(2).Text = "   讀, 寫, 改, 刪的使用權限. 而且該資料夾要有一個共用的名稱, 使用者的電腦才能從"
            Label2(3).Text = "   [網路]上找到這個資料夾. 可詢問幫您裝電腦的技術人員解決."
            Label2(4).Text = "3. 每一台工作站的網路路徑請都設定到伺服器同一個資料夾. "
            Label2(5).Text = "4. 擔任伺服器的電腦, 請不要去操作本系統. 但要第一個開機, 最後一個關機 !!!"
            Label2(6).Text = ""

        End If
        ' Same layout as the SETPATH mode, but it shows the NOVDIR2 field.
        If Para = "SETPICPATH" Then
            Me.Text = "圖片存放資料夾路徑設定"
            If Not IsDBNull(Rs101.Fields("NOVDIR2").Value) AndAlso Rs101.Fields("NOVDIR2").Value <> "" Then
                Text1(0).Text = Trim(Rs101.Fields("NOVDIR2").Value)
            Else
                Text1(0).Text = ""
            End If

            Label10.Visible = True
            Label10.Top = ScrRate * 1000
            Label10.Left = ScrRate2 * 500
            Label10.Height = ScrRate * 300
            Label10.Width = ScrRate2 * 2000
            Label10.Text = "目前圖片存放資料夾路徑如右:"

            Text1(0).Visible = True
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000

            For J As Integer = 0 To 6
                Me.Controls("Label2" & J).Visible = True
                Me.Controls("Label2" & J).Top = Label10.Top + Label10.Height + (ScrRate * 300) + (ScrRate * (J * 400))
                Me.Controls("Label2" & J).Left = ScrRate2 * 500
                Me.Controls("Label2" & J).Height = ScrRate * 300
                Me.Controls("Label2" & J).Width = ScrRate2 * 8600
            Next J
            Label2(0).Text = "1. 單機版請在你自己的電腦上選擇一個資料夾 ! 由於是單機, 你自然有全部的權限 !"
            Label2(1).Text = "2. 網路版的請選擇伺服器的某一個資料夾, 使用者對該資料夾都要有讀, 寫, 改, 刪的使用權限"
            Label2(2).Text = "   而且該資料夾要有一個共用的名稱, 使用者的電腦才能從[網路]上找到這個資料夾."
            Label2(3).Text = "3. 每一台工作站的網路路徑請都設定到伺服器同一個資料夾. "
            Label2(4).Text = "4. 將你產品的圖片 COPY 到你選擇的圖片資料夾 !"
            Label2(5).Text = "5. 圖片的檔名請用 產品的公司編號.JPG 或 .PNG 或 .BMP. 例如 04111-24010.JPG"

        End If
        ' Same layout again, bound to the NOTDIR1 field.
        If Para = "SETAZUREPATH" Then
            Me.Text = "AZURE雲端存放資料夾路徑設定"
            If Not IsDBNull(Rs101.Fields("NOTDIR1").Value) AndAlso Rs101.Fields("NOTDIR1").Value <> "" Then
                Text1(0).Text = Trim(Rs101.Fields("NOTDIR1").Value)
            Else
                Text1(0).Text = ""
            End If

            Label10.Visible = True
            Label10.Top = ScrRate * 1000
            Label10.Left = ScrRate2 * 500
            Label10.Height = ScrRate * 300
            Label10.Width = ScrRate2 * 2000
            Label10.Text = "目前Azure 雲端存放資料夾路徑如右:"

            Text1(0).Visible = True
            Text1(0).Top = ScrRate * 1000
            Text1(0).Left = ScrRate2 * 3000
            Text1(0).Height = ScrRate * 300
            Text1(0).Width = ScrRate2 * 6000

            For J As Integer = 0 To 6
                Me.Controls("Label2" & J).Visible = True
                Me.Controls("Label2" & J).Top = Label10.Top + Label10.Height + (ScrRate * 300) + (ScrRate * (J * 400))
                Me.Controls("Label2" & J).Left = ScrRate2 * 500
                Me.Controls("Label2" & J).Height = ScrRate * 300
                Me.Controls("Label2" & J).Width = ScrRate2 * 8600
            Next J
            Label2(0).Text = "1. 使用AZURE雲端版需要租用Microsoft Azure的雲端儲存空間及一部或多部的虛擬機器 !"
            Label2(1).Text = "2. 網路版的請選擇伺服器的某一個資料夾, 使用者對該資料夾都要有讀, 寫, 改, 刪的使用權限"
            Label2(2).Text = "   而且該資料夾要有一個共用的名稱, 使用者的電腦才能從[網路]上找到這個資料夾."
            Label2(3).Text = "3. 每一台工作站的網路路徑請都設定到伺服器同一個資料夾. "
            Label2(4).Text = "4. 將你產品的圖片 COPY 到你選擇的圖片資料夾 !"
            Label2(5).Text = "5. 圖片的檔名請用 產品的公司編號.JPG 或 .PNG 或 .BMP. 例如 04111-24010.JPG"

        End If

        ' The two buttons each take half of the 9600-wide form and sit side by side at
        ' ScrRate*6200, below the lowest guidance row.
        CmdSetNet.Visible = True
        CmdSetNet.Top = ScrRate * 6200
        CmdSetNet.Left = ScrRate2 * 0
        CmdSetNet.Height = ScrRate * 500
        CmdSetNet.Width = ScrRate2 * 4800
        CmdSetNet.Text = "點此處設定或修改路徑"
        CmdEnd.Visible = True
        CmdEnd.Top = ScrRate * 6200
        CmdEnd.Left = ScrRate2 * 4800
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 4800
        CmdEnd.Text = "點此處離開"


    End Sub


    Private Sub CmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click

        ' Closes the recordset before its connection, and only when the load routine marked both
        ' as open; the references are then cleared.
        If RsOp101 = "Y" Then
            Rs101.Close()
            Conn101.Close()
            Rs101 = Nothing
            Conn101 = Nothing
        End If

        ' After this form closes, control goes back to EXPALL.
        Me.Close()
        EXPALL.Show()

    End Sub

    ''' <summary>
    ''' Lets the user pick a folder for the current Para mode and saves it, with a trailing
    ''' backslash, to that mode's field in the first DISTLIST row, mirroring it into Text1(0).
    ''' </summary>
    Private Sub CmdSetNetold_Clickold(sender As Object, e As EventArgs)

        If Para = "SETPATH" Then
            ' Cancelling the dialog leaves both the stored path and the text box unchanged.
            If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            CHOFILE = FolderBrowserDialog1.SelectedPath
            If Trim(CHOFILE) = "" Then
                MsgBox("你沒有選路徑的資料夾 !!!!")
            Else
                ' The test ignores case and matches "topexp01" anywhere in the path. For example,
                ' picking D:\Share gives D:\Share\Topexp01\, created if it does not exist, while
                ' picking D:\TopExp01 is kept as D:\TopExp01\.
                If InStr(LCase(CHOFILE), "topexp01") = 0 Then
                    CHODIR = CHOFILE & "\Topexp01"
                    ' Dir returns "" when no directory of that name exists, so MkDir runs only for
                    ' a new folder; it creates one level, under the folder just selected.
                    If Dir(Trim(CHODIR), FileAttribute.Directory) = "" Then MkDir(CHODIR)
                    CHODIR = Trim(CHODIR & "\")
                Else
                    CHODIR = CHOFILE & "\"
                End If

                ' An empty text box means no path is stored yet, so the new one is saved without
                ' asking.
                If Trim(Text1(0).Text) <> "" Then
                    ' A different stored path is overwritten only after a Yes; No exits, leaving
                    ' the database and the text box as they were.
                    If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                        MSG = "你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                        STYLE = MsgBoxStyle.MsgBoxRight + _
                        MsgBoxStyle.YesNo
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            CHODIR = CHODIR
                            ' MoveFirst makes the write go to the first row, the same record the
                            ' load routine displays.
                            Rs101.MoveFirst()
                            Rs101.Fields("NTDIR1").Value = CHODIR
                            Rs101.Update()
                            Text1(0).Text = CHODIR
                            Text1(0).Refresh()
                        Else
                            Exit Sub
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    ' Reached after a Yes or when the two paths match; writes the path, saves the
                    ' row and shows the result.
                    Rs101.MoveFirst()
                    Rs101.Fields("NTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    CHODIR = CHODIR
                    Rs101.MoveFirst()
                    Rs101.Fields("NTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                End If

            End If
        End If

        ' Picture mode follows the same dialog, confirm and save steps, but targets NOVDIR2.
        If Para = "SETPICPATH" Then
            If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            CHOFILE = FolderBrowserDialog1.SelectedPath
            If Trim(CHOFILE) = "" Then
                MsgBox("你沒有選存放圖片路徑的資料夾 !!!!")
            Else
                ' The folder is forced to contain "picture", checked ignoring case; for example,
                ' D:\Share becomes D:\Share\PICTURE\, while D:\Pictures is used as it is.
                If InStr(LCase(CHOFILE), "picture") = 0 Then
                    CHODIR = CHOFILE & "\PICTURE"
                    If Dir(Trim(CHODIR), FileAttribute.Directory) = "" Then MkDir(CHODIR)
                    CHODIR = Trim(CHODIR & "\")
                Else
                    CHODIR = CHOFILE & "\"
                End If

                If Trim(Text1(0).Text) <> "" Then
                    If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                        MSG = "你所選的存放圖片的資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                        STYLE = MsgBoxStyle.MsgBoxRight + _
                        MsgBoxStyle.YesNo
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            CHODIR = CHODIR
                            Rs101.MoveFirst()
                            Rs101.Fields("NOVDIR2").Value = CHODIR
                            Rs101.Update()
                            Text1(0).Text = CHODIR
                            Text1(0).Refresh()
                        Else
                            Exit Sub
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    Rs101.MoveFirst()
                    Rs101.Fields("NOVDIR2").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    CHODIR = CHODIR
                    Rs101.MoveFirst()
                    Rs101.Fields("NOVDIR2").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                End If

            End If
        End If

        ' Azure mode uses the same "topexp01" folder rule as SETPATH, but reads and writes
        ' NOTDIR1.
        If Para = "SETAZUREPATH" Then
            If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            CHOFILE = FolderBrowserDialog1.SelectedPath
            If Trim(CHOFILE) = "" Then
                MsgBox("你沒有選路徑的資料夾 !!!!")
            Else
                If InStr(LCase(CHOFILE), "topexp01") = 0 Then
                    CHODIR = CHOFILE & "\Topexp01"
                    If Dir(Trim(CHODIR), FileAttribute.Directory) = "" Then MkDir(CHODIR)
                    CHODIR = Trim(CHODIR & "\")
                Else
                    CHODIR = CHOFILE & "\"
                End If

                If Trim(Text1(0).Text) <> "" Then
                    ' Compared after trimming, so leading or trailing spaces in the box do not
                    ' count as a difference.
                    If Trim(Text1(0).Text) <> Trim(CHODIR) Then
                        MSG = "你所選的AZURE 雲端資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?"
                        STYLE = MsgBoxStyle.MsgBoxRight + _
                        MsgBoxStyle.YesNo
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = MsgBoxResult.Yes Then
                            CHODIR = CHODIR
                            Rs101.MoveFirst()
                            Rs101.Fields("NOTDIR1").Value = CHODIR
                            Rs101.Update()
                            Text1(0).Text = CHODIR
                            Text1(0).Refresh()
                        Else
                            Exit Sub
                        End If
                    Else
                        CHODIR = CHODIR
                    End If
                    Rs101.MoveFirst()
                    Rs101.Fields("NOTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                Else
                    CHODIR = CHODIR
                    Rs101.MoveFirst()
                    Rs101.Fields("NOTDIR1").Value = CHODIR
                    Rs101.Update()
                    Text1(0).Text = CHODIR
                    Text1(0).Refresh()
                End If

            End If
        End If

    End Sub

End Class
