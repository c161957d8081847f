' Handles the return from the high/low price view by reading the quantity entry boxes Text60 to
' Text63, looking up the factory record keyed by TxtNbr0, and loading its size, packing, currency
' and measurement values into text boxes and shared fields such as MC, MMEA, PiQtMfaRate and
' PiQtMeaRate. The button handler and the PageDown key both run the lookup and then call
' LodQtTextAdd, so that call sees the values set here. The recordset Rs8 is opened, read and
' closed within one lookup, and RsOp8 is set to "N" afterwards. T1 holds the index (0 to 3) of the
' active Text6x box, is set by clicks, and is used by the key handler to move focus.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Private Sub CmdHiLowRtn_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHiLowRtn.Click
        ' ControlHide runs only on the button path; the PageDown path in the key handler skips it.
        ControlHide()
        Text6KeyDownPrcHiLowReturnClick()
        LodQtTextAdd()
    End Sub
    Sub Text6KeyDownPrcHiLowReturnClick()
        MFA = Text60.Text
        MPIC = Text61.Text
        MC = Text62.Text
        MQUP = Text63.Text
        ' The mirror order differs from the source order: Text111 gets Text63, Text112 gets
        ' Text60, Text113 gets Text61 and Text114 gets Text62.
        Text111.Text = Trim(Text63.Text)
        Text112.Text = Trim(Text60.Text)
        Text113.Text = Trim(Text61.Text)
        Text114.Text = Trim(Text62.Text)
        ' With no value in Text60 there is no lookup, and only the measurement fields are reset in
        ' the final Else branch.
        If Trim(MFA) <> "" Then
            AdoFctyFile()
            ConnFctyTbl()
            Rs8.Requery()
            Rs8.Index = "NBR"
            DD1 = Trim(TxtNbr0.Text)
            ' adSeekFirstEQ positions on the first record whose NBR index equals the trimmed
            ' TxtNbr0, or on EOF when none matches, so every field read below runs only for a
            ' match.
            Rs8.Seek(Trim(Trim(TxtNbr0.Text)), ADODB.SeekEnum.adSeekFirstEQ)
            If Rs8.EOF = False Then
                ' Every null field of the matched record is filled for the reads below (text
                ' fields become "", all other types 0); CancelUpdate drops the fill, so the table
                ' keeps its nulls. The later reads of QNTY, PCRY, CFTCBM and PQRAT rely on this,
                ' because they compare values with no null check.
                Dim Filled As Boolean = False
                For I As Integer = 0 To Rs8.Fields.Count - 1
                    If IsDBNull(Rs8.Fields(I).Value) = True Then
                        If Rs8.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs8.Fields(I).Value = ""
                        Else
                            Rs8.Fields(I).Value = 0
                        End If
                        Filled = True
                    End If
                Next I
                If IsDBNull(Rs8.Fields("LENGTH").Value) = False Then
                    Text70.Text = Rs8.Fields("LENGTH").Value
                Else
                    Text70.Text = ""
                End If
                If IsDBNull(Rs8.Fields("WIDTH").Value) = False Then
                    Text71.Text = Rs8.Fields("WIDTH").Value
                Else
                    Text71.Text = ""
                End If
                If IsDBNull(Rs8.Fields("HEIGHT").Value) = False Then
                    Text72.Text = Rs8.Fields("HEIGHT").Value
                Else
                    Text72.Text = ""
                End If
                If IsDBNull(Rs8.Fields("CMINCH").Value) = False Then
                    Text73.Text = Rs8.Fields("CMINCH").Value
                Else
                    ' CMINCH falls back to "1" here, and the currency rate and measurement rate
                    ' below fall back to 1 as well.
                    Text73.Text = "1"
                End If
                ' A positive QNTY sets mode "1" with that quantity; zero gives mode "2" with
                ' quantity "1".
                If Rs8.Fields("QNTY").Value > 0 Then
                    Text74.Text = "1"
                    Text75.Text = Rs8.Fields("QNTY").Value
                Else
                    Text74.Text = "2"
                    Text75.Text = "1"
                End If
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    Text76.Text = Rs8.Fields("CFTCBM").Value
                Else
                    Text76.Text = ""
                End If
                If Trim(Rs8.Fields("PCRY").Value) <> "" Then
                    PiQtMfaDlr = Rs8.Fields("PCRY").Value
                    If Rs8.Fields("PQRAT").Value <> 0 Then
                        PiQtMfaRate = Rs8.Fields("PQRAT").Value
                    Else
                        PiQtMfaRate = 1
                    End If
                Else
                    PiQtMfaDlr = ""
                    PiQtMfaRate = 1
                End If
                ' PiQtMeaRate is 1 when the record's CFTCBM unit and FRTCAC agree on being "2" or
                ' not "2", and 0.02857142857142857 when they differ. For example, CFTCBM "2" with
                ' FRTCAC "1" gives the small factor, and MFRT 70 then yields PiQtUseMfrt of about
                ' 2.
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Rs8.Fields("CFTCBM").Value
                    If Rs8.Fields("CFTCBM").Value = "2" Then
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 1
                        Else
                            PiQtMeaRate = 0.02857142857142857
                        End If
                    Else
                        If FRTCAC = "2" Then
                            PiQtMeaRate = 0.02857142857142857
                        Else
                            PiQtMeaRate = 1
                        End If
                    End If
                Else
                    PiQtMFaMea = ""
                    PiQtMeaRate = 1
                End If
                PiQtUseMfrt = MFRT * PiQtMeaRate
                If IsDBNull(Rs8.Fields("FCTYNBR").Value) = False Then
                    FNBR = Rs8.Fields("FCTYNBR").Value
                Else
                    FNBR = ""
                End If
                If Trim(Text114.Text) = "" Then
                    If IsDBNull(Rs8.Fields("NOWPRC").Value) = False And
                        Not (Rs8.Fields("NOWPRC").Value = 0) Then
                        MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                    Else
                        MC = ""
                    End If
                End If
                ' These two reads set PiQtMfaDlr and PiQtMFaMea again, now trimmed, and that
                ' trimmed value is what the MEA format choice below tests.
                If Trim(Rs8.Fields("PCRY").Value) <> "" Then
                    PiQtMfaDlr = Trim(Rs8.Fields("PCRY").Value)
                Else
                    PiQtMfaDlr = ""
                End If
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Trim(Rs8.Fields("CFTCBM").Value)
                Else
                    PiQtMFaMea = ""
                End If
                ' A zero MEA, QNTY, PACK, NW or GW leaves the matching field empty rather than
                ' showing 0.
                If IsDBNull(Rs8.Fields("MEA").Value) = False And
                    Not (Rs8.Fields("MEA").Value = 0) Then
                    ' Unit "2" keeps up to five decimals with a leading zero, and other units keep
                    ' up to four.
                    If PiQtMFaMea = "2" Then
                        MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                    Else
                        MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                    End If
                Else
                    MMEA = ""
                End If
                If IsDBNull(Rs8.Fields("QNTY").Value) = False And
                    Not (Rs8.Fields("QNTY").Value = 0) Then
                    MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                Else
                    MPQ = ""
                End If
                If IsDBNull(Rs8.Fields("PACK").Value) = False And
                    Not (Rs8.Fields("PACK").Value = 0) Then
                    MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                Else
                    MCFT = ""
                End If
                If IsDBNull(Rs8.Fields("NW").Value) = False And
                    Not (Rs8.Fields("NW").Value = 0) Then
                    MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                Else
                    MNW = ""
                End If
                If IsDBNull(Rs8.Fields("GW").Value) = False And
                    Not (Rs8.Fields("GW").Value = 0) Then
                    MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                Else
                    MGW = ""
                End If
                If CaseType = "HKS" Then
                    Text141.Text = Rs1.Fields("SASONBR").Value
                End If
                If CaseType = "HKS" Then
                    ' This assignment runs after the one above, so Text141 ends with the factory
                    ' record's SASONBR.
                    Text141.Text = Rs8.Fields("SASONBR").Value
                End If
                Text13.Text = FNBR
                Text114.Text = MC
                Text115.Text = MMEA
                Text116.Text = MPQ
                Text117.Text = MCFT
                Text118.Text = MNW
                Text119.Text = MGW
                ' CancelUpdate runs only when nulls were filled, which leaves no pending edit on
                ' Rs8 before it is closed.
                If Filled Then Rs8.CancelUpdate()
            End If
            ' The connection Conn8 is closed only when GoVer is neither "LOCAL" nor "AZURE". In
            ' those two modes only the recordset is closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            Else
                Rs8.Close()
                RsOp8 = "N"
            End If
        Else
            PiQtMFaMea = ""
            PiQtMeaRate = 1
        End If
    End Sub
    Private Sub Text60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text60.Click
        ' Each click records which of Text60 to Text63 is active, and the arrow and Enter keys
        ' step from that index.
        T1 = 0
    End Sub
    Private Sub Text61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text61.Click
        T1 = 1
    End Sub
    Private Sub Text62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text62.Click
        T1 = 2
    End Sub
    Private Sub Text63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text63.Click
        T1 = 3
    End Sub
    ''' <summary>
    ''' Text64 to Text66 share this handler, but T1 only tracks Text60 to Text63, so a key pressed
    ''' in those boxes acts on the last index set.
    ''' </summary>
    Private Sub Text60_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        Text66.KeyDown, Text65.KeyDown, Text64.KeyDown, Text63.KeyDown, Text62.KeyDown, Text61.KeyDown, Text60.KeyDown
        T1 = T1
        ' Enter moves forward and wraps from Text63 back to Text60. The Controls lookup by the
        ' name "Text6" plus the index finds only boxes placed directly on the form.
        If e.KeyCode = Keys.Enter Then
            If T1 < 3 Then
                Controls("Text6" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text60.Focus()
                T1 = 0
            End If
        End If
        ' Up stops at Text60, and Down below stops at Text63, with neither wrapping.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Controls("Text6" & (T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text60.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 3 Then
                Controls("Text6" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text63.Focus()
                T1 = 3
            End If
        End If
        ' PageDown resets the index to Text60 and repeats the lookup and the LodQtTextAdd call
        ' that the return button makes, without hiding controls first.
        If e.KeyCode = Keys.PageDown Then
            T1 = 0
            Text6KeyDownPrcHiLowReturnClick()
            LodQtTextAdd()
        End If
    End Sub
End Class
