' Handles two buttons on the form: one sets eight explanation text boxes to black and fills each
' with a fixed Chinese prompt, the other opens a web page.
Imports PELNEREX.ClsLanguage
Imports System.Data.OleDb
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Private Sub BtnExp4_Click(sender As Object, e As EventArgs) Handles BtnExp4.Click

        ' Every box's color is set before its text, so all eight prompts show in black whatever
        ' color they had before.
        TxtExplain2.ForeColor = Color.Black
        TxtExplain3.ForeColor = Color.Black
        TxtExplain4.ForeColor = Color.Black
        TxtExplain5.ForeColor = Color.Black
        TxtExplain6.ForeColor = Color.Black
        TxtExplain7.ForeColor = Color.Black
        TxtExplain8.ForeColor = Color.Black
        TxtExplain9.ForeColor = Color.Black


        TxtExplain2.Text = "可以輸裝幾箱"
        TxtExplain3.Text = "可輸一箱數量"
        TxtExplain4.Text = "輸開頭箱號"
        TxtExplain5.Text = "輸結尾箱號"
        TxtExplain6.Text = "輸數量"
        TxtExplain7.Text = "輸淨重"
        TxtExplain8.Text = "輸毛重"
        TxtExplain9.Text = "輸材積"
    End Sub

    Private Sub BtnVideo1_Click(sender As Object, e As EventArgs) Handles BtnVideo1.Click
        ' Process.Start is given the address itself, so the system's default handler for web
        ' addresses opens the page.
        Process.Start("https://www.videos.example/ViewVideo.aspx")
    End Sub
End Class
