' Partial form class whose handlers only rewrite on-screen guidance and one mode flag. Each of the
' five BtnExp handlers sets the color and text of all eight TxtExplain boxes, so the most recent
' click fully replaces whatever layout came before, whatever the order of clicks. In these layouts
' a box is shown in red when it holds the "不-要-輸" marker, and black when it holds a prompt.
' BtnVideo1 opens a web page. CmdItmCsRec toggles the shared ItmOrCsRec field, which other code
' reads.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    Private Sub BtnExp0_Click(sender As Object, e As EventArgs) Handles BtnExp0.Click
        ' Colors are set before texts, but the order does not matter because every box gets both
        ' values in the same handler.
        TxtExplain11.ForeColor = Color.Black
        TxtExplain12.ForeColor = Color.Red
        TxtExplain13.ForeColor = Color.Black
        TxtExplain14.ForeColor = Color.Black
        TxtExplain15.ForeColor = Color.Black
        TxtExplain16.ForeColor = Color.Black
        TxtExplain17.ForeColor = Color.Black
        TxtExplain18.ForeColor = Color.Black
        TxtExplain11.Text = "輸箱號"
        TxtExplain12.Text = "不-要-輸"
        TxtExplain13.Text = "輸數量"
        TxtExplain14.Text = "輸淨重"
        TxtExplain15.Text = "輸毛重"
        TxtExplain16.Text = "輸材積"
        TxtExplain17.Text = "如果有"
        ' All five layouts clear box 18. The red given to it in some layouts therefore shows
        ' nothing until other code writes text into it.
        TxtExplain18.Text = ""
    End Sub
    ''' <summary>
    ''' Same as BtnExp0, except that boxes 14 to 16 change from prompts to the red marker.
    ''' </summary>
    Private Sub BtnExp1_Click(sender As Object, e As EventArgs) Handles BtnExp1.Click
        TxtExplain11.ForeColor = Color.Black
        TxtExplain12.ForeColor = Color.Red
        TxtExplain13.ForeColor = Color.Black
        TxtExplain14.ForeColor = Color.Red
        TxtExplain15.ForeColor = Color.Red
        TxtExplain16.ForeColor = Color.Red
        TxtExplain17.ForeColor = Color.Black
        TxtExplain18.ForeColor = Color.Black
        TxtExplain11.Text = "輸箱號"
        TxtExplain12.Text = "不-要-輸"
        TxtExplain13.Text = "輸數量"
        TxtExplain14.Text = "不-要-輸"
        TxtExplain15.Text = "不-要-輸"
        TxtExplain16.Text = "不-要-輸"
        TxtExplain17.Text = "如果有"
        TxtExplain18.Text = ""
    End Sub
    ''' <summary>
    ''' Leaves box 13 as the only prompt; every other box with text shows the red marker.
    ''' </summary>
    Private Sub BtnExp2_Click(sender As Object, e As EventArgs) Handles BtnExp2.Click
        TxtExplain11.ForeColor = Color.Red
        TxtExplain12.ForeColor = Color.Red
        TxtExplain13.ForeColor = Color.Black
        TxtExplain14.ForeColor = Color.Red
        TxtExplain15.ForeColor = Color.Red
        TxtExplain16.ForeColor = Color.Red
        TxtExplain17.ForeColor = Color.Red
        TxtExplain18.ForeColor = Color.Red
        TxtExplain11.Text = "不-要-輸"
        TxtExplain12.Text = "不-要-輸"
        TxtExplain13.Text = "輸數量"
        TxtExplain14.Text = "不-要-輸"
        TxtExplain15.Text = "不-要-輸"
        TxtExplain16.Text = "不-要-輸"
        TxtExplain17.Text = "不-要-輸"
        TxtExplain18.Text = ""
    End Sub
    ''' <summary>
    ''' Marks boxes 11, 12 and 17 in red and keeps boxes 13 to 16 as black prompts.
    ''' </summary>
    Private Sub BtnExp3_Click(sender As Object, e As EventArgs) Handles BtnExp3.Click
        TxtExplain11.ForeColor = Color.Red
        TxtExplain12.ForeColor = Color.Red
        TxtExplain13.ForeColor = Color.Black
        TxtExplain14.ForeColor = Color.Black
        TxtExplain15.ForeColor = Color.Black
        TxtExplain16.ForeColor = Color.Black
        TxtExplain17.ForeColor = Color.Red
        TxtExplain18.ForeColor = Color.Red
        TxtExplain11.Text = "不-要-輸"
        TxtExplain12.Text = "不-要-輸"
        TxtExplain13.Text = "輸數量"
        TxtExplain14.Text = "輸淨重"
        TxtExplain15.Text = "輸毛重"
        TxtExplain16.Text = "輸材積"
        TxtExplain17.Text = "不-要-輸"
        TxtExplain18.Text = ""
    End Sub
    ''' <summary>
    ''' The only layout that is all black and puts distinct prompts in both boxes 11 and 12.
    ''' </summary>
    Private Sub BtnExp4_Click(sender As Object, e As EventArgs) Handles BtnExp4.Click
        TxtExplain11.ForeColor = Color.Black
        TxtExplain12.ForeColor = Color.Black
        TxtExplain13.ForeColor = Color.Black
        TxtExplain14.ForeColor = Color.Black
        TxtExplain15.ForeColor = Color.Black
        TxtExplain16.ForeColor = Color.Black
        TxtExplain17.ForeColor = Color.Black
        TxtExplain18.ForeColor = Color.Black
        TxtExplain11.Text = "輸頭箱號"
        TxtExplain12.Text = "輸尾箱號"
        TxtExplain13.Text = "輸數量"
        TxtExplain14.Text = "輸淨重"
        TxtExplain15.Text = "輸毛重"
        TxtExplain16.Text = "輸材積"
        TxtExplain17.Text = "如果有"
        TxtExplain18.Text = ""
    End Sub

    Private Sub BtnVideo1_Click(sender As Object, e As EventArgs) Handles BtnVideo1.Click
        ' Passes the address to Process.Start, which hands it to the system's handler for web
        ' addresses. The form does not wait for the page.
        Process.Start("https://www.videohelp.example/ViewVideo.aspx")

    End Sub

    Private Sub CmdItmCsRec_Click(sender As Object, e As EventArgs) Handles CmdItmCsRec.Click
        ' Any value other than "ITM", including Nothing, falls into the Else branch and resets the
        ' field to "ITM". The button caption and Label21 are updated together with the field so
        ' they stay in step.
        If ItmOrCsRec = "ITM" Then
            CmdItmCsRec.Text = "改依訂序號"
            ItmOrCsRec = "CSREC"
            Label21.Text = "  客序號"
        Else
            CmdItmCsRec.Text = "改依客序號"
            ItmOrCsRec = "ITM"
            Label21.Text = "  第幾筆"
        End If
    End Sub

End Class
