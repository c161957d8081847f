' Saves an edited item from the form's text boxes into the current Rs1 record and switches the
' form between two modes. CmdJalrinex sets AMDKIND to "2" and calls PiJalrinexShow. CmdPiOdr saves
' the item, sets AMDKIND to "3", resets T1 and calls LodQtTextAdd.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Public Sub JalrinexInvSaveItem()
        Rs1.Fields("CBCNBR").Value = Text220.Text
        Rs1.Fields("CODENBR").Value = Text221.Text
        ' A blank or non-numeric entry is skipped, so UPCBC keeps its stored value instead of
        ' raising a conversion error. For example, "12.5" stores 12.5, while "abc" changes
        ' nothing.
        If Trim(Text222.Text) <> "" Then
            If IsNumeric(Text222.Text) Then
                Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
            End If
        End If
        If Trim(Text223.Text) <> "" Then
            If IsNumeric(Text223.Text) Then
                Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
            End If
        End If
        If Trim(Text224.Text) <> "" Then
            If IsNumeric(Text224.Text) Then
                Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
            End If
        End If
        Rs1.Fields("DESC1").Value = Text20.Text
        Rs1.Fields("DESC2").Value = Text21.Text
        Rs1.Fields("DESC3").Value = Text22.Text
        Rs1.Fields("DESC4").Value = Text23.Text
        Rs1.Fields("DESC5").Value = Text24.Text
        Rs1.Fields("DESC6").Value = Text25.Text
        Rs1.Fields("DESC7").Value = Text26.Text
        Rs1.Fields("DESC8").Value = Text27.Text
        Rs1.Fields("DESC9").Value = Text28.Text
        Rs1.Fields("DESC10").Value = Text29.Text

        Rs1.Fields("DESE1").Value = Text210.Text
        Rs1.Fields("DESE2").Value = Text211.Text
        Rs1.Fields("DESE3").Value = Text212.Text
        Rs1.Fields("DESE4").Value = Text213.Text
        Rs1.Fields("DESE5").Value = Text214.Text
        Rs1.Fields("DESE6").Value = Text215.Text
        Rs1.Fields("DESE7").Value = Text216.Text
        Rs1.Fields("DESE8").Value = Text217.Text
        Rs1.Fields("DESE9").Value = Text218.Text
        Rs1.Fields("DESE10").Value = Text219.Text

        ' Commits every field assignment above to the current Rs1 row in one write.
        Rs1.Update()
    End Sub

    Private Sub CmdJalrinex_Click1(sender As Object, e As EventArgs) Handles CmdJalrinex.Click
        ' When MAUT is "1", the feature is refused with a message and no state changes.
        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有")
            Exit Sub
        End If

        If Para = "ODAM" Then
            CmdPiOdr.Visible = True

            AMDKIND = "2"
            PiJalrinexShow()
        End If

    End Sub

    Private Sub CmdPiOdr_Click1(sender As Object, e As EventArgs) Handles CmdPiOdr.Click
        ControlHide()
        ' The item is written to Rs1 before LodQtTextAdd runs with AMDKIND "3" and T1 reset to 0.
        JalrinexInvSaveItem()
        CmdJalrinex.Visible = True
        AMDKIND = "3"
        T1 = 0
        LodQtTextAdd()
    End Sub

End Class
