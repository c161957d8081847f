' Hides the form's panels, grids, buttons, labels and text boxes, and gives most of them a 9-point
' base font scaled by ProSinMdl01.FontRate, so later code can show only what each step needs. When
' ProSinMdl01.FormBgn is "Y", it also creates twenty hidden blue bold labels in LblExp and adds
' them to the form. The controls at the end are only hidden and keep their current fonts.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Sub ControlHide()
        PanelRs1Pk.Visible = False
        ' Font size is FontRate times 9 points; for example, a FontRate of 1.5 gives 13.5-point
        ' text, so all these controls scale together.
        PanelRs1Pk.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        '====================================================
        PanelRs5Pi.Visible = False
        PanelRs5Pi.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        '====================================================
        DGd1.Visible = False
        DGd1.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        '====================================================
        BtnMainPi.Visible = False
        BtnMainPi.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        LabelNowPi.Visible = False
        LabelNowPi.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        LabelBth.Visible = False
        LabelBth.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        '=====================================================
        LabelNowPk.Visible = False
        LabelNowPk.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        BtnShowPi.Visible = False
        BtnShowPi.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        BtnShowPk.Visible = False
        BtnShowPk.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        BtnEnd.Visible = False
        BtnEnd.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        DGd2.Visible = False
        DGd2.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        BtnRs2Up.Visible = False
        BtnRs2Up.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)     'BtnRs2Up
        BtnRs2Down.Visible = False
        BtnRs2Down.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)   'BtnRs2Down
        LabelRs2Seek.Visible = False
        LabelRs2Seek.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        TextRs2Seek.Visible = False
        TextRs2Seek.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)
        ' Of the controls here, only this text box also gets a single-line border set.
        TextRs2Seek.BorderStyle = BorderStyle.FixedSingle                   'TextRs2Seek
        LabelRs2Exp.Visible = False
        LabelRs2Exp.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)

        DGd5.Visible = False
        DGd5.Font = New Font("細明體", ProSinMdl01.FontRate * 9.0F)

        If ProSinMdl01.FormBgn = "Y" Then

            ' LblExp must hold at least indices 0 to 19, and each pass stores a new Label in that
            ' slot before adding it to the form.
            For I = 0 To 19

                LblExp(I) = New Windows.Forms.Label
                Me.Controls.Add(LblExp(I))
                LblExp(I).Visible = False
                LblExp(I).ForeColor = Color.Blue
                ' These labels use 8 points times FontRate, one point smaller than the other
                ' controls, in bold.
                LblExp(I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 8.0F), FontStyle.Bold)

            Next I
        End If
        ' These controls are hidden without any font change.
        LabelProcessPi.Visible = False : LabelRs5NoStd.Visible = False
        FramePkgNo.Visible = False : FrameRest.Visible = False
        LabelPkTL.Visible = False : TextPkTL.Visible = False
        BtnDoToPk.Visible = False : BtnUnDo.Visible = False
    End Sub

End Class
