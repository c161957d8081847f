' The BtnExp handlers switch the hint boxes TxtExplain11 to TxtExplain18 between five input modes,
' giving each box a hint text and a colour so the user sees which fields to fill in. Red paired
' with 不-要-輸 marks a field to leave empty, while black text gives an entry hint. Each handler sets
' all eight colours and texts, so the display depends only on the last button clicked, not on the
' order of clicks. The video button opens a web page, and CmdItmCsRec toggles the form-level
' ItmOrCsRec value between "ITM" and "CSREC", keeping its own caption and Label21 in step.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode 0 marks only the second box red as 不-要-輸, so a box number, quantity and both weights
    ''' plus volume are expected, the seventh box reads 如果有 and the eighth is cleared.
    ''' </summary>
    Private Sub BtnExp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp0.Click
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
        TxtExplain18.Text = ""
    End Sub

    ''' <summary>
    ''' Mode 1 leaves only the box number and quantity as entries, since boxes two, four, five and
    ''' six are red 不-要-輸.
    ''' </summary>
    Private Sub BtnExp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp1.Click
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
    ''' Mode 2 keeps quantity as the only entry, with boxes one, two and four to seven red 不-要-輸.
    ''' The eighth box is set red but its text is emptied, so nothing red shows there.
    ''' </summary>
    Private Sub BtnExp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp2.Click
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
    ''' Mode 3 drops both box-number boxes and the seventh box but still asks for quantity, net
    ''' weight, gross weight and volume.
    ''' </summary>
    Private Sub BtnExp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp3.Click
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
    ''' Mode 4 sets every box black with no field excluded, and splits the box number into two
    ''' entries, 輸頭箱號 and 輸尾箱號.
    ''' </summary>
    Private Sub BtnExp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExp4.Click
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

    '2010/04/13 開啟影片介紹 <pk_stm_one2>
    Private Sub BtnVideo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVideo1.Click
        ' Process.Start on an address hands it to the shell, so the page opens in the system's
        ' default handler rather than inside the form.
        System.Diagnostics.Process.Start("https://www.vendor-video.example/ViewVideo.aspx")
    End Sub

    ''' <summary>
    ''' The button caption always names the mode the next click will switch to, while Label21 names
    ''' the mode now in use.
    ''' </summary>
    Private Sub CmdItmCsRec_Click(sender As Object, e As EventArgs) Handles CmdItmCsRec.Click
        ' Only an exact "ITM" goes to "CSREC". Any other value, including an empty or unset one,
        ' falls to the Else branch and becomes "ITM".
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
