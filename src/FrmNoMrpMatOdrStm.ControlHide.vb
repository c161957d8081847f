' Builds the form's runtime controls, resets them to a hidden, scaled state, and on load picks the
' form's mode from Para. ControlHide works in two modes set by the shared FormBgn flag: with "Y"
' it creates each control, adds it to Me.Controls and attaches its event handler; with any other
' value it only reapplies the font and hides controls that already exist. The Load handler clears
' the RsOp* strings, calls ControlHide once with FormBgn "Y" and then sets it to "N", so later
' calls only reset. It then sizes the form from ScrRate/ScrRate2 and uses Para to set the title
' and choose LodRcInput or CallLodrQtRcdFile.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math
Imports System.Runtime.InteropServices.Marshal

Imports ADODB
Imports ADOX


Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every array slot and single control touched here must already exist when FormBgn is not "Y",
    ''' because the code then reads .Font on it directly and a Nothing slot throws
    ''' NullReferenceException. Calling with "Y" a second time adds a second copy of every control
    ''' and a second handler for each event.
    ''' </summary>
    Public Sub ControlHide()

        Dim I As Integer
        ' One loop fills all arrays. Each If caps its array: Cmd0 to 12, Text1/Text4 go to 150,
        ' Label1 to 130, Label3/Text3/Text7 to 40, Cmd1 and LblExp to 15, LblNbr/TxtNbr to 7, CmdReturn
        ' to 5, and CmdOdQtSt to 1.
        For I = 0 To 150
            ' The If blocks are independent, so one pass fills several arrays at once; for example
            ' at I = 41 only Label1 (41 <= 130) and Text1/Text4 (41 <= 150) are touched, while at
            ' I = 10 Cmd0, Cmd1, LblExp, Label1, Text1, Text4, Label3, Text3 and Text7 all are.
            If I <= 12 Then
                If FormBgn = "Y" Then
                    Cmd0(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If
                ' The point size scales linearly with FontRate, so a FontRate of 1.5 gives 13.5
                ' points and 1 gives the base 9 points.
                Cmd0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd0(I).Visible = False
                ' Every visible control in these arrays ends with TabIndex 0, so tab order among
                ' them falls back to the order in which they were added to Me.Controls.
                Cmd0(I).TabIndex = 0
            End If

            If I <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If
                Cmd1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If

            If I <= 10 Then
            End If

            If I <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If
                LblNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblNbr(I).Visible = False

                If FormBgn = "Y" Then
                    TxtNbr(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""
                    ' Only the number text boxes, Text1, Text3 and Text4 get KeyDown handlers; the
                    ' labels and Text7 react to no events wired in this method.
                    AddHandler TxtNbr(I).KeyDown, AddressOf TxtNbr_KeyDown
                End If
                TxtNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                TxtNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If

            If I <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If
                ' The blue fore colour is set on every call, not only at creation, so a reset also
                ' restores it.
                LblExp(I).ForeColor = Color.Blue
                LblExp(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblExp(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblExp(I).Visible = False
            End If

            If I <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""
                    AddHandler CmdReturn(I).Click, AddressOf CmdReturn_Click
                End If
                CmdReturn(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdReturn(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdReturn(I).Visible = False
            End If

            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If
                Label1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label1(I).Visible = False
            End If

            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text1(I).Visible = False
                Text1(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text4(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                    AddHandler Text4(I).KeyDown, AddressOf Text4_KeyDown
                End If
                Text4(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text4(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text4(I).Visible = False
                Text4(I).TabIndex = 0

            End If

            If I <= 40 Then
                If FormBgn = "Y" Then
                    Label3(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label3(I))
                    Label3(I).Text = ""
                End If
                Label3(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label3(I).Visible = False

                If FormBgn = "Y" Then
                    Text3(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text3(I))
                    Text3(I).Text = ""
                    AddHandler Text3(I).KeyDown, AddressOf Text3_KeyDown
                End If
                Text3(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text3(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text3(I).Visible = False
                Text3(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text7(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text7(I))
                    Text3(I).Text = ""
                End If
                Text7(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text7(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text7(I).Visible = False
                Text7(I).TabIndex = 0
            End If

            If I <= 4 Then
            End If

            If I <= 20 Then
            End If

            If I <= 1 Then
            End If

            If I <= 5 Then
            End If

            ' At most two CmdOdQtSt buttons exist, indices 0 and 1, all sharing the one
            ' CmdOdQtSt_Click handler.
            If I <= 1 Then
                If FormBgn = "Y" Then
                    CmdOdQtSt(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdOdQtSt(I))
                    CmdOdQtSt(I).Text = ""
                    AddHandler CmdOdQtSt(I).Click, AddressOf CmdOdQtSt_Click
                End If
                CmdOdQtSt(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdOdQtSt(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdOdQtSt(I).Visible = False
            End If

        Next I

        ' The single buttons after the loop follow the same create-once, reset-always pattern as
        ' the arrays.
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If
        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Visible = False

        If FormBgn = "Y" Then
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False

        If FormBgn = "Y" Then
        End If
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False

        ' CmdPicShowClose, CmdDo, CmdSave and CmdEnd are created without a Click handler being
        ' attached here.
        If FormBgn = "Y" Then
            CmdPicShowClose = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPicShowClose)
            CmdPicShowClose.Text = ""
        End If
        CmdPicShowClose.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPicShowClose.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPicShowClose.Visible = False

        If FormBgn = "Y" Then
            CmdDo = New System.Windows.Forms.Button
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
        End If
        CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDo.Visible = False


        If FormBgn = "Y" Then
            CmdSave = New System.Windows.Forms.Button
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
        End If
        CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSave.Visible = False

        If FormBgn = "Y" Then
            CmdEnd = New System.Windows.Forms.Button
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
        End If
        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEnd.Visible = False

        ' DGd1 is never created in this method, only restyled and hidden, so it must exist before
        ' the first ControlHide call.
        DGd1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        DGd1.Visible = False

        ' TxtShowItem is created with no event handler and, unlike most text boxes here, keeps its
        ' default TabIndex.
        If FormBgn = "Y" Then
            TxtShowItem = New TextBox
            Me.Controls.Add(TxtShowItem)
            TxtShowItem.Text = ""
        End If
        TxtShowItem.Font = New System.Drawing.Font("細明體", FontRate * 9)
        TxtShowItem.Visible = False

    End Sub


    Public Sub ControlHide2()
    End Sub

    Private Sub FrmNoMrpMatOdrStm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ControlHide2()
        ' The RsOp* strings are cleared before the loaders below run, so each opening of the form
        ' starts with empty values for them.
        RsOpOdst = ""
        RsOpQtst = ""
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""

        ' FormBgn must be "Y" only for this one call; resetting it to "N" right after makes any
        ' later ControlHide call just hide and restyle the existing controls.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"

        ' The input method is switched to alphanumeric for the whole form.
        Me.ImeMode = Windows.Forms.ImeMode.Alpha

        EXPALL.Visible = False

        Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Font = New System.Drawing.Font("細明體", 9 * FontRate)

        ' Top and Left are multiplied by zero, so the form always opens at the corner whatever
        ' ScrRate and ScrRate2 are; only Height and Width scale, e.g. ScrRate 0.1 gives a height
        ' of 720.
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        ' Each If tests a distinct Para value, so at most one branch runs; a Para matching none
        ' leaves the title unchanged and loads nothing.
        If Para = "ODAD" Then
            Me.Text = "製作一份新的額外物料訂單"
            LodRcInput()
        End If
        If Para = "ODAM" Then
            Me.Text = "額外物料訂單資料添加, 修改, 刪項, 插項, 印表"
            CallLodrQtRcdFile()
        End If
        If Para = "EXTEND" Or Para = "CLOSE" Or Para = "CLOSETOALL" Or Para = "AFTER0SET0" Or Para = "REDO" Or Para = "CANCEL" Then
            Me.Text = "額外物料訂單資料展開/結案/撤銷"
            CallLodrQtRcdFile()
        End If
        If Para = "ODCHK" Then
            ' In query mode both picture directories point to DistDir before loading, so the old
            ' and new paths start equal.
            OldPiDir = DistDir
            NewPiDir = DistDir
            Me.Text = "訂單出貨狀況查詢"
            CallLodrQtRcdFile()
        End If
        If Para = "RCDAMD" Then
            Me.Text = "報價記錄檔查詢修改"
            CallLodrQtRcdFile()
        End If
        ' TEMP loads the record file without setting a title, so Me.Text keeps whatever it held
        ' before.
        If Para = "TEMP" Then
            CallLodrQtRcdFile()
        End If
        If Para = "TOHISTORY" Then
            Me.Text = "訂單 ITEM 匯入成品成交記錄及報價記錄檔 !!"
            CallLodrQtRcdFile()
        End If
        ' In this mode no loader is called; the form shows only two buttons and waits for a click.
        If Para = "NOMRPRECHK" Then
            CmdSave.Visible = True
            ' Both buttons share Top and Height and each is 4800 wide, with CmdEnd at Left 0 and
            ' CmdSave at Left 4800, so together they fill the form's 9600 scaled width as two
            ' halves side by side.
            CmdSave.Top = ScrRate * 3000
            CmdSave.Left = ScrRate2 * 4800
            CmdSave.Width = ScrRate2 * 4800
            CmdSave.Height = ScrRate * 600
            CmdSave.Text = "請點此一下開始做"

            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 0
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Text = "請點此一下開結束"
        End If

    End Sub

End Class
