' Copies the current item's values into a worksheet recordset, and saves an item's edited fields
' from the form's text boxes into another recordset. Two buttons move the form between these
' steps. PiToWorkSheet adds an Rs9 row keyed by number and factory only when no such row exists.
' JalrinexInvSaveItem writes Rs1 from the text boxes, then refreshes MDE1 to MDE10 from what it
' wrote. CmdPiOdr calls that save before LodQtTextAdd runs.
Imports ADODB

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Public Sub PiToWorkSheet()
        ' A blank or whitespace-only factory code skips the write, so no row is created without a
        ' factory.
        If Trim(MFA) = "" Then Exit Sub
        ' Requery refreshes Rs9 so the Seek can see rows added since the recordset was opened.
        Rs9.Requery()
        With Rs9
            .Index = "NBRFCTY"
            ' The Seek on the NBRFCTY index looks for the first row matching MNBR and MFA. EOF
            ' afterwards means there was no match, and an existing match is left untouched.
            .Seek(New Object() {MNBR, MFA}, SeekEnum.adSeekFirstEQ)
            If .EOF Then
                .AddNew()
                ' Type 130 is ADO's adWChar string type. String fields get empty text and every
                ' other field gets 0, so the first Update stores no nulls.
                For i = 0 To .Fields.Count - 1
                    If .Fields(i).Type = 130 Then
                        .Fields(i).Value = ""
                    Else
                        .Fields(i).Value = 0
                    End If
                Next i
                .Update()
                ' ITMREC takes the next value of the running counter, so a WksRec of 4 gives an
                ' ITMREC of 5 and leaves WksRec at 5.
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
                ' This second Update saves the copied values into the row created by the first
                ' Update.
                .Update()
            End If
        End With
    End Sub

    Public Sub JalrinexInvSaveItem()
        ' The method writes only when Para2 is "AM"; otherwise nothing is saved.
        If Para2 = "AM" Then
            Rs1.Fields("CBCNBR").Value = Text220.Text
            Rs1.Fields("CODENBR").Value = Text221.Text
            ' Each unit price field is written only when its box holds numeric text. Blank or
            ' non-numeric input leaves the stored value as it was.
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

            ' The code number is stored only for these two case types, and Text141 mirrors the
            ' trimmed value.
            If CaseType = "RT" Or CaseType = "ELLEVAN" Then
                Rs1.Fields("NCMNBR").Value = Trim(Text225.Text)
                Text141.Text = Trim(Text225.Text)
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

            ' Reading the values back from Rs1 keeps the MDE variables equal to the record's field
            ' values.
            MDE1 = Rs1.Fields("DESE1").Value
            MDE2 = Rs1.Fields("DESE2").Value
            MDE3 = Rs1.Fields("DESE3").Value
            MDE4 = Rs1.Fields("DESE4").Value
            MDE5 = Rs1.Fields("DESE5").Value
            MDE6 = Rs1.Fields("DESE6").Value
            MDE7 = Rs1.Fields("DESE7").Value
            MDE8 = Rs1.Fields("DESE8").Value
            MDE9 = Rs1.Fields("DESE9").Value
            MDE10 = Rs1.Fields("DESE10").Value

            Rs1.Update()
            If TODES = "Y" Then

            End If
        End If
    End Sub

    Private Sub CmdJalrinex_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdJalrinex.Click
        ' An MAUT of "1" blocks the feature with a message; otherwise the button acts only when
        ' Para is "ODAM".
        If MAUT = "1" Then
            MsgBox("此功能專業版以上才有")
        Else
            If Para = "ODAM" Then
                CmdPiOdr.Visible = True
                AMDKIND = "2"
                PiJalrinexShow()
            End If

        End If
    End Sub

    Private Sub CmdPiOdr_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPiOdr.Click
        ControlHide()
        ' Edits are saved before T1 is reset and LodQtTextAdd runs.
        JalrinexInvSaveItem()

        CmdJalrinex.Visible = True
        AMDKIND = "3"
        T1 = 0
        LodQtTextAdd()
    End Sub

End Class
