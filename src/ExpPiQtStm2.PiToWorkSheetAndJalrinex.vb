' Moves item data between the form's text boxes, module-level variables and ADODB recordsets.
' PiToWorkSheet adds a row to Rs9 from the M-prefixed variables unless the NBRFCTY index already
' holds a row for the same MNBR and MFA pair, numbering new rows from the shared WksRec counter.
' JalrinexInvSaveItem writes the text boxes into the current record of ProSinMdl01.Rs1 and copies
' the DESE fields back into MDE1 to MDE10. The CmdJalrinex handler sets AMDKIND to "2" and calls
' PiJalrinexShow, while CmdPiOdr saves the item before it sets AMDKIND to "3" and calls
' LodQtTextAdd.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Sub PiToWorkSheet()
        ' A blank factory code skips the whole insert.
        If Trim(MFA) <> "" Then
            With Rs9
                ' Requery refreshes Rs9 before the seek, so rows added since the last read count
                ' as matches.
                .Requery()
                .Index = "NBRFCTY"
                .Seek(New Object() {MNBR, MFA}, ADODB.SeekEnum.adSeekFirstEQ)
                ' EOF after the seek means there is no row for this number and factory. If a row
                ' exists, nothing is written, so a repeated call adds no duplicate.
                If .EOF Then
                    .AddNew()
                    ' Every column gets a value before the first Update: adWChar columns get ""
                    ' and all other columns get 0. Columns not set below are stored as these
                    ' defaults.
                    For I As Integer = 0 To .Fields.Count - 1
                        If .Fields(I).Type = ADODB.DataTypeEnum.adWChar Then .Fields(I).Value = "" Else .Fields(I).Value = 0
                    Next I
                    .Update()

                    ' ITMREC takes the next value of the shared counter. For example, if WksRec is
                    ' 4, the row gets 5 and WksRec becomes 5.
                    .Fields("ITMREC").Value = WksRec + 1
                    WksRec = WksRec + 1
                    .Fields("NBR").Value = MNBR
                    .Fields("OURNBR").Value = MON
                    .Fields("FCTYNBR").Value = FNBR
                    .Fields("BRAND").Value = MBND
                    .Fields("MODELA").Value = MDLA
                    .Fields("MODELB").Value = MDLB
                    .Fields("YEA").Value = MYE
                    .Fields("UNIT").Value = MU
                    .Fields("DES1").Value = MDS1
                    .Fields("DES2").Value = MDS2
                    .Fields("DES3").Value = MDS3
                    .Fields("DES4").Value = MDS4
                    .Fields("DES5").Value = MDS5
                    .Fields("DES6").Value = MDS6
                    .Fields("DES7").Value = MDS7
                    .Fields("DES8").Value = MDS8
                    .Fields("DES9").Value = MDS9
                    .Fields("DES10").Value = MDS10
                    .Fields("NOWPRC").Value = MC
                    .Fields("FCTY").Value = MFA
                    .Fields("QNTY").Value = MPQ
                    .Fields("PACK").Value = MCFT
                    .Fields("NW").Value = MNW
                    .Fields("GW").Value = MGW
                    .Update()
                End If
            End With
        End If

    End Sub
    Sub JalrinexInvSaveItem()
        With ProSinMdl01.Rs1
            .Fields("CBCNBR").Value = Text220.Text
            .Fields("CODENBR").Value = Text221.Text
            ' A numeric field is overwritten only when its box is non-blank and numeric. For
            ' example, "12.5" stores 12.5, while "abc" or an empty box leaves UPCBC as it was.
            If Trim(Text222.Text) <> "" Then If IsNumeric(Text222.Text) Then .Fields("UPCBC").Value = CDbl(Text222.Text)
            If Trim(Text223.Text) <> "" Then If IsNumeric(Text223.Text) Then .Fields("UPINV").Value = CDbl(Text223.Text)
            If Trim(Text224.Text) <> "" Then If IsNumeric(Text224.Text) Then .Fields("UPUDR").Value = CDbl(Text224.Text)
            ' For "RT" cases the trimmed value is saved to NCMNBR and also shown in Text141.
            If ProSinMdl01.CaseType = "RT" Then
                .Fields("NCMNBR").Value = Trim(Text225.Text)
                Text141.Text = Trim(Text225.Text)
            End If
            .Fields("DESC1").Value = Text20.Text
            .Fields("DESC2").Value = Text21.Text
            .Fields("DESC3").Value = Text22.Text
            .Fields("DESC4").Value = Text23.Text
            .Fields("DESC5").Value = Text24.Text
            .Fields("DESC6").Value = Text25.Text
            .Fields("DESC7").Value = Text26.Text
            .Fields("DESC8").Value = Text27.Text
            .Fields("DESC9").Value = Text28.Text
            .Fields("DESC10").Value = Text29.Text
            .Fields("DESE1").Value = Text210.Text
            .Fields("DESE2").Value = Text211.Text
            .Fields("DESE3").Value = Text212.Text
            .Fields("DESE4").Value = Text213.Text
            .Fields("DESE5").Value = Text214.Text
            .Fields("DESE6").Value = Text215.Text
            .Fields("DESE7").Value = Text216.Text
            .Fields("DESE8").Value = Text217.Text
            .Fields("DESE9").Value = Text218.Text
            .Fields("DESE10").Value = Text219.Text
            ' MDE1 to MDE10 are read back from the record after assignment, so they hold what the
            ' fields accepted, before Update.
            MDE1 = .Fields("DESE1").Value
            MDE2 = .Fields("DESE2").Value
            MDE3 = .Fields("DESE3").Value
            MDE4 = .Fields("DESE4").Value
            MDE5 = .Fields("DESE5").Value
            MDE6 = .Fields("DESE6").Value
            MDE7 = .Fields("DESE7").Value
            MDE8 = .Fields("DESE8").Value
            MDE9 = .Fields("DESE9").Value
            MDE10 = .Fields("DESE10").Value

            .Update()
            If TODES = "Y" Then
            End If
        End With

    End Sub
    Private Sub CmdJalrinex_Click1(sender As Object, e As EventArgs) Handles CmdJalrinex.Click
        ' When MAUT is "1", the handler shows a message and returns before changing any state.
        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有")
            Exit Sub
        End If

        ' Only the "ODAM" mode reveals CmdPiOdr and switches AMDKIND. Other Para values do
        ' nothing.
        If Para = "ODAM" Then
            CmdPiOdr.Visible = True
            AMDKIND = "2"
            PiJalrinexShow()
            Exit Sub
        End If
    End Sub
    Private Sub CmdPiOdr_Click1(sender As Object, e As EventArgs) Handles CmdPiOdr.Click
        ControlHide()
        ' The item is saved before AMDKIND and T1 are reset and LodQtTextAdd runs, so the edited
        ' text is written first.
        JalrinexInvSaveItem()
        CmdJalrinex.Visible = True
        AMDKIND = "3"
        T1 = 0
        LodQtTextAdd()
    End Sub
End Class
