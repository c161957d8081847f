' Sets the first-print flag, then moves the form to the top-left corner, resizes it and hides its
' controls. For the "CAC" print form, it loads text-box values into shared variables and stores
' the send date and discount on the record keyed by PKNO. For any other form, it loads tax and
' order values instead. Both paths end in PkInPiRcChk.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    Private FSTPRT As String

    Private Sub CmdPrt_ClickOLD()
        FSTPRT = "Y"
        ' Multiplying by zero puts the form at 0 whatever the scale factor is.
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        ControlHide()
        Refresh()
        If ExpTableStru.PRTFORM = "CAC" Then
            UNIP = Text51.Text
            PREO = Trim(Text52.Text)
            IOON = Trim(Text53.Text)
            PORN = Trim(Text54.Text)
            DORS = Trim(Text55.Text)
            CHNB = Trim(Text56.Text)
            ' Non-numeric input falls back to 1.
            If IsNumeric(Text58.Text) Then
                MoreRec = Text58.Text
            Else
                MoreRec = 1
            End If

            OpenRs6()
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(ExpTableStru.PKNO, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs6.EOF = False Then
                ' The record is only updated when Text57 holds a valid date, so a blank or invalid
                ' date leaves it unchanged.
                If IsDate(Text57.Text) Then
                    Rs6.Fields("SENDDATE").Value = Text57.Text
                    Rs6.Fields("DSCNT").Value = ZZD
                    Rs6.Fields("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Rs6.Close()
            ' The connection stays open for the LOCAL and AZURE setups.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = "N"
        Else
            ' UNIP is fixed at 100 on this path, while the "CAC" path takes it from Text51.
            UNIP = 100
            SORM = Trim(Text51.Text)
            PREO = Trim(Text52.Text)
            TXJN = Trim(Text53.Text)
            TAXP = Trim(Text54.Text)
            PORN = Trim(Text55.Text)
            IOON = "Y"
            OSORM = Trim(SORM)
        End If
        PkInPiRcChk()
    End Sub

End Class
