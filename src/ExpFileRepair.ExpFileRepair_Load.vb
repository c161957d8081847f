' Builds the full-screen maintenance menu: on load it sizes the form, panel and exit button, then
' lays out 45 buttons in a three-column grid and labels some of them. Every position and size is a
' base unit multiplied by ScrRate for vertical values and ScrRate2 for horizontal ones. Two more
' routines stand alone: one asks for a source and a destination folder and enumerates the source
' files, and the other opens an ADODB connection and walks its table-schema rowset.
Imports System
Imports System.IO
Imports ADODB

Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub ExpFileRepair_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The flag reads "Y" only while ControlHide runs and goes back to "N" straight after it.
        FormBgn = "Y"
        Call ControlHide()

        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha

        EXPALL.Visible = False

        Me.Visible = True
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        PanelCmd.Visible = True

        PanelCmd.AutoSize = False
        PanelCmd.AutoScroll = False

        PanelCmd.BackColor = Color.AliceBlue

        PanelCmd.Top = ScrRate * 0
        PanelCmd.Left = ScrRate2 * 0
        PanelCmd.Height = ScrRate * 7200
        PanelCmd.Width = ScrRate2 * 9600

        Me.Text = "檔案維修系統"

        CmdEnd.Visible = True
        ' The exit button starts at 6200, below the button grid, whose last row ends at 500 + 15 *
        ' 350 = 5750.
        CmdEnd.Top = ScrRate * 6200
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 9600
        CmdEnd.Text = "請在你要維修的檔案處點一下進行維修 !!  點此按鈕回到主畫面 !!"

        Dim i As Integer = 0

        ' Index i maps to column i \ 15 and row i Mod 15. For example, i = 17 gives left 3200 and
        ' top 500 + 2 * 350 = 1200. Each button is found by the name "Cmd0" followed by i, so i =
        ' 12 finds Cmd012.
        For i = 0 To 44
            If (i <= 14) Then

                PanelCmd.Controls("Cmd0" & i).Visible = True
                PanelCmd.Controls("Cmd0" & i).Top = ScrRate * 500 + ScrRate * i * 350
                PanelCmd.Controls("Cmd0" & i).Left = ScrRate2 * 0
                PanelCmd.Controls("Cmd0" & i).Height = ScrRate * 350
                PanelCmd.Controls("Cmd0" & i).Width = ScrRate2 * 3200

            End If

            If ((i > 14) And (i <= 29)) Then

                PanelCmd.Controls("Cmd0" & i).Visible = True
                PanelCmd.Controls("Cmd0" & i).Top = ScrRate * 500 + ScrRate * (i - 15) * 350
                PanelCmd.Controls("Cmd0" & i).Left = ScrRate2 * 3200
                PanelCmd.Controls("Cmd0" & i).Height = ScrRate * 350
                PanelCmd.Controls("Cmd0" & i).Width = ScrRate2 * 3200

            End If

            If ((i > 29) And (i <= 44)) Then

                PanelCmd.Controls("Cmd0" & i).Visible = True
                PanelCmd.Controls("Cmd0" & i).Top = ScrRate * 500 + ScrRate * (i - 30) * 350
                PanelCmd.Controls("Cmd0" & i).Left = ScrRate2 * 6400
                PanelCmd.Controls("Cmd0" & i).Height = ScrRate * 350
                PanelCmd.Controls("Cmd0" & i).Width = ScrRate2 * 3200

            End If

        Next

        ' Buttons left with empty text still stay visible, because the loop above shows all 45.
        Cmd00.Text = "總資料庫維修"
        Cmd01.Text = "工廠名址資料庫維修"
        Cmd02.Text = "客戶名址資料庫維修"
        Cmd03.Text = "報價歷史記錄檔維修"
        Cmd04.Text = "成交歷史記錄檔維修"
        Cmd05.Text = "官票[P/I]記錄檔維修"
        Cmd06.Text = "報價[QT]記錄檔維修"
        Cmd07.Text = "官式發票[P/I]檔維修"
        Cmd08.Text = "報價單[QT]檔維修"
        Cmd09.Text = "工廠產品檔維修"
        Cmd010.Text = "客戶產品檔維修"
        Cmd011.Text = "國家產品檔維修"
        Cmd012.Text = ""
        Cmd013.Text = ""
        Cmd014.Text = ""
        Cmd015.Text = ""
        Cmd016.Text = ""
        Cmd017.Text = ""
        Cmd018.Text = ""
        Cmd019.Text = ""
        Cmd020.Text = ""
        Cmd021.Text = ""
        Cmd022.Text = ""
        Cmd023.Text = "全部資料複製"
        Cmd024.Text = ""
        Cmd025.Text = ""
        Cmd026.Text = ""
        Cmd027.Text = ""
        Cmd028.Text = ""
        Cmd029.Text = ""
        Cmd030.Text = ""
        Cmd031.Text = ""
        Cmd032.Text = ""
        Cmd033.Text = ""
        Cmd034.Text = ""
        Cmd035.Text = ""
        Cmd036.Text = ""
        Cmd037.Text = ""
        Cmd038.Text = ""
        Cmd039.Text = ""
        Cmd040.Text = "官票[P/I]記錄檔RENEW"
        Cmd041.Text = "報價歷史記錄檔RENEW"
        Cmd042.Text = "總資料庫RENEW"
        Cmd043.Text = ""
        Cmd044.Text = "成交歷史記錄檔RENEW"

    End Sub '  Private Sub ExpFileRepair_Load

    Private Sub Button1_Clickold(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs)

        ' And evaluates both sides, so the destination dialog opens even when the source dialog is
        ' cancelled.
        Dim SourceFloder, DestFloder As New System.Windows.Forms.FolderBrowserDialog

        ' 顯示資料夾選擇對話方塊
        If SourceFloder.ShowDialog() = System.Windows.Forms.DialogResult.OK _
            And DestFloder.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim SorceStr As String = SourceFloder.SelectedPath ' 取得來源檔案夾
            Dim DestStr As String = DestFloder.SelectedPath ' 取得目的檔案夾

            ' 取得來源檔案夾下的所有檔案
            For Each file As String In System.IO.Directory.GetFiles(SorceStr)

            Next

            ' The message appears whenever both dialogs return OK, even if the source folder holds
            ' no files.
            System.Windows.Forms.MessageBox.Show("檔案複製完成！")
        End If

    End Sub ' Private Sub Button1_Clickold

    ''' <summary>
    ''' Opens a connection with Windows integrated security, fetches the table schema rowset and
    ''' walks it to the end. On any error, control jumps to the handler, which closes what is open
    ''' and shows the error.
    ''' </summary>
    Public Sub OpenAchema()

        On Error GoTo ErrorHandler

        Dim cn As New ADODB.Connection
        Dim stContent As String
        Dim rs As ADODB.Recordset

        cn.Open("Provider='sqloledb';Data Source='MySqlServer';" & _
        "Initial Catalog='Pubs';Integrated Security='SSPI';")

        rs = cn.OpenSchema(SchemaEnum.adSchemaTables)

        ' The loop reads no fields and only advances the cursor until EOF.
        While Not rs.EOF
            rs.MoveNext()
        End While

        rs.Close()
        cn.Close()

        rs = Nothing
        cn = Nothing

        Exit Sub

' rs can still be Nothing here if the failure came before OpenSchema. The State checks mean Close
' is only called on objects that are actually open.
ErrorHandler:

        If Not rs Is Nothing Then
            If rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
        End If

        rs = Nothing

        If Not cn Is Nothing Then
            If cn.State = ObjectStateEnum.adStateOpen Then cn.Close()
        End If

        Cn = Nothing

        ' Err.Number is non-zero only when the handler was reached through a raised error.
        If err.Number <> 0 Then _
        MsgBox(err.Source & "-->" & err.Description, , "Error")

        Exit Sub

    End Sub

End Class
