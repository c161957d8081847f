' Button handlers that switch the packing-item part of this form between add, amend, delete and
' insert modes, and back to the PI view. Each mode handler sets NowOPerType to "PK" and puts a
' two-letter mode code in Para2 ("AD", "AM", "DL", "IN"), sets which text boxes may be edited,
' locks ChosePkBth, and paints its own button yellow and the other three light yellow. Only add
' and amend go on to PiodrItemInput; delete and insert just set up the mode.
Option Explicit On
Imports ADODB 'ADO連線方式
Imports ADOX
Imports System.Data.OleDb

Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Private Sub BtnPkAdd_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles BtnPkAdd.Click
        Para2 = "AD"
        NowOPerType = "PK"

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

        ChosePkBth.Enabled = False

        BtnPkAdd.BackColor = System.Drawing.Color.Yellow
        BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        BtnInsert.BackColor = System.Drawing.Color.LightYellow

        ' A current record exists only when neither BOF nor EOF is set; an empty Rs1 goes straight
        ' to input with no positioning.
        If Rs1.BOF = False And Rs1.EOF = False Then

            Rs1.Requery()
            ' Seek needs an active index, so the index is set to ITMREC before moving to the
            ' highest ITMREC.
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            ' With more than 20 items, the cursor is moved 15 ITMREC values back from the last
            ' one. For example, a last ITMREC of 40 seeks 25, and 25 becomes BgnItemRs1 for
            ' PkItemChoose.
            If Rs1.Fields("ITMREC").Value > 20 Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                ' The second Seek argument, 1, is ADO's first-equal match, so it looks for a
                ' record whose ITMREC equals exactly the last value minus 15.
                Rs1.Seek(Rs1.Fields("ITMREC").Value - 15, 1) 'SEEK向上找15筆
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                BeginShowRs1 = "N"
                PkItemChoose()
            Else
                ' With 20 or fewer items no start offset is computed, and BeginShowRs1 is "Y"
                ' instead of "N".
                BeginShowRs1 = "Y"
            End If
            ' InputTrn is set to "1" on both branches before PiodrItemInput runs.
            InputTrn = "1"
            PiodrItemInput()
        Else

            InputTrn = "1"

            PiodrItemInput()

        End If
    End Sub

    Private Sub BtnPkAmd_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles BtnPkAmd.Click

        NowOPerType = "PK"
        Para2 = "AM"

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

        ' In amend mode the first-row boxes Text20 to Text210 are locked and only Text211 and
        ' Text212 are opened; add leaves these two as they were.
        Text211.Enabled = True
        Text212.Enabled = True

        ChosePkBth.Enabled = False

        BtnPkAmd.BackColor = System.Drawing.Color.Yellow
        BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        BtnInsert.BackColor = System.Drawing.Color.LightYellow

        ' Amend and delete hide PanelRs5Pi and reset BtnChRs1Size to light green, while insert
        ' leaves the panel alone and turns that button aqua.
        PanelRs5Pi.Visible = False
        BtnChRs1Size.BackColor = System.Drawing.Color.LightGreen

        PiodrItemInput()
    End Sub

    Private Sub BtnPkDel_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles BtnPkDel.Click

        NowOPerType = "PK"
        Para2 = "DL"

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

        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.Yellow
        BtnInsert.BackColor = System.Drawing.Color.LightYellow
        PanelRs5Pi.Visible = False
        BtnChRs1Size.BackColor = System.Drawing.Color.LightGreen
        ' Deleting is only warned against here: the message says rows with a quantity of 0 per
        ' carton are left out of the packing list and invoice printouts and the Excel export, so
        ' the user should set the quantity to 0 instead of deleting the item.
        MsgBox("系統從 2024 年開始已經改成 1 箱數量為 0 者, [裝箱單及INVOICE] 的印表及轉 EXCEL 都不會印出來 ! 請盡量用將數量改成 0 的方式代替刪項 !! ")

    End Sub

    Private Sub BtnInsert_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles BtnInsert.Click

        NowOPerType = "PK"
        Para2 = "IN"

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

        ChosePkBth.Enabled = False
        BtnPkAdd.BackColor = System.Drawing.Color.LightYellow
        BtnPkAmd.BackColor = System.Drawing.Color.LightYellow
        BtnPkDel.BackColor = System.Drawing.Color.LightYellow
        BtnInsert.BackColor = System.Drawing.Color.Yellow
        BtnChRs1Size.BackColor = System.Drawing.Color.Aqua

    End Sub


    Private Sub BtnRtnToChoPi_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs)
        ' Leaves PK mode. Para2 is cleared and ChosePkBth is enabled again, then the main view is
        ' shown with NowRs5Size set to "SMALL" before ShowNowPkPi runs.
        ControlHide()

        NowOPerType = "PI"
        Para2 = ""
        ChosePkBth.Enabled = True
        ShowMain()
        NowRs5Size = "SMALL"
        ShowNowPkPi()
    End Sub


End Class
