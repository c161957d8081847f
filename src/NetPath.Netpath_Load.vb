' Sets up a dialog that lays out instructions and up to ten department path buttons, with the
' layout chosen by the shared mode string Para. On load it sizes the form from the ScrRate and
' ScrRate2 scale factors, then opens the DISTLIST table of a password-protected Jet database
' through ADODB. It keeps the connection in Conn101 and the recordset in Rs101, and marks RsOp101
' as "Y" to record that the recordset is open. The "SETPATH" and "SETPICPATH" modes place the same
' ten buttons in two columns of five, with different captions. "SETAZUREPATH" only changes the
' window title.
Imports ADODB
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    Private Sub Netpath_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' FormBgn is "Y" only for this first ControlHide call and is back to "N" for the second
        ' call below, so ControlHide can tell the two calls apart through this shared flag.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.Top = 0
        Me.Left = 0
        ' ScrRate scales every vertical value and ScrRate2 every horizontal one. With both at 1
        ' the form is 7200 by 9600, and all positions below are given in that same base grid.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        Call ControlHide()


        ' PSWD is spliced into the connection string below as the Jet database password.
        PSWD = "DB_PASSWORD_PLACEHOLDER"
        Call ProSinMdl01.DistFile()
        Conn101 = New Connection
        Rs101 = New Recordset
        ' The trailing semicolon is needed because the next segment is appended directly, giving
        ' "Data Source=C:\TOPEXP\DISTSIN.MDB;Jet OLEDB:Database Password=...;".
        Mdb101 = "C:\TOPEXP\DISTSIN.MDB;"
        SqlString101 = "DISTLIST"
        Conn101.Open("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Mdb101 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs101.CursorLocation = CursorLocationEnum.adUseServer
        ' adCmdTableDirect opens DISTLIST as a whole table by name. The server-side keyset cursor
        ' with optimistic locking leaves the rows open to updates through Rs101.
        Rs101.Open(SqlString101, Conn101, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp101 = "Y"
        ' Places the seven instruction labels 400 units apart, each 300 high. With ScrRate = 1,
        ' label 0 sits at 300 and label 6 at 2700, ending at 3000.
        For i As Integer = 0 To 6
            Label2(i).Visible = True
            Label2(i).Top = ScrRate * 300 + ScrRate * (i * 400)
            Label2(i).Left = ScrRate2 * 500
            Label2(i).Height = ScrRate * 300
            Label2(i).Width = ScrRate2 * 8600
        Next

        ' When Para matches none of the three modes, only the labels are laid out here and no
        ' button is made visible by this method.
        If Para = "SETPATH" Then
            Label2(0).Text = "1. 擔任網路伺服器的電腦最好是裝有 NT SERVER 2012 或 2016 SERVER...作業系統的電腦 !"
            Label2(1).Text = "2. 因為網路版的資料庫都集中放在伺服器的某一個資料夾中, 所以使用者對該資料夾都要"
            Label2(2).Text = "   讀, 寫, 改, 刪的使用權限. 而且該資料夾要有一個共用的名稱, 使用者的電腦才能從"
            Label2(3).Text = "   [網路]上找到這個資料夾. 可詢問幫您裝電腦的技術人員解決."
            Label2(4).Text = "3. 每一台工作站的網路路徑請都設定到伺服器同一個資料夾. "
            Label2(5).Text = "4. 擔任伺服器的電腦, 請不要去操作本系統. 但要第一個開機, 最後一個關機 !!!"
            ' Label 6 is left blank but still anchors the buttons: CmdSet1 goes at 100 below its
            ' bottom, which is 3100 when ScrRate = 1.
            Label2(6).Text = ""
            ' The left column holds buttons 1 to 5 at Left 500, stepping 500 down each time. With
            ' ScrRate = 1 they sit at 3100, 3600, 4100, 4600 and 5100.
            CmdSet1.Visible = True
            CmdSet1.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height
            CmdSet1.Left = ScrRate2 * 500
            CmdSet1.Height = ScrRate * 300
            CmdSet1.Width = ScrRate2 * 4000
            CmdSet1.Text = "設定第 1 部門路徑"

            CmdSet2.Visible = True
            CmdSet2.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 500
            CmdSet2.Left = ScrRate2 * 500
            CmdSet2.Height = ScrRate * 300
            CmdSet2.Width = ScrRate2 * 4000
            CmdSet2.Text = "設定第 2 部門路徑"

            CmdSet3.Visible = True
            CmdSet3.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1000
            CmdSet3.Left = ScrRate2 * 500
            CmdSet3.Height = ScrRate * 300
            CmdSet3.Width = ScrRate2 * 4000
            CmdSet3.Text = "設定第 3 部門路徑"

            CmdSet4.Visible = True
            CmdSet4.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1500
            CmdSet4.Left = ScrRate2 * 500
            CmdSet4.Height = ScrRate * 300
            CmdSet4.Width = ScrRate2 * 4000
            CmdSet4.Text = "設定第 4 部門路徑"

            CmdSet5.Visible = True
            CmdSet5.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 2000
            CmdSet5.Left = ScrRate2 * 500
            CmdSet5.Height = ScrRate * 300
            CmdSet5.Width = ScrRate2 * 4000
            CmdSet5.Text = "設定第 5 部門路徑"

            ' The right column holds buttons 6 to 10 at Left 5100, using the same five Top values
            ' as buttons 1 to 5. Each button is 4000 wide, so the columns span 500–4500 and
            ' 5100–9100.
            CmdSet6.Visible = True
            CmdSet6.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height
            CmdSet6.Left = ScrRate2 * 5100
            CmdSet6.Height = ScrRate * 300
            CmdSet6.Width = ScrRate2 * 4000
            CmdSet6.Text = "設定第 6 部門路徑"

            CmdSet7.Visible = True
            CmdSet7.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 500
            CmdSet7.Left = ScrRate2 * 5100
            CmdSet7.Height = ScrRate * 300
            CmdSet7.Width = ScrRate2 * 4000
            CmdSet7.Text = "設定第 7 部門路徑"

            CmdSet8.Visible = True
            CmdSet8.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1000
            CmdSet8.Left = ScrRate2 * 5100
            CmdSet8.Height = ScrRate * 300
            CmdSet8.Width = ScrRate2 * 4000
            CmdSet8.Text = "設定第 8 部門路徑"

            CmdSet9.Visible = True
            CmdSet9.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1500
            CmdSet9.Left = ScrRate2 * 5100
            CmdSet9.Height = ScrRate * 300
            CmdSet9.Width = ScrRate2 * 4000
            CmdSet9.Text = "設定第 9 部門路徑"

            CmdSet10.Visible = True
            CmdSet10.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 2000
            CmdSet10.Left = ScrRate2 * 5100
            CmdSet10.Height = ScrRate * 300
            CmdSet10.Width = ScrRate2 * 4000
            CmdSet10.Text = "設定第 10 部門路徑"

            ' The exit button spans the full 9600 width at Top 6200 and is 500 high. It ends at
            ' 6700, inside the 7200-high form.
            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 6200
            CmdEnd.Left = ScrRate2 * 0
            CmdEnd.Height = ScrRate * 500
            CmdEnd.Width = ScrRate2 * 9600
            CmdEnd.Text = "點此處離開"
        End If

        ' Unlike SETPATH, this mode also sets the window title. It never writes Label2(6).Text, so
        ' that label keeps whatever text it already had. The button layout matches SETPATH exactly
        ' and only the captions differ.
        If Para = "SETPICPATH" Then
            Me.Text = "圖片存放資料夾路徑設定"
            Label2(0).Text = "1. 單機版請在你自己的電腦上選擇一個資料夾 ! 由於是單機, 你自然有全部的權限 !"
            Label2(1).Text = "2. 網路版的請選擇伺服器的某一個資料夾, 使用者對該資料夾都要有讀, 寫, 改, 刪的使用權限"
            Label2(2).Text = "   而且該資料夾要有一個共用的名稱, 使用者的電腦才能從[網路]上找到這個資料夾."
            Label2(3).Text = "3. 每一台工作站的網路路徑請都設定到伺服器同一個資料夾. "
            Label2(4).Text = "4. 將你產品的圖片 COPY 到你選擇的圖片資料夾 !"
            Label2(5).Text = "5. 圖片的檔名請用 產品的公司編號.JPG 或 .PNG 或 .BMP. 例如 04111-24010.JPG"
            CmdSet1.Visible = True
            CmdSet1.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height
            CmdSet1.Left = ScrRate2 * 500
            CmdSet1.Height = ScrRate * 300
            CmdSet1.Width = ScrRate2 * 4000
            CmdSet1.Text = "設定第1部門圖片路徑"

            CmdSet2.Visible = True
            CmdSet2.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 500
            CmdSet2.Left = ScrRate2 * 500
            CmdSet2.Height = ScrRate * 300
            CmdSet2.Width = ScrRate2 * 4000
            CmdSet2.Text = "設定第2部門圖片路徑"

            CmdSet3.Visible = True
            CmdSet3.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1000
            CmdSet3.Left = ScrRate2 * 500
            CmdSet3.Height = ScrRate * 300
            CmdSet3.Width = ScrRate2 * 4000
            CmdSet3.Text = "設定第3部門圖片路徑"

            CmdSet4.Visible = True
            CmdSet4.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1500
            CmdSet4.Left = ScrRate2 * 500
            CmdSet4.Height = ScrRate * 300
            CmdSet4.Width = ScrRate2 * 4000
            CmdSet4.Text = "設定第4部門圖片路徑"

            CmdSet5.Visible = True
            CmdSet5.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 2000
            CmdSet5.Left = ScrRate2 * 500
            CmdSet5.Height = ScrRate * 300
            CmdSet5.Width = ScrRate2 * 4000
            CmdSet5.Text = "設定第5部門圖片路徑"

            CmdSet6.Visible = True
            CmdSet6.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height
            CmdSet6.Left = ScrRate2 * 5100
            CmdSet6.Height = ScrRate * 300
            CmdSet6.Width = ScrRate2 * 4000
            CmdSet6.Text = "設定第6部門圖片路徑"

            CmdSet7.Visible = True
            CmdSet7.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 500
            CmdSet7.Left = ScrRate2 * 5100
            CmdSet7.Height = ScrRate * 300
            CmdSet7.Width = ScrRate2 * 4000
            CmdSet7.Text = "設定第7部門圖片路徑"

            CmdSet8.Visible = True
            CmdSet8.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1000
            CmdSet8.Left = ScrRate2 * 5100
            CmdSet8.Height = ScrRate * 300
            CmdSet8.Width = ScrRate2 * 4000
            CmdSet8.Text = "設定第8部門圖片路徑"

            CmdSet9.Visible = True
            CmdSet9.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 1500
            CmdSet9.Left = ScrRate2 * 5100
            CmdSet9.Height = ScrRate * 300
            CmdSet9.Width = ScrRate2 * 4000
            CmdSet9.Text = "設定第9部門圖片路徑"

            CmdSet10.Visible = True
            CmdSet10.Top = ScrRate * 100 + Label2(6).Top + Label2(6).Height + ScrRate * 2000
            CmdSet10.Left = ScrRate2 * 5100
            CmdSet10.Height = ScrRate * 300
            CmdSet10.Width = ScrRate2 * 4000
            CmdSet10.Text = "設定第10部門圖片路徑"

            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 6200
            CmdEnd.Left = ScrRate2 * 0
            CmdEnd.Height = ScrRate * 500
            CmdEnd.Width = ScrRate2 * 9600
            CmdEnd.Text = "點此處離開"
        End If

        ' This mode sets only the title. It positions no buttons, so only the labels placed by the
        ' loop above are arranged in this case.
        If Para = "SETAZUREPATH" Then
            Me.Text = "AZURE雲端存放資料夾路徑設定"

        End If

    End Sub

End Class
