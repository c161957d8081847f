' Hides every control on the EXPALL form that later code may show, and gives each one a bold "細明體"
' font whose point size is a base size times ProSinMdl01.FontRate. Numbered controls are found by
' name, built from a prefix and the loop counter, so one loop covers several groups of different
' sizes. Named controls are then handled one by one. Most buttons also get TabIndex 0 and TabStop
' False. Code that reveals chosen controls has to run after this routine, or this routine will
' hide them again.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Sub ControlHide()
        Dim I As Double
        ' Seventy passes cover the largest groups, Text1 and Text2. Each smaller group caps its
        ' own index with its own If.
        For I = 0 To 69
            If I <= 69 Then
                ' Me.Controls only searches the form's direct children by name. If a name such as
                ' "Text137" is missing there, the lookup returns Nothing and the property set
                ' throws, so every Text1 and Text2 control from 0 to 69 must sit directly on the
                ' form.
                Me.Controls("Text1" & I).Visible = False
                ' The size is the base size times FontRate, narrowed to Single. For example, a
                ' FontRate of 1.2 gives 10.8 points. A new Font object is created for every
                ' control.
                Me.Controls("Text1" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            End If
            If I <= 69 Then
                Me.Controls("Text2" & I).Visible = False
                Me.Controls("Text2" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            End If
            If I <= 10 Then
                ' The Option1 buttons are looked up in FramDpt's own collection, not the form's,
                ' so Option10 through Option110 must be children of that frame.
                FramDpt.Controls("Option1" & I).Visible = False
                FramDpt.Controls("Option1" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            End If
            If I <= 15 Then
                ' Label10 through Label115 are covered, 16 labels in all.
                Me.Controls("Label1" & I).Visible = False
                Me.Controls("Label1" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            End If
            If I <= 1 Then
                ' Only LblExp0 and LblExp1 are covered.
                Me.Controls("LblExp" & I).Visible = False
                Me.Controls("LblExp" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
            End If
            If I <= 10 Then
                Me.Controls("CmdTutor" & I).Visible = False
                Me.Controls("CmdTutor" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                ' TabIndex 0 with TabStop False takes these buttons out of keyboard tab order, so
                ' focus cannot reach a hidden button by Tab.
                Me.Controls("CmdTutor" & I).TabIndex = 0
                Me.Controls("CmdTutor" & I).TabStop = False
            End If
            If I <= 23 Then
                ' CmdRpt0 through CmdRpt23 are covered, 24 buttons.
                Me.Controls("CmdRpt" & I).Visible = False
                Me.Controls("CmdRpt" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                Me.Controls("CmdRpt" & I).TabIndex = 0
                Me.Controls("CmdRpt" & I).TabStop = False
            End If
        Next I
        ' From here on, each control is reached through its field rather than by name, so a
        ' missing control fails at compile time instead of at run time.
        CmdQtStm.Visible = False
        CmdQtStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdQtStm.TabIndex = 0
        CmdQtStm.TabStop = False

        CmdPiStm.Visible = False
        CmdPiStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdPiStm.TabIndex = 0
        CmdPiStm.TabStop = False

        CmdFaStm.Visible = False
        CmdFaStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdFaStm.TabIndex = 0
        CmdFaStm.TabStop = False

        CmdOdrStm.Visible = False
        CmdOdrStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdOdrStm.TabIndex = 0
        CmdOdrStm.TabStop = False

        CmdCstmStm.Visible = False
        CmdCstmStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdCstmStm.TabIndex = 0
        CmdCstmStm.TabStop = False

        CmdCntyStm.Visible = False
        CmdCntyStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdCntyStm.TabIndex = 0
        CmdCntyStm.TabStop = False

        CmdAllData.Visible = False
        CmdAllData.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdAllData.TabIndex = 0
        CmdAllData.TabStop = False

        CmdPkg.Visible = False
        ' The two package buttons use base size 8, smaller than the size 9 used for most buttons
        ' above.
        CmdPkg.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 8), FontStyle.Bold)
        CmdPkg.TabIndex = 0
        CmdPkg.TabStop = False

        CmdPkg2.Visible = False
        CmdPkg2.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 8), FontStyle.Bold)
        CmdPkg2.TabIndex = 0
        CmdPkg2.TabStop = False

        CmdPay.Visible = False
        CmdPay.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdPay.TabIndex = 0
        CmdPay.TabStop = False

        CmdStk.Visible = False
        CmdStk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdStk.TabIndex = 0
        CmdStk.TabStop = False

        CmdStat.Visible = False
        CmdStat.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdStat.TabIndex = 0
        CmdStat.TabStop = False

        CmdMtnStm.Visible = False
        CmdMtnStm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdMtnStm.TabIndex = 0
        CmdMtnStm.TabStop = False

        CmdExit.Visible = False
        CmdExit.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdExit.TabIndex = 0
        CmdExit.TabStop = False

        CmdSin.Visible = False
        ' This button and several below also get the hand cursor. The earlier buttons keep
        ' whatever cursor they already had.
        CmdSin.Cursor = Cursors.Hand
        CmdSin.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdSin.TabIndex = 0
        CmdSin.TabStop = False

        CmdNet.Visible = False
        CmdNet.Cursor = Cursors.Hand
        CmdNet.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdNet.TabIndex = 0
        CmdNet.TabStop = False

        CmdNoteBook.Visible = False
        CmdNoteBook.Cursor = Cursors.Hand
        CmdNoteBook.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdNoteBook.TabIndex = 0
        CmdNoteBook.TabStop = False

        CmdCloud.Visible = False
        CmdCloud.Cursor = Cursors.Hand
        CmdCloud.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdCloud.TabIndex = 0
        CmdCloud.TabStop = False

        CmdBig.Visible = False
        CmdBig.Cursor = Cursors.Hand
        CmdBig.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        CmdBig.TabIndex = 0
        CmdBig.TabStop = False

        ' Hiding the frame also hides the Option1 buttons inside it, on top of their own hiding in
        ' the loop.
        FramDpt.Visible = False
        FramDpt.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)

        CmdExtend.Visible = False
        CmdExtend.Cursor = Cursors.Hand
        ' From this button onward the base size is 10.
        CmdExtend.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdExtend.TabIndex = 0
        CmdExtend.TabStop = False

        CmdChgVer.Visible = False
        CmdChgVer.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdChgVer.TabIndex = 0
        CmdChgVer.TabStop = False

        CmdTfrBuy.Visible = False
        CmdTfrBuy.Cursor = Cursors.Hand
        CmdTfrBuy.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdTfrBuy.TabIndex = 0
        CmdTfrBuy.TabStop = False

        CmdCardBuy.Visible = False
        CmdCardBuy.Cursor = Cursors.Hand
        CmdCardBuy.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdCardBuy.TabIndex = 0
        CmdCardBuy.TabStop = False

        ' CmdBig was already set up with size 9. This second block runs later, so CmdBig ends up
        ' with size 10.
        CmdBig.Visible = False
        CmdBig.Cursor = Cursors.Hand
        CmdBig.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdBig.TabIndex = 0
        CmdBig.TabStop = False

        ' TextFlash is also taken out of tab order, like the buttons.
        TextFlash.Visible = False
        TextFlash.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        TextFlash.TabIndex = 0
        TextFlash.TabStop = False


        BtnLocal.Visible = False
        BtnLocal.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        BtnLocal.TabIndex = 0
        BtnLocal.TabStop = False

        BtnVm.Visible = False
        BtnVm.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        BtnVm.TabIndex = 0
        BtnVm.TabStop = False

        BtnEnter.Visible = False
        BtnEnter.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        BtnEnter.TabIndex = 0
        BtnEnter.TabStop = False

        CmdBusy.Visible = False
        CmdBusy.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdBusy.TabIndex = 0
        CmdBusy.TabStop = False

        CmdGoTutor.Visible = False
        CmdGoTutor.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdGoTutor.TabIndex = 0
        CmdGoTutor.TabStop = False


        CmdSeed.Visible = False
        CmdSeed.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        CmdSeed.TabIndex = 0
        CmdSeed.TabStop = False

        BtnWatchMv.Visible = False
        BtnWatchMv.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        BtnWatchMv.TabIndex = 0
        BtnWatchMv.TabStop = False

        CmdCmb.Visible = False
        ' CmdCmb goes back to base size 8. It is the last control hidden before the routine
        ' returns.
        CmdCmb.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 8), FontStyle.Bold)
        CmdCmb.TabIndex = 0
        CmdCmb.TabStop = False
    End Sub
End Class
