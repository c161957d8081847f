' Builds and resets the form's runtime control arrays, and chooses what the form shows at start-up
' from the mode string Para. On load, FormBgn is "Y" around the first ControlHide call, so each
' button, label and text box is created, added to Controls and wired to its handler once. Later
' calls, with FormBgn "N", only reapply the scaled font and hide the controls. Load then sizes the
' form from ScrRate and ScrRate2 and, by Para, fills the screen (A000, CSDATA), opens part-name
' selection (MATDES) or shows a two-button confirmation (ODTOHISTORY). Keys in the Text1 boxes
' drive save, view and delete through the ADO recordset Rs1.
Imports System.Drawing
Imports ADOX
Imports ADODB
Imports ADODB.Connection
Imports ADODB.Recordset
Imports System.Deployment.Application
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' One loop over 0..150 serves arrays of different sizes, and each If caps the index at that
    ''' array's upper bound. Cmd0 gets 13 buttons (0..12), Cmd1 16, Cmd2 11, LblNbr and TxtNbr 8,
    ''' LblExp 21, CmdReturn 6, Label1 131, and Text1 and Text4 151 each. With FormBgn other than
    ''' "Y" nothing is created, so the arrays must already hold controls from a "Y" pass or the
    ''' property sets fail on Nothing.
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer

        For I = 0 To 150
            If I <= 12 Then
                ' Creation and AddHandler happen only in the "Y" pass, so each handler is attached
                ' once and repeated hide calls do not stack click handlers.
                If FormBgn = "Y" Then
                    Cmd0(I) = New Button()
                    Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""

                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If

                ' Font size scales with FontRate: FontRate 1.2 gives 1.2 × 9 = 10.8 points,
                ' converted to Single for the Font constructor.
                Cmd0(I).Font = New Font("細明體", CSng(FontRate * 9))
                Cmd0(I).Font = New Font("細明體", CSng(FontRate * 9))
                Cmd0(I).Visible = False
                Cmd0(I).TabIndex = 0
            End If

            If I <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(I) = New Button()
                    Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""

                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If

                Cmd1(I).Font = New Font("細明體", CSng(FontRate * 9))
                Cmd1(I).Font = New Font("細明體", CSng(FontRate * 9))
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If

            If I <= 10 Then
                If FormBgn = "Y" Then
                    Cmd2(I) = New Button()
                    Controls.Add(Cmd2(I))
                    Cmd2(I).Text = ""

                    AddHandler Cmd2(I).Click, AddressOf Cmd2_Click
                End If

                Cmd2(I).Font = New Font("細明體", CSng(FontRate * 9))
                Cmd2(I).Font = New Font("細明體", CSng(FontRate * 9))
                Cmd2(I).Visible = False
                Cmd2(I).TabIndex = 0
            End If

            If I <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(I) = New Label()
                    Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If

                LblNbr(I).Font = New Font("細明體", CSng(FontRate * 9))
                LblNbr(I).Font = New Font("細明體", CSng(FontRate * 9))
                LblNbr(I).Visible = False

                If FormBgn = "Y" Then
                    TxtNbr(I) = New TextBox()
                    Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""

                    AddHandler TxtNbr(I).KeyDown, AddressOf TxtNbr_KeyDown
                End If

                TxtNbr(I).Font = New Font("細明體", CSng(FontRate * 9))
                TxtNbr(I).Font = New Font("細明體", CSng(FontRate * 9))
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If

            If I <= 20 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New Label()
                    Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If

                LblExp(I).ForeColor = Color.Blue
                LblExp(I).Font = New Font("細明體", CSng(FontRate * 9))
                LblExp(I).Font = New Font("細明體", CSng(FontRate * 9))
                LblExp(I).Visible = False
            End If

            If I <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(I) = New Button()
                    Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""

                    AddHandler CmdReturn(I).Click, AddressOf CmdReturn_Click
                End If

                CmdReturn(I).Font = New Font("細明體", CSng(FontRate * 9))
                CmdReturn(I).Font = New Font("細明體", CSng(FontRate * 9))
                CmdReturn(I).Visible = False
            End If

            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New Label()
                    Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If

                Label1(I).Font = New Font("細明體", CSng(FontRate * 9))
                Label1(I).Font = New Font("細明體", CSng(FontRate * 9))
                Label1(I).Visible = False
            End If

            ' This condition always holds inside the loop, so every index 0..150 gets both a Text1
            ' and a Text4 box. Only the Text1 boxes get the KeyDown handler that moves focus and
            ' saves.
            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New TextBox()
                    Controls.Add(Text1(I))
                    Text1(I).Text = ""

                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If

                Text1(I).Font = New Font("細明體", CSng(FontRate * 9))
                Text1(I).Font = New Font("細明體", CSng(FontRate * 9))
                Text1(I).Visible = False
                Text1(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text4(I) = New TextBox()
                    Controls.Add(Text4(I))
                    Text4(I).Text = ""
                End If

                Text4(I).Font = New Font("細明體", CSng(FontRate * 9))
                Text4(I).Font = New Font("細明體", CSng(FontRate * 9))
                Text4(I).Visible = False
                Text4(I).TabIndex = 0
            End If

            If I <= 4 Then
            End If
        Next I

        ' Single controls outside the arrays follow the same pattern: create and wire once, then
        ' restyle and hide on every call.
        If FormBgn = "Y" Then
            CmdPrt = New Button()
            Controls.Add(CmdPrt)
            CmdPrt.Text = ""

            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If

        CmdPrt.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrt.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrt.Visible = False

        If FormBgn = "Y" Then
            CmdOdQtSt(0) = New Button()
            Controls.Add(CmdOdQtSt(0))
            CmdOdQtSt(0).Text = ""

            AddHandler CmdOdQtSt(0).Click, AddressOf CmdOdQtSt_Click
        End If

        CmdOdQtSt(0).Font = New Font("細明體", CSng(FontRate * 9))
        CmdOdQtSt(0).Font = New Font("細明體", CSng(FontRate * 9))
        CmdOdQtSt(0).Visible = False

        If FormBgn = "Y" Then
            CmdPrtA = New Button()
            Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""

            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If

        CmdPrtA.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrtA.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrtA.Visible = False

        If FormBgn = "Y" Then
            CmdPicShowClose = New Button()
            Controls.Add(CmdPicShowClose)
            CmdPicShowClose.Text = ""
        End If

        CmdPicShowClose.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPicShowClose.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPicShowClose.Visible = False


        If FormBgn = "Y" Then
            CmdDo = New Button()
            Controls.Add(CmdDo)
            CmdDo.Text = ""

            AddHandler CmdDo.Click, AddressOf CmdDo_Click
        End If

        CmdDo.Font = New Font("細明體", CSng(FontRate * 9))
        CmdDo.Font = New Font("細明體", CSng(FontRate * 9))
        CmdDo.Visible = False


        If FormBgn = "Y" Then
            CmdEnd = New Button()
            Controls.Add(CmdEnd)
            CmdEnd.Text = ""

            AddHandler CmdEnd.Click, AddressOf CmdEnd_Click
        End If

        CmdEnd.Font = New Font("細明體", CSng(FontRate * 9))
        CmdEnd.Font = New Font("細明體", CSng(FontRate * 9))
        CmdEnd.Visible = False


        ' DGd1 and CmdPict are not created in this method, so they must exist before ControlHide
        ' runs. They are only hidden here, and CmdPict is also re-fonted.
        DGd1.Visible = False

        CmdPict.Visible = False
        CmdPict.Font = New Font("細明體", CSng(FontRate * 9))
    End Sub

    Public Sub ControlHide2()
    End Sub

    Private Sub CmdDo_Click(sender As Object, e As MouseEventArgs)
        Dim I, J As Integer
        ' The button acts only in the ODTOHISTORY mode that Load sets up; in any other mode a
        ' click does nothing.
        If Para = "ODTOHISTORY" Then
            Call CallLodrQtRcdFile()
        End If
    End Sub

    Private Sub CmdEnd_Click(sender As Object, e As MouseEventArgs)
        Dim I, J As Integer
        If Para = "ODTOHISTORY" Then
            ' Closes this form and shows CMBALL, so declining the operation returns to that form.
            Me.Close()
            CMBALL.Show()
        End If
    End Sub

    Private Sub CmdOdQtSt_Click(sender As Object, e As MouseEventArgs)
        Dim I, J As Integer

        ' These flags tell PartNameItemShow to start its display afresh and to show the parts-name
        ' list.
        BeginShow2 = "Y"
        TxtR1Show = "PARTSNAME"
        Call PartNameItemShow()

    End Sub

    Private Sub FrmA000Stm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim I As Integer
        ' The Graphics object is taken from Pic1 once at load and kept in g for drawing on that
        ' picture box.
        g = Pic1.CreateGraphics()
        ' FormBgn is "Y" only for this call, so the controls are created once. Setting it back to
        ' "N" makes any later ControlHide a pure reset.
        FormBgn = "Y"
        Call ControlHide()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.Font = New Font("細明體", CSng(FontRate * 9))
        Me.Font = New Font("細明體", CSng(FontRate * 9))
        Me.Top = 0
        Me.Left = 0
        ' Size is in scaled units: ScrRate 0.1 gives a height of 0.1 × 7200 = 720, and ScrRate2
        ' 0.1 gives a width of 0.1 × 9600 = 960.
        Me.Height = CInt(ScrRate * (12 * 600))
        Me.Width = CInt(ScrRate2 * (16 * 600))
        MTN = "N"

        ' A000 and CSDATA share CallA000 and FormRenew and differ only in the window title.
        If Para = "A000" Then
            Me.Text = "本廠檔系統"

            Call CallA000()

            Call FormRenew()

        End If

        If Para = "CSDATA" Then
            Me.Text = "物料[分件]資料庫"

            Call CallA000()

            Call FormRenew()

        End If

        '112/08/26 MAT DESSPARTS NAME SELECT
        If Para = "MATDES" Then
            ' Part-name selection starts in AM mode, which makes PageDown in Text1_KeyDown save
            ' the item.
            Para2 = "AM"
            Para3 = "PARTNAME"
            Call CallPartName()
            BeginShow2 = "Y"
            Call PartNameItemShow()
        End If

        If Para = "ODTOHISTORY" Then
            CmdDo.Visible = True
            ' Both buttons span the full form width (ScrRate2 × 9600, the same as the form) with a
            ' height of ScrRate × 600. CmdDo sits at ScrRate × 4000 and CmdEnd at ScrRate × 5000,
            ' leaving ScrRate × 400 between them.
            CmdDo.Top = CInt(ScrRate * (5 * 800))
            CmdDo.Left = 0
            CmdDo.Height = CInt(ScrRate * (5 * 120))
            CmdDo.Width = CInt(ScrRate2 * (24 * 400))
            CmdDo.Text = "訂單轉歷史記錄檔需要一段相當長的時間, 確定要做請點此按鈕 !!"
            CmdEnd.Visible = True
            CmdEnd.Top = CInt(ScrRate * (5 * 1000))
            CmdEnd.Left = 0
            CmdEnd.Height = CInt(ScrRate * (5 * 120))
            CmdEnd.Width = CInt(ScrRate2 * (24 * 400))
            CmdEnd.Text = "不要做的話, 請點此按鈕 !!"

        End If

    End Sub

    ''' <summary>
    ''' Keys in the entry boxes Text1: Up goes to the box before, Down and Enter to the next shown
    ''' box. PageDown saves the item (add or modify), returns to the list after a look (CK) or
    ''' deletes the item shown (DL), as the screen's instruction line says; F4 leaves a delete
    ''' undone.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The box that raised the event is found by reference in the Text1 array, since all boxes
        ' share this handler.
        Dim Idx As Integer = Array.IndexOf(Text1, sender)
        If e.KeyCode = Keys.Up And Idx > 0 Then Text1(Idx - 1).Focus()
        ' Only the directly following box is checked; if it is hidden or missing, focus stays
        ' where it is.
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And Idx < UBound(Text1) Then
            If Text1(Idx + 1) IsNot Nothing AndAlso Text1(Idx + 1).Visible Then Text1(Idx + 1).Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            If Para2 = "AD" Or Para2 = "AM" Then A000ItemSave()
            If Para2 = "CK" Then A000ItemShow()
            If Para2 = "DL" Then
                ' Requery first so the seek sees the current table. The NBR index must be set
                ' before Seek, which finds the first record whose key equals the number in
                ' Text1(0).
                Rs1.Requery()
                Rs1.Index = "NBR"
                Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)
                ' When no record matches, nothing is deleted, but the screen is still refreshed
                ' below.
                If Not Rs1.EOF Then
                    Rs1.Delete()
                    Rs1.Update()
                End If
                ' A second requery makes RecordCount reflect the deletion. The index then goes
                ' back to IndexField so later reads use the usual order.
                Rs1.Requery()
                Rs1.Index = IndexField
                ' Deleting the last record leaves an empty table, so the form is reset instead of
                ' showing an item. Otherwise BeginShow "Y" makes A000ItemShow start from the
                ' beginning.
                If Rs1.RecordCount = 0 Then
                    FormRenew()
                Else
                    BeginShow = "Y"
                    A000ItemShow()
                End If
            End If
        End If
        ' In delete mode, F4 returns to the item display without touching Rs1.
        If e.KeyCode = Keys.F4 And Para2 = "DL" Then A000ItemShow()
    End Sub
End Class
