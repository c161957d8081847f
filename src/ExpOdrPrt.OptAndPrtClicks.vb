' Click handlers that keep paired option buttons exclusive and raise the FSTPRT flag when a print
' button is pressed. OptOmk1 stays selected only when ExpTableStru.MPUMK is "P"; otherwise the
' click moves the selection to OptOmk2. Only CmdPrtA with Para2 "MATODR" goes further, setting
' ExpTableStru.PRTFORM and then calling PrtKind.
Option Strict Off
Option Explicit On
Imports System.IO.StringReader
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Untyped, so Object under Option Strict Off; these handlers only ever set it to "Y".
    ''' </summary>
    Dim FSTPRT
    Private Sub Optkind1_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptKind1.Click
        OptKind1.Checked = True
        OptKind2.Checked = False
    End Sub
    Private Sub OptOkind2_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptKind2.Click
        OptKind2.Checked = True
        OptKind1.Checked = False
    End Sub
    Private Sub OptOmk1_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptOmk1.Click
        ' Any MPUMK other than "P", such as "M", turns OptOmk1 back off and checks OptOmk2.
        If ExpTableStru.MPUMK <> "P" Then
            OptOmk1.Checked = False
            OptOmk2.Checked = True
        Else
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If

    End Sub
    Private Sub OptOmk2_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptOmk2.Click
        OptOmk2.Checked = True
        OptOmk1.Checked = False
    End Sub
    ''' <summary>
    ''' Only this button is set; no sibling is cleared here.
    ''' </summary>
    Private Sub Optacnt1_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAcnt1.Click
        OptAcnt1.Checked = True
    End Sub
    Private Sub Optacnt2_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAcnt2.Click
        OptAcnt2.Checked = True
    End Sub
    Private Sub CmdPrt_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrt.Click
        ' OptKind0 or OptKind1 sets "Y"; OptKind2 alone leaves FSTPRT unchanged.
        If OptKind0.Checked = True Then
            FSTPRT = "Y"
        End If
        If OptKind1.Checked = True Then
            FSTPRT = "Y"
        End If

    End Sub
    Private Sub CmdPrtA_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrtA.Click
        ' "PLODR" only sets the flag and never calls PrtKind.
        If ProSinMdl01.Para2 = "PLODR" Then
            FSTPRT = "Y"
        End If
        If ProSinMdl01.Para2 = "MATODR" Then
            FSTPRT = "Y"
            ExpTableStru.PRTFORM = "ODPRNT"
            PrtKind()
        End If

    End Sub
End Class
