' PircdChg saves the form's edited term and charge entries into the current row of recordset Rs2,
' then redisplays them from the stored values. The five term boxes are written for every PRTFORM
' value. For six print form codes it also writes six "OTPN"/"OTDE" text fields and their amounts,
' and after Rs2.Update reads them back to reformat the text boxes. That read-back also computes
' OTAMT and the OTEXPN flag. Rs2 must be open on an updatable row before the call, and depending
' on GoVer it is closed here before OurNameChk runs.
Imports ADODB
Imports ADOX
Imports System.Runtime.InteropServices.Marshal

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Sub PircdChg()
        ControlHide()
        ' The terms are written to Rs2 and also copied into MRMK1–MRMK5, so the values stay
        ' available in memory even on the path where Rs2 is closed at the end.
        Rs2.Fields("TERM1").Value = Text10.Text
        Rs2.Fields("TERM2").Value = Text11.Text
        Rs2.Fields("TERM3").Value = Text12.Text
        Rs2.Fields("TERM4").Value = Text13.Text
        Rs2.Fields("TERM5").Value = Text14.Text
        MRMK1 = Text10.Text
        MRMK2 = Text11.Text
        MRMK3 = Text12.Text
        MRMK4 = Text13.Text
        MRMK5 = Text14.Text

        ' Only these six form codes touch the OT fields. For any other code, the read-back, OTAMT
        ' and OTEXPN below are skipped too, so those variables keep whatever values they held
        ' before.
        If PRTFORM = "PIPRNT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIMAIL" Then
            Rs2.Fields("OTPN1").Value = Text15.Text
            Rs2.Fields("OTPN2").Value = Text16.Text
            Rs2.Fields("OTPN3").Value = Text17.Text
            Rs2.Fields("OTPN4").Value = Text18.Text
            Rs2.Fields("OTPN5").Value = Text19.Text
            Rs2.Fields("OTPN6").Value = Text110.Text
            ' A blank or whitespace-only amount box is stored as 0 rather than passed to CDbl.
            ' Non-numeric text such as "abc" makes CDbl throw before Rs2.Update is reached. Under
            ' comma-grouping culture settings, "1,234.50" converts back to 1234.5, so redisplayed
            ' amounts can be saved again unchanged.
            If Trim(Text111.Text) <> "" Then
                Rs2.Fields("OTPNA1").Value = CDbl(Text111.Text)
            Else
                Rs2.Fields("OTPNA1").Value = 0
            End If
            If Trim(Text112.Text) <> "" Then
                Rs2.Fields("OTPNA2").Value = CDbl(Text112.Text)
            Else
                Rs2.Fields("OTPNA2").Value = 0
            End If
            If Trim(Text113.Text) <> "" Then
                Rs2.Fields("OTPNA3").Value = CDbl(Text113.Text)
            Else
                Rs2.Fields("OTPNA3").Value = 0
            End If
            If Trim(Text114.Text) <> "" Then
                Rs2.Fields("OTPNA4").Value = CDbl(Text114.Text)
            Else
                Rs2.Fields("OTPNA4").Value = 0
            End If
            If Trim(Text115.Text) <> "" Then
                Rs2.Fields("OTPNA5").Value = CDbl(Text115.Text)
            Else
                Rs2.Fields("OTPNA5").Value = 0
            End If
            If Trim(Text116.Text) <> "" Then
                Rs2.Fields("OTPNA6").Value = CDbl(Text116.Text)
            Else
                Rs2.Fields("OTPNA6").Value = 0
            End If
            ' Deduction descriptions and amounts follow the same rules as the charge rows above,
            ' with blank amounts becoming 0.
            Rs2.Fields("OTDE1").Value = Text117.Text
            Rs2.Fields("OTDE2").Value = Text118.Text
            Rs2.Fields("OTDE3").Value = Text119.Text
            Rs2.Fields("OTDE4").Value = Text120.Text
            Rs2.Fields("OTDE5").Value = Text121.Text
            Rs2.Fields("OTDE6").Value = Text122.Text
            If Trim(Text123.Text) <> "" Then
                Rs2.Fields("OTDEA1").Value = CDbl(Text123.Text)
            Else
                Rs2.Fields("OTDEA1").Value = 0
            End If
            If Trim(Text124.Text) <> "" Then
                Rs2.Fields("OTDEA2").Value = CDbl(Text124.Text)
            Else
                Rs2.Fields("OTDEA2").Value = 0
            End If
            If Trim(Text125.Text) <> "" Then
                Rs2.Fields("OTDEA3").Value = CDbl(Text125.Text)
            Else
                Rs2.Fields("OTDEA3").Value = 0
            End If
            If Trim(Text126.Text) <> "" Then
                Rs2.Fields("OTDEA4").Value = CDbl(Text126.Text)
            Else
                Rs2.Fields("OTDEA4").Value = 0
            End If
            If Trim(Text127.Text) <> "" Then
                Rs2.Fields("OTDEA5").Value = CDbl(Text127.Text)
            Else
                Rs2.Fields("OTDEA5").Value = 0
            End If
            If Trim(Text128.Text) <> "" Then
                Rs2.Fields("OTDEA6").Value = CDbl(Text128.Text)
            Else
                Rs2.Fields("OTDEA6").Value = 0
            End If
        End If
        ' Update commits the row before the read-back, so the redisplay below reflects what the
        ' provider stored rather than the raw typed text.
        Rs2.Update()
        If PRTFORM = "PIPRNT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIMAIL" Then
            ' Each description is right-padded to a fixed 55 characters, for example "ABC" (length
            ' 3) gets 52 spaces. Empty or whitespace-only values become 55 spaces. This relies on
            ' stored text being at most 55 characters, since Space needs a non-negative count.
            If Trim(CStr(Rs2.Fields("OTPN1").Value)) <> "" Then Text15.Text = Rs2.Fields("OTPN1").Value & Space(55 - Len(Rs2.Fields("OTPN1").Value)) Else Text15.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTPN2").Value)) <> "" Then Text16.Text = Rs2.Fields("OTPN2").Value & Space(55 - Len(Rs2.Fields("OTPN2").Value)) Else Text16.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTPN3").Value)) <> "" Then Text17.Text = Rs2.Fields("OTPN3").Value & Space(55 - Len(Rs2.Fields("OTPN3").Value)) Else Text17.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTPN4").Value)) <> "" Then Text18.Text = Rs2.Fields("OTPN4").Value & Space(55 - Len(Rs2.Fields("OTPN4").Value)) Else Text18.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTPN5").Value)) <> "" Then Text19.Text = Rs2.Fields("OTPN5").Value & Space(55 - Len(Rs2.Fields("OTPN5").Value)) Else Text19.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTPN6").Value)) <> "" Then Text110.Text = Rs2.Fields("OTPN6").Value & Space(55 - Len(Rs2.Fields("OTPN6").Value)) Else Text110.Text = Space(55)
            ' A nonzero amount such as 1234.5 shows as "1,234.50". A zero amount is shown as nine
            ' spaces, so the box looks blank and later saves back as 0 through the Trim check
            ' above.
            If Rs2.Fields("OTPNA1").Value <> 0 Then Text111.Text = Format(Rs2.Fields("OTPNA1").Value, "##,##0.00") Else Text111.Text = Space(9)
            If Rs2.Fields("OTPNA2").Value <> 0 Then Text112.Text = Format(Rs2.Fields("OTPNA2").Value, "##,##0.00") Else Text112.Text = Space(9)
            If Rs2.Fields("OTPNA3").Value <> 0 Then Text113.Text = Format(Rs2.Fields("OTPNA3").Value, "##,##0.00") Else Text113.Text = Space(9)
            If Rs2.Fields("OTPNA4").Value <> 0 Then Text114.Text = Format(Rs2.Fields("OTPNA4").Value, "##,##0.00") Else Text114.Text = Space(9)
            If Rs2.Fields("OTPNA5").Value <> 0 Then Text115.Text = Format(Rs2.Fields("OTPNA5").Value, "##,##0.00") Else Text115.Text = Space(9)
            If Rs2.Fields("OTPNA6").Value <> 0 Then Text116.Text = Format(Rs2.Fields("OTPNA6").Value, "##,##0.00") Else Text116.Text = Space(9)
            If Trim(CStr(Rs2.Fields("OTDE1").Value)) <> "" Then Text117.Text = Rs2.Fields("OTDE1").Value & Space(55 - Len(Rs2.Fields("OTDE1").Value)) Else Text117.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTDE2").Value)) <> "" Then Text118.Text = Rs2.Fields("OTDE2").Value & Space(55 - Len(Rs2.Fields("OTDE2").Value)) Else Text118.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTDE3").Value)) <> "" Then Text119.Text = Rs2.Fields("OTDE3").Value & Space(55 - Len(Rs2.Fields("OTDE3").Value)) Else Text119.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTDE4").Value)) <> "" Then Text120.Text = Rs2.Fields("OTDE4").Value & Space(55 - Len(Rs2.Fields("OTDE4").Value)) Else Text120.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTDE5").Value)) <> "" Then Text121.Text = Rs2.Fields("OTDE5").Value & Space(55 - Len(Rs2.Fields("OTDE5").Value)) Else Text121.Text = Space(55)
            If Trim(CStr(Rs2.Fields("OTDE6").Value)) <> "" Then Text122.Text = Rs2.Fields("OTDE6").Value & Space(55 - Len(Rs2.Fields("OTDE6").Value)) Else Text122.Text = Space(55)
            ' The deduction amounts get the same nonzero-format or nine-space treatment as the
            ' charges.
            If Rs2.Fields("OTDEA1").Value <> 0 Then Text123.Text = Format(Rs2.Fields("OTDEA1").Value, "##,##0.00") Else Text123.Text = Space(9)
            If Rs2.Fields("OTDEA2").Value <> 0 Then Text124.Text = Format(Rs2.Fields("OTDEA2").Value, "##,##0.00") Else Text124.Text = Space(9)
            If Rs2.Fields("OTDEA3").Value <> 0 Then Text125.Text = Format(Rs2.Fields("OTDEA3").Value, "##,##0.00") Else Text125.Text = Space(9)
            If Rs2.Fields("OTDEA4").Value <> 0 Then Text126.Text = Format(Rs2.Fields("OTDEA4").Value, "##,##0.00") Else Text126.Text = Space(9)
            If Rs2.Fields("OTDEA5").Value <> 0 Then Text127.Text = Format(Rs2.Fields("OTDEA5").Value, "##,##0.00") Else Text127.Text = Space(9)
            If Rs2.Fields("OTDEA6").Value <> 0 Then Text128.Text = Format(Rs2.Fields("OTDEA6").Value, "##,##0.00") Else Text128.Text = Space(9)
            ' OTAMT is the net of the six charge amounts minus the six deduction amounts. For
            ' example, OTPNA1 = 100, OTPNA2 = 50 and OTDEA1 = 30, with all others 0, gives 120.
            OTAMT = Rs2.Fields("OTPNA1").Value + Rs2.Fields("OTPNA2").Value + Rs2.Fields("OTPNA3").Value + Rs2.Fields("OTPNA4").Value + Rs2.Fields("OTPNA5").Value + Rs2.Fields("OTPNA6").Value - Rs2.Fields("OTDEA1").Value - Rs2.Fields("OTDEA2").Value - Rs2.Fields("OTDEA3").Value - Rs2.Fields("OTDEA4").Value - Rs2.Fields("OTDEA5").Value - Rs2.Fields("OTDEA6").Value
            ' OTEXPN becomes "Y" when any of the twelve amounts is nonzero, even if they cancel
            ' out. For example, a charge of 50 and a deduction of 50 give OTAMT = 0 but OTEXPN =
            ' "Y". Only all twelve being 0 gives "N".
            If (Rs2.Fields("OTPNA1").Value <> 0 Or Rs2.Fields("OTPNA2").Value <> 0 Or Rs2.Fields("OTPNA3").Value <> 0 Or Rs2.Fields("OTPNA4").Value <> 0 Or Rs2.Fields("OTPNA5").Value <> 0 Or Rs2.Fields("OTPNA6").Value <> 0) _
                    Or (Rs2.Fields("OTDEA1").Value <> 0 Or Rs2.Fields("OTDEA2").Value <> 0 Or Rs2.Fields("OTDEA3").Value <> 0 Or Rs2.Fields("OTDEA4").Value <> 0 Or Rs2.Fields("OTDEA5").Value <> 0 Or Rs2.Fields("OTDEA6").Value <> 0) Then OTEXPN = "Y" Else OTEXPN = "N"
        End If

        ' For GoVer values other than LOCAL and AZURE, the recordset and its connection are closed
        ' here, with Rs2 closed before Conn2. For LOCAL and AZURE both stay open, but RsOp2 is set
        ' to "N" on both paths.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        Else
            RsOp2 = "N"
        End If

        ' OurNameChk runs last, after the row is saved and, on the closing path, after Rs2 and
        ' Conn2 are closed.
        OurNameChk()
    End Sub
End Class
