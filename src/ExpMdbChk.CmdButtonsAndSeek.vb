' Handles the button clicks and keyed-search prompts of a form that pages through the RsAuto
' recordset fifteen records at a time. Paging keeps the page bounds in PageBeginItem and
' PageEndItem as values of the current index field IndexField, repositions RsAuto with Seek, then
' calls AllDataItemShow to redraw. Nearly every button acts only when Para is "ALLCSCNFA", and
' several first test for an empty recordset by trying MoveLast and catching error 3021. The search
' prompts place LblNbr1 and a text box using the ScrRate and ScrRate2 scaling factors, and the
' exit button closes RsAuto and ConnAuto before showing EXPALL.
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key value in IndexField where the next forward page starts; Cmd11 seeks it and, when found,
    ''' makes it the new PageBeginItem.
    ''' </summary>
    Dim PageEndItem As String

    ''' <summary>
    ''' Places LblNbr1 and TxtNbr4 on one row at scaled top 300, the label 6500 wide from the left
    ''' edge and the box 2000 wide starting where the label ends; nothing appears unless TxtR1Show
    ''' is "CSLIST" or "ALLCSCNFA".
    ''' </summary>
    Sub CsFaKeyF2Seek()
        '*-- 輸入客戶簡名搜尋  ----------------------------------------------------------
        If TxtR1Show = "CSLIST" Then
            LblNbr1.Visible = True : LblNbr1.AutoSize = True
            LblNbr1.RightToLeft = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = ScrRate * 300
            TxtNbr4.Left = ScrRate2 * 6500
            TxtNbr4.Height = ScrRate * 300
            TxtNbr4.Width = ScrRate2 * 2000
            TxtNbr4.Text = ""
            ' Customer short names are limited to 14 characters, while the number searches below
            ' allow 22.
            TxtNbr4.MaxLength = 14
            TxtNbr4.Focus()
        End If
        If TxtR1Show = "ALLCSCNFA" Then
            LblNbr1.Visible = True : LblNbr1.AutoSize = True
            LblNbr1.RightToLeft = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            ' The prompt wording follows the active index: NBR asks for an original-maker number,
            ' any other index for a company number.
            If RsAuto.Index = "NBR" Then
                LblNbr1.Text = "請先輸入一個原廠編號後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請先輸入一個公司編號後, 按 ENTER 鍵 !  "
            End If
            TxtNbr4.Visible = True
            TxtNbr4.Top = ScrRate * 300
            TxtNbr4.Left = ScrRate2 * 6500
            TxtNbr4.Height = ScrRate * 300
            TxtNbr4.Width = ScrRate2 * 2000
            TxtNbr4.Text = ""
            TxtNbr4.MaxLength = 22
            TxtNbr4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Seeks the first record whose key equals PageBeginItem, then steps back up to 15 records,
    ''' taking each record's key as the new PageBeginItem; if the start was the 5th record, BOF is
    ''' hit on the 5th step, the loop moves forward onto the first record and stops, so the page
    ''' begins there.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        '*===================*
        '*==  上十五個記錄  ==*
        '*===================*
        RsAuto.Seek(PageBeginItem, 1)  '*-- 抓到
        If Not RsAuto.EOF() Then
            For DD = 1 To 15
                RsAuto.MovePrevious()
                If Not RsAuto.BOF() Then
                    PageBeginItem = RsAuto.Fields(IndexField).Value
                Else
                    RsAuto.MoveNext()
                    PageBeginItem = RsAuto.Fields(IndexField).Value
                    DD = 16 : Exit For
                End If
            Next DD
        Else
            ' When PageBeginItem is no longer found, the page start is kept and the same page is
            ' redrawn.
            MsgBox("NOT FOUND, NOT CHANGE !") : PageBeginItem = PageBeginItem
        End If
        AllDataItemShow()
    End Sub

    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        '*===================*
        '*== 下十五個記錄  ==*
        '*===================*
        If PageEndItem = PageBeginItem Then
            Dim OK As Object = True
            Do While OK
                RsAuto.MoveNext()
                If RsAuto.EOF() Then
                    OK = False
                ElseIf RsAuto.Fields(IndexField).Value <> PageEndItem Then
                    PageEndItem = RsAuto.Fields(IndexField).Value : OK = False
                End If
            Loop
        End If

        ' The recordset is requeried before seeking, and if PageEndItem is not found the old page
        ' start is kept and the same page is redrawn.
        RsAuto.Requery()
        RsAuto.Seek(PageEndItem, 1)
        If Not RsAuto.EOF() Then
            PageBeginItem = PageEndItem
        Else
            PageBeginItem = PageBeginItem
        End If
        AllDataItemShow()
    End Sub

    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        AllDataNbrSeek()
    End Sub

    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        ' Toggles between the NBR and OURNBR indexes, switching NowIndex and IndexField together
        ' so page keys are read from the field that matches the sort; any other index leaves
        ' everything unchanged.
        If RsAuto.Index = "NBR" Then
            NowIndex = "公司" : IndexField = "OURNBR"
            ' Requery runs before the index is changed, and BeginShow is set to "Y" before the
            ' redraw.
            RsAuto.Requery() : RsAuto.Index = "OURNBR" : BeginShow = "Y"
            AllDataItemShow()
        ElseIf RsAuto.Index = "OURNBR" Then
            NowIndex = "原廠" : IndexField = "NBR"
            RsAuto.Requery() : RsAuto.Index = "NBR" : BeginShow = "Y"
            AllDataItemShow()
        End If
    End Sub

    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        ' MoveLast only serves as an emptiness probe: an empty recordset raises 3021 and jumps to
        ' L0, while without an error execution still falls into L0 with Err.Number 0, so TtlRecQty
        ' is a 0/1 flag, not a count.
        On Error GoTo L0
        RsAuto.MoveLast() '-- 移到最上一筆
L0:
        If Err.Number = 3021 Then
            TtlRecQty = 0
        Else
            TtlRecQty = 1
        End If
        If TtlRecQty = 0 Then
            MsgBox("沒有任何資料 !  請先添加資料 !!")
        Else
            ' Para2 records this action's mode code ("AM" here; Cmd02 uses "DL" and Cmd04 "PR")
            ' before the list is redrawn.
            Para2 = "AM" : BeginShow = "Y"  '-- 指定重過開次數(1)
            TxtR1Show = "ALLCSCNFA"
            AllDataItemShow()
        End If
    End Sub

    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        On Error GoTo L0
        RsAuto.MoveLast() '-- 移到最上一筆
L0:
        If Err.Number = 3021 Then
            TtlRecQty = 0
        Else
            TtlRecQty = 1
        End If
        If TtlRecQty = 0 Then
            MsgBox("沒有任何資料 !  請先添加資料 !!")
        Else
            Para2 = "DL" : BeginShow = "Y"  '-- 指定重過開次數(1)
            TxtR1Show = "ALLCSCNFA"
            AllDataItemShow()
        End If
    End Sub

    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        '*------------------*
        '* 改變 INDEX 排序  *
        '*------------------*
        On Error GoTo L0
        RsAuto.MoveLast() '-- 移到最上一筆
L0:
        If Err.Number = 3021 Then
            TtlRecQty = 0
        Else
            TtlRecQty = 1
        End If
        ' Unlike Cmd13, this flips the index and renames the Cmd12 and Cmd13 captions to match,
        ' but neither requeries nor redraws.
        If RsAuto.Index = "OURNBR" Then  '*-- 是'公司編號 + KEY1 + NBR' 排序 (1)
            RsAuto.Index = "NBR" : IndexField = "NBR" : Cmd12.Text = "輸原廠編號搜尋" : Cmd13.Text = "現在依原廠排序"
        Else                            '*-- 是'NBR + KEY1 + 公司編號' 排序 (1) 
            RsAuto.Index = "OURNBR" : IndexField = "OURNBR" : Cmd12.Text = "輸公司編號搜尋" : Cmd13.Text = "現在依公司排序"
        End If
    End Sub

    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        On Error GoTo L0
        RsAuto.MoveLast() '-- 移到最上一筆
L0:
        If Err.Number = 3021 Then
            TtlRecQty = 0
        Else
            TtlRecQty = 1
        End If
        If TtlRecQty = 0 Then
            MsgBox("沒有任何資料 !  請先添加資料 !!")
        Else
            ' Only the mode is set here; no redraw follows.
            Para2 = "PR"
        End If
    End Sub

    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click
        If Para <> "ALLCSCNFA" Then Exit Sub

        '*-- 數數有多少記錄  -----------------------------------------------
        On Error GoTo L0
        RsAuto.MoveLast() '-- 移到最上一筆
L0:
        If Err.Number = 3021 Then
            TtlRecQty = 0
        Else
            TtlRecQty = 1
        End If
        ' The recordset and connection are closed and RsOpAuto set to "N" before the form closes,
        ' so the open flag matches their state.
        RsAuto.Close() : ConnAuto.Close() '-- 關閉資料庫  -------------
        RsOpAuto = "N"
        Me.Close() : EXPALL.Show()  ' 顯示主畫面
    End Sub

    ''' <summary>
    ''' Called from Cmd12; shows LblNbr1 with wording chosen by whether the active index is OURNBR,
    ''' and a 22-character TxtNbr1 box that receives focus.
    ''' </summary>
    Sub AllDataNbrSeek()
        '*--輸入編號搜尋資料 --------------------------------------------------
        LblNbr1.Visible = True : LblNbr1.AutoSize = False
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 1000
        LblNbr1.Height = ScrRate * 100
        LblNbr1.Width = ScrRate2 * 6500
        If RsAuto.Index = "OURNBR" Then
            LblNbr1.Text = "請先輸入一個 [公司編號] 後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請先輸入一個 [原廠編號] 後, 按 ENTER 鍵 !  "
        End If
        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 100
        TxtNbr1.Left = ScrRate2 * 6500
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        TxtNbr1.Text = ""
        TxtNbr1.MaxLength = 22
        TxtNbr1.Focus()
    End Sub

    ''' <summary>
    ''' Hides the controls, opens the list through OpenFalist only when RsOp5 is not "Y", and calls
    ''' OpenCntyMdb or OpenCstmMdb only when the trimmed TxtCnty or TxtCstm text is non-blank,
    ''' keeping those trimmed values in MCNTY and MCSTM before PrcHighLowAll runs.
    ''' </summary>
    Sub AllCsCnFaItemSeek()
        ControlHide()

        If RsOp5 <> "Y" Then Call OpenFalist()

        MCNTY = Trim(TxtCnty.Text) : If Trim(MCNTY) <> "" Then Call OpenCntyMdb() '--- ONLY ONE FIELD KEY
        MCSTM = Trim(TxtCstm.Text) : If Trim(MCSTM) <> "" Then Call OpenCstmMdb() '- ONLY ONE FIELD KEY

        '-- 算百分比
        Call PrcHighLowAll()
    End Sub
End Class
