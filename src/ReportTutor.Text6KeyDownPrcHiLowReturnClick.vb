' Fills a quotation row from a looked-up record. The four entry boxes Text60 to Text63 are copied
' into module values and trimmed display boxes. When Text60 is not blank, the record whose NBR
' matches TxtNbr0 is fetched into Rs8, and its dimensions, quantity, currency, measure and packing
' figures go to module values and display boxes. The return button and the Page Down key both run
' this lookup and then LodQtTextAdd. T1 tracks which of the four entry boxes is current: each
' click sets it, and the shared KeyDown handler moves focus by it.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Private Sub CmdHiLowRtn_Click1(sender As Object, e As EventArgs) Handles CmdHiLowRtn.Click
        ' ControlHide runs first, and LodQtTextAdd comes after the lookup, so it sees the module
        ' values the lookup has just set.
        Call ControlHide()
        Call Text6KeyDownPrcHiLowReturnClick()
        Call LodQtTextAdd()
    End Sub
    Public Sub Text6KeyDownPrcHiLowReturnClick()
        ' Raw box text is kept in the module values, while the display boxes get trimmed copies.
        ' The display boxes are in a different order: Text111 takes Text63, and Text112 to Text114
        ' take Text60 to Text62.
        MFA = Text60.Text
        MPIC = Text61.Text
        MC = Text62.Text
        MQUP = Text63.Text
        Text111.Text = Trim(Text63.Text)
        Text112.Text = Trim(Text60.Text)
        Text113.Text = Trim(Text61.Text)
        Text114.Text = Trim(Text62.Text)
        ' With Text60 blank nothing is read, and the currency and measure fall back to LocUseDolr
        ' and FRTCAC, each with a rate of 1.
        If Trim(MFA) <> "" Then
            Call AdoFctyFile()
            Call ConnFctyTbl()
            Rs8.Requery()
            ' Seek searches by the current index, so the index must be set to NBR before seeking.
            Rs8.Index = "NBR"
            DD1 = Trim(TxtNbr0.Text)
            ' If no record matches, EOF is true, all the field copying is skipped, and the
            ' recordset is still closed below.
            Rs8.Seek(Trim(Trim(TxtNbr0.Text)), ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                ' Every null field in the found record is filled as "" (wide text) or 0 (any other
                ' type) for the reads below only; CancelUpdate drops the fill, so the table keeps
                ' its nulls. Later Trim and comparison calls depend on it and would fail on DBNull.
                Dim Filled As Boolean = False
                For i As Integer = 0 To Rs8.Fields.Count - 1
                    If IsDBNull(Rs8.Fields(i).Value) Then
                        If Rs8.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs8.Fields(i).Value = ""
                        Else
                            Rs8.Fields(i).Value = 0
                        End If
                        Filled = True
                    End If
                Next
                If Not IsDBNull(Rs8.Fields("LENGTH").Value) Then
                    Text70.Text = Rs8.Fields("LENGTH").Value
                Else
                    Text70.Text = ""
                End If
                If Not IsDBNull(Rs8.Fields("WIDTH").Value) Then
                    Text71.Text = Rs8.Fields("WIDTH").Value
                Else
                    Text71.Text = ""
                End If
                If Not IsDBNull(Rs8.Fields("HEIGHT").Value) Then
                    Text72.Text = Rs8.Fields("HEIGHT").Value
                Else
                    Text72.Text = ""
                End If
                If Not IsDBNull(Rs8.Fields("CMINCH").Value) Then
                    Text73.Text = Rs8.Fields("CMINCH").Value
                Else
                    Text73.Text = "1"
                End If
                ' The QNTY sign picks the mode shown in Text74. For example, QNTY 12 gives Text74
                ' "1" and Text75 "12", while QNTY 0 gives "2" and "1".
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
                    ' A zero PQRAT falls back to a rate of 1.
                    If Rs8.Fields("PQRAT").Value <> 0 Then
                        PiQtMfaRate = Rs8.Fields("PQRAT").Value
                    Else
                        PiQtMfaRate = 1
                    End If
                Else
                    PiQtMfaDlr = LocUseDolr
                    PiQtMfaRate = 1
                End If
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Rs8.Fields("CFTCBM").Value
                    ' The rate is 1 when CFTCBM and FRTCAC are both "2" or both not "2"; otherwise
                    ' it is the fractional factor. For example, CFTCBM "2" with FRTCAC "1" and
                    ' MFRT 100 makes PiQtUseMfrt about 2.857.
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
                    PiQtMFaMea = FRTCAC
                    PiQtMeaRate = 1
                End If
                PiQtUseMfrt = MFRT * PiQtMeaRate
                If Not IsDBNull(Rs8.Fields("FCTYNBR")) Then
                    FNBR = Rs8.Fields("FCTYNBR").Value
                Else
                    FNBR = ""
                End If
                ' NOWPRC replaces MC only when Text61 was blank. Format "#####0.0##" turns 3 into
                ' "3.0" and 12.5 into "12.5".
                If Trim(Text113.Text) = "" Then
                    If Not IsDBNull(Rs8.Fields("NOWPRC")) And Rs8.Fields("NOWPRC").Value <> 0 Then
                        MC = Format(Rs8.Fields("NOWPRC").Value, "#####0.0##")
                    Else
                        MC = ""
                    End If
                End If
                ' The currency and measure codes are set again here in trimmed form, overwriting
                ' the untrimmed values set above. The rates set above are kept.
                If Trim(Rs8.Fields("PCRY").Value) <> "" Then
                    PiQtMfaDlr = Trim(Rs8.Fields("PCRY").Value)
                Else
                    PiQtMfaDlr = LocUseDolr
                End If
                If Trim(Rs8.Fields("CFTCBM").Value) <> "" Then
                    PiQtMFaMea = Trim(Rs8.Fields("CFTCBM").Value)
                Else
                    PiQtMFaMea = FRTCAC
                End If
                If Not IsDBNull(Rs8.Fields("MEA")) _
                    And Rs8.Fields("MEA").Value <> 0 Then
                    ' Measure "2" allows up to five decimals and any other measure up to four. For
                    ' example, 0.123456 becomes "0.12346" or "0.1235".
                    If PiQtMFaMea = "2" Then
                        MMEA = Format(Rs8.Fields("MEA").Value, "0.0####")
                    Else
                        MMEA = Format(Rs8.Fields("MEA").Value, "#0.0###")
                    End If
                Else
                    MMEA = ""
                End If
                If Not IsDBNull(Rs8.Fields("QNTY")) _
                    And Rs8.Fields("QNTY").Value <> 0 Then
                    ' Format "#####" drops decimals by rounding, so 12 gives "12".
                    MPQ = Format(Rs8.Fields("QNTY").Value, "#####")
                Else
                    MPQ = ""
                End If
                If Not IsDBNull(Rs8.Fields("PACK")) And Rs8.Fields("PACK").Value <> 0 Then
                    MCFT = Format(Rs8.Fields("PACK").Value, "##0.00")
                Else
                    MCFT = ""
                End If
                If Not IsDBNull(Rs8.Fields("NW")) And Rs8.Fields("NW").Value <> 0 Then
                    MNW = Format(Rs8.Fields("NW").Value, "##0.00")
                Else
                    MNW = ""
                End If
                If Not IsDBNull(Rs8.Fields("GW")) And Rs8.Fields("GW").Value <> 0 Then
                    MGW = Format(Rs8.Fields("GW").Value, "##0.00")
                Else
                    MGW = ""
                End If
                ' SASONBR is copied only when CaseType is "HKS".
                If CaseType = "HKS" Then Text141.Text = Rs8.Fields("SASONBR").Value
                Text13.Text = FNBR
                Text114.Text = MC
                Text115.Text = MMEA
                Text116.Text = MPQ
                Text117.Text = MCFT
                Text118.Text = MNW
                Text119.Text = MGW
                If Filled Then Rs8.CancelUpdate()
            End If
            ' Rs8 is always closed and RsOp8 set to "N" after a lookup, but Conn8 is closed only
            ' when GoVer is neither "LOCAL" nor "AZURE".
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            Else
                Rs8.Close()
                RsOp8 = "N"
            End If
        Else
            PiQtMfaDlr = LocUseDolr
            PiQtMfaRate = 1
            PiQtMFaMea = FRTCAC
            PiQtMeaRate = 1
        End If
    End Sub
    Private Sub Text60_Click(sender As Object, e As EventArgs) Handles Text60.Click
        T1 = 0
    End Sub
    Private Sub Text61_Click(sender As Object, e As EventArgs) Handles Text61.Click
        T1 = 1
    End Sub
    Private Sub Text62_Click(sender As Object, e As EventArgs) Handles Text62.Click
        T1 = 2
    End Sub
    Private Sub Text63_Click(sender As Object, e As EventArgs) Handles Text63.Click
        T1 = 3
    End Sub
    ''' <summary>
    ''' One handler serves Text60 to Text66, but navigation uses only T1 values 0 to 3. The control
    ''' name is built from T1: for example, T1 1 plus 1 gives "Text62". Enter wraps from Text63 back
    ''' to Text60, while Up stops at Text60 and Down stops at Text63.
    ''' </summary>
    Private Sub Text60_KeyDown(sender As Object, e As KeyEventArgs) Handles Text66.KeyDown, Text65.KeyDown, Text64.KeyDown, Text63.KeyDown, Text62.KeyDown, Text61.KeyDown, Text60.KeyDown
        If e.KeyCode = Keys.Enter Then
            If T1 < 3 Then
                Controls("Text6" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text60.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Controls("Text6" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text60.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 3 Then
                Controls("Text6" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text63.Focus()
                T1 = 3
            End If
        End If
        ' Page Down resets T1 to 0 and reruns the lookup and LodQtTextAdd. Unlike the button, it
        ' does not call ControlHide.
        If e.KeyCode = Keys.Next Then
            T1 = 0
            Call Text6KeyDownPrcHiLowReturnClick()
            Call LodQtTextAdd()
        End If
    End Sub
End Class
