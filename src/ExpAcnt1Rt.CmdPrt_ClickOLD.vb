' Sets a print flag, moves the form to the top-left corner and gives it a fixed scaled size, hides
' controls, then copies the print inputs from the text boxes into shared variables. For the "CAC"
' print form it also writes the send date and discount values to the Rs6 record matching PKNO, and
' then it calls PkInPiRcChk.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Dim FSTPRT As String

    Private Sub CmdPrt_ClickOLD()
        FSTPRT = "Y"
        Me.Top = CInt(ProSinMdl01.ScrRate * 0)
        Me.Left = CInt(ProSinMdl01.ScrRate2 * 0)
        Me.Height = CInt(ProSinMdl01.ScrRate * 7200)
        Me.Width = CInt(ProSinMdl01.ScrRate2 * 9600)
        ControlHide()
        Me.Refresh()
        If ExpTableStru.PRTFORM = "CAC" Then
            UNIP = CDbl(Text51.Text)
            PREO = Trim(Text52.Text)
            IOON = Trim(Text53.Text)
            PORN = Trim(Text54.Text)
            DORS = Trim(Text55.Text)
            CHNB = Trim(Text56.Text)
            ' A blank or non-numeric Text58 gives MoreRec a value of 1.
            If IsNumeric(Text58.Text) Then
                MoreRec = CDbl(Text58.Text)
            Else
                MoreRec = 1
            End If
            OpenRs6()
            ProSinMdl01.Rs6.Requery()
            ' Seek uses the "PKNO" index, so the index must be set before the call.
            ProSinMdl01.Rs6.Index = "PKNO"
            ProSinMdl01.Rs6.Seek(ExpTableStru.PKNO, SeekEnum.adSeekFirstEQ)
            If Not ProSinMdl01.Rs6.EOF Then
                ' The record's fields are written only when Text57 holds a valid date.
                If IsDate(Text57.Text) Then
                    ProSinMdl01.Rs6.Fields("SENDDATE").Value = Text57.Text
                    ProSinMdl01.Rs6.Fields("DSCNT").Value = ZZD
                    ProSinMdl01.Rs6.Fields("DSCNTAMT").Value = SSA
                    ProSinMdl01.Rs6.Update()
                End If
            End If
            ProSinMdl01.Rs6.Close()
            ' Conn6 stays open when GoVer is "LOCAL" or "AZURE".
            If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then ProSinMdl01.Conn6.Close()
            ProSinMdl01.RsOp6 = "N"
        Else
            ' In this branch UNIP is fixed at 100 and IOON at "Y", and nothing is read from the
            ' database.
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
