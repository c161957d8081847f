' Switches the packing-list editing screen between add, amend, delete and insert modes, and back
' to proforma selection. Each mode handler stores a two-letter code in ProSinMdl01.Para2 and sets
' NowOPerType to "PK". It then unlocks or locks the header boxes, highlights its own button yellow
' and the other three light yellow, and disables ChosePkBth until the return handler re-enables
' it. The add and amend handlers go on to PiodrItemInput, and add first positions the item
' recordset Rs1 near its end.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the add handler to the ITMREC reached 15 below the last item, when the item list is
    ''' longer than 20.
    ''' </summary>
    Dim BgnItemRs1 As Object
    ''' <summary>
    ''' Reset to "SMALL" when returning to proforma selection.
    ''' </summary>
    Dim NowRs5Size As Object

    Private Sub BtnPkAdd_Click(sender As Object, e As EventArgs) Handles BtnPkAdd.Click
        ProSinMdl01.Para2 = "AD"
        NowOPerType = "PK"
        ' Add is the only mode that unlocks the header boxes and also the Text10 to Text17 boxes;
        ' the other modes lock the header boxes.
        Text20.Enabled = True
        Text21.Enabled = True
        Text22.Enabled = True
        Text23.Enabled = True
        Text24.Enabled = True
        Text25.Enabled = True
        Text26.Enabled = True
        Text27.Enabled = True
        Text28.Enabled = True
        Text29.Enabled = True
        Text210.Enabled = True


        Text10.Enabled = True
        Text11.Enabled = True
        Text12.Enabled = True
        Text13.Enabled = True
        Text14.Enabled = True
        Text15.Enabled = True
        Text16.Enabled = True
        Text17.Enabled = True

        ChosePkBth.Enabled = False ' MAY5

        BtnPkAdd.BackColor = Color.Yellow
        BtnPkAmd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.LightYellow

        ' Only a non-empty Rs1 is repositioned; an empty one goes straight to item input.
        If Not ProSinMdl01.Rs1.BOF And Not ProSinMdl01.Rs1.EOF Then
            ProSinMdl01.Rs1.Requery()
            ProSinMdl01.Rs1.Index = "ITMREC"
            ProSinMdl01.Rs1.MoveLast()
            ' With more than 20 items, display starts 15 below the last ITMREC: a last value of 30
            ' seeks 15. At 20 or fewer, BeginShowRs1 is "Y" and no start item is chosen.
            If ProSinMdl01.Rs1.Fields("ITMREC").Value > 20 Then
                ' The recordset is re-read and its Index set again before Seek, because ADO Seek
                ' works through the current index.
                ProSinMdl01.Rs1.Requery()
                ProSinMdl01.Rs1.Index = "ITMREC"
                ProSinMdl01.Rs1.MoveLast()
                ProSinMdl01.Rs1.Seek((ProSinMdl01.Rs1.Fields("ITMREC").Value - 15), ADODB.SeekEnum.adSeekFirstEQ)
                BgnItemRs1 = ProSinMdl01.Rs1.Fields("ITMREC").Value
                BeginShowRs1 = "N"
                PkItemChoose()
            Else
                BeginShowRs1 = "Y"
            End If
            InputTrn = "1"
            PiodrItemInput()
        Else
            InputTrn = "1"
            PiodrItemInput()
        End If
    End Sub

    Private Sub BtnPkAmd_Click(sender As Object, e As EventArgs) Handles BtnPkAmd.Click
        NowOPerType = "PK"
        ProSinMdl01.Para2 = "AM"
        Text20.Enabled = False
        Text21.Enabled = False
        Text22.Enabled = False
        Text23.Enabled = False
        Text24.Enabled = False
        Text25.Enabled = False
        Text26.Enabled = False
        Text27.Enabled = False
        Text28.Enabled = False
        Text29.Enabled = False
        Text210.Enabled = False

        ChosePkBth.Enabled = False ' MAY5

        BtnPkAmd.BackColor = Color.Yellow
        BtnPkAdd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.LightYellow

        ' Amend hides PanelRs5Pi and goes straight to item input without repositioning Rs1.
        PanelRs5Pi.Visible = False
        BtnChRs1Size.BackColor = Color.LightGreen
        PiodrItemInput()
    End Sub

    Private Sub BtnPkDel_Click(sender As Object, e As EventArgs) Handles BtnPkDel.Click
        NowOPerType = "PK"
        ProSinMdl01.Para2 = "DL"
        Text20.Enabled = False
        Text21.Enabled = False
        Text22.Enabled = False
        Text23.Enabled = False
        Text24.Enabled = False
        Text25.Enabled = False
        Text26.Enabled = False
        Text27.Enabled = False
        Text28.Enabled = False
        Text29.Enabled = False
        Text210.Enabled = False

        ChosePkBth.Enabled = False ' MAY5

        BtnPkAdd.BackColor = Color.LightYellow
        BtnPkAmd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.Yellow
        BtnInsert.BackColor = Color.LightYellow

        PanelRs5Pi.Visible = False
        BtnChRs1Size.BackColor = Color.LightGreen

        ' Delete only shows a warning and starts no item input. The message asks users to set a
        ' box quantity to 0 instead of deleting, because such boxes are left out of packing-list
        ' and invoice printing and Excel export.
        MsgBox("系統從 2024 年開始已經改成 1 箱數量為 0 者, [裝箱單及INVOICE] 的印表及轉 EXCEL 都不會印出來 ! 請盡量用將數量改成 0 的方式代替刪項 !! ")

    End Sub

    Private Sub BtnInsert_Click(sender As Object, e As EventArgs) Handles BtnInsert.Click
        NowOPerType = "PK"
        ProSinMdl01.Para2 = "IN"

        Text20.Enabled = False
        Text21.Enabled = False
        Text22.Enabled = False
        Text23.Enabled = False
        Text24.Enabled = False
        Text25.Enabled = False
        Text26.Enabled = False
        Text27.Enabled = False
        Text28.Enabled = False
        Text29.Enabled = False
        Text210.Enabled = False

        ChosePkBth.Enabled = False ' MAY5

        BtnPkAdd.BackColor = Color.LightYellow
        BtnPkAmd.BackColor = Color.LightYellow
        BtnPkDel.BackColor = Color.LightYellow
        BtnInsert.BackColor = Color.Yellow

        ' Insert marks BtnChRs1Size aqua rather than the light green used by amend and delete, and
        ' starts no item input itself.
        BtnChRs1Size.BackColor = Color.Aqua
    End Sub

    Private Sub BtnRtnToChoPi_Click(sender As Object, e As EventArgs)
        ' Returning hides the edit controls, clears the mode code and sets NowOPerType back to
        ' "PI" before redrawing the main and current views.
        ControlHide()

        NowOPerType = "PI"

        ProSinMdl01.Para2 = ""

        ChosePkBth.Enabled = True

        ShowMain() 'May14

        NowRs5Size = "SMALL"

        ShowNowPkPi()

    End Sub

End Class
