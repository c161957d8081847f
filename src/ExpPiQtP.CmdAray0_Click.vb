' Saves the term, other-charge and remark text boxes into the current Rs2 record when CmdAray0 is
' clicked, then refreshes the charge boxes from what was stored. The steps run in a fixed order:
' ControlHide is called, the terms go to Rs2 and to the MRMK variables, and for eight PRTFORM
' values the six charge and six deduction lines are written too. A first Update commits these.
' Those same print forms then read the charge fields back into padded, formatted boxes and derive
' OTAMT and OTEXPN. The SHMK, SDMK and OLN remark fields follow and are committed by a second
' Update; the record and connection are then closed unless GoVer is LOCAL or AZURE, and OurNameChk
' runs last.
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProgMdl01
Imports PELNEREX.ProSinMdl11
Imports PELNEREX.ProSinMdl42

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs2 must already point at an open, editable record when this runs, because every field write
    ''' and both Update calls use it without any check. The handler reads and writes shared state of
    ''' the form and imported modules: Rs2, Conn2, PRTFORM, GoVer, MRMK1-MRMK5, OTAMT, OTEXPN and
    ''' RsOp2.
    ''' </summary>
    Private Sub CmdAray0_Click(sender As Object, e As EventArgs) Handles CmdAray0.Click

        ' Called before any field is touched, so it runs even if a later conversion stops the
        ' handler.
        ControlHide()

        ' Terms are written exactly as typed, with no blank test, so whitespace-only text is
        ' stored as it is, unlike the remark fields further down, which store "" for it.
        Rs2.Fields("TERM1").Value = Text10.Text
        Rs2.Fields("TERM2").Value = Text11.Text
        Rs2.Fields("TERM3").Value = Text12.Text
        Rs2.Fields("TERM4").Value = Text13.Text
        Rs2.Fields("TERM5").Value = Text14.Text
        ' MRMK1-MRMK5 take the text straight from the boxes rather than from Rs2, so they match
        ' TERM1-TERM5 whatever PRTFORM is.
        MRMK1 = Text10.Text
        MRMK2 = Text11.Text
        MRMK3 = Text12.Text
        MRMK4 = Text13.Text
        MRMK5 = Text14.Text

        ' Only these eight PRTFORM values save charge lines. For any other value the OTPN, OTPNA,
        ' OTDE and OTDEA fields keep their stored contents, the readback block below is skipped,
        ' and OTAMT and OTEXPN keep whatever they held before. VB's Or evaluates every comparison,
        ' not just up to the first match.
        If PRTFORM = "PIPRNT" Or PRTFORM = "PIPICTURE" Or
           PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or
           PRTFORM = "PIMAIL" Or PRTFORM = "PIBIG" Then


            ' Charge descriptions OTPN1-OTPN6 come from Text15-Text19 and Text110 as typed,
            ' including any trailing padding the readback below has placed in those boxes.
            Rs2.Fields("OTPN1").Value = Text15.Text
            Rs2.Fields("OTPN2").Value = Text16.Text
            Rs2.Fields("OTPN3").Value = Text17.Text
            Rs2.Fields("OTPN4").Value = Text18.Text
            Rs2.Fields("OTPN5").Value = Text19.Text
            Rs2.Fields("OTPN6").Value = Text110.Text

            ' Each amount follows one rule: blank or whitespace-only text stores 0, anything else
            ' goes through CDbl. CDbl follows the current culture and accepts group separators, so
            ' under comma-group, point-decimal settings the "1,234.50" shown by the readback
            ' converts back to 1234.5. Text CDbl cannot read raises an exception that nothing here
            ' catches, so the handler stops and neither Update is reached.
            If Not Trim(Text111.Text) = "" Then
                Rs2.Fields("OTPNA1").Value = CDbl(Text111.Text)
            Else
                Rs2.Fields("OTPNA1").Value = 0
            End If
            If Not Trim(Text112.Text) = "" Then
                Rs2.Fields("OTPNA2").Value = CDbl(Text112.Text)
            Else
                Rs2.Fields("OTPNA2").Value = 0
            End If
            If Not Trim(Text113.Text) = "" Then
                Rs2.Fields("OTPNA3").Value = CDbl(Text113.Text)
            Else
                Rs2.Fields("OTPNA3").Value = 0
            End If
            If Not Trim(Text114.Text) = "" Then
                Rs2.Fields("OTPNA4").Value = CDbl(Text114.Text)
            Else
                Rs2.Fields("OTPNA4").Value = 0
            End If
            If Not Trim(Text115.Text) = "" Then
                Rs2.Fields("OTPNA5").Value = CDbl(Text115.Text)
            Else
                Rs2.Fields("OTPNA5").Value = 0
            End If
            If Not Trim(Text116.Text) = "" Then
                Rs2.Fields("OTPNA6").Value = CDbl(Text116.Text)
            Else
                Rs2.Fields("OTPNA6").Value = 0
            End If

            ' Deduction descriptions OTDE1-OTDE6 come from Text117-Text122, stored as typed like
            ' the charge descriptions.
            Rs2.Fields("OTDE1").Value = Text117.Text
            Rs2.Fields("OTDE2").Value = Text118.Text
            Rs2.Fields("OTDE3").Value = Text119.Text
            Rs2.Fields("OTDE4").Value = Text120.Text
            Rs2.Fields("OTDE5").Value = Text121.Text
            Rs2.Fields("OTDE6").Value = Text122.Text

            ' Deduction amounts OTDEA1-OTDEA6 use the same blank-to-zero rule; they are kept as
            ' entered here and only subtracted when OTAMT is worked out.
            If Not Trim(Text123.Text) = "" Then
                Rs2.Fields("OTDEA1").Value = CDbl(Text123.Text)
            Else
                Rs2.Fields("OTDEA1").Value = 0
            End If
            If Not Trim(Text124.Text) = "" Then
                Rs2.Fields("OTDEA2").Value = CDbl(Text124.Text)
            Else
                Rs2.Fields("OTDEA2").Value = 0
            End If
            If Not Trim(Text125.Text) = "" Then
                Rs2.Fields("OTDEA3").Value = CDbl(Text125.Text)
            Else
                Rs2.Fields("OTDEA3").Value = 0
            End If
            If Not Trim(Text126.Text) = "" Then
                Rs2.Fields("OTDEA4").Value = CDbl(Text126.Text)
            Else
                Rs2.Fields("OTDEA4").Value = 0
            End If
            If Not Trim(Text127.Text) = "" Then
                Rs2.Fields("OTDEA5").Value = CDbl(Text127.Text)
            Else
                Rs2.Fields("OTDEA5").Value = 0
            End If
            If Not Trim(Text128.Text) = "" Then
                Rs2.Fields("OTDEA6").Value = CDbl(Text128.Text)
            Else
                Rs2.Fields("OTDEA6").Value = 0
            End If

        End If

        ' Commits the terms and, for the eight print forms, the charge lines before they are read
        ' back, so the refreshed boxes show the values as the record holds them.
        Rs2.Update()

        ' Same eight-value test as above, so readback and totals happen only for forms whose
        ' charge lines were just written.
        If PRTFORM = "PIPRNT" Or PRTFORM = "PIPICTURE" Or
           PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or
           PRTFORM = "PIMAIL" Or PRTFORM = "PIBIG" Then

            ' Each description is padded to 55 characters: a 20-character value gets Space(35),
            ' and a blank one becomes 55 spaces. Stored values must be at most 55 characters,
            ' because a longer one makes the count negative and Space rejects that with an
            ' exception. The padding stays in the box, so the next click writes the padded text
            ' back to OTPN1.
            If Not Trim(Rs2.Fields("OTPN1").Value) = "" Then
                Text15.Text = Rs2.Fields("OTPN1").Value & Space(55 - Len(Rs2.Fields("OTPN1").Value))
            Else
                Text15.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTPN2").Value) = "" Then
                Text16.Text = Rs2.Fields("OTPN2").Value & Space(55 - Len(Rs2.Fields("OTPN2").Value))
            Else
                Text16.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTPN3").Value) = "" Then
                Text17.Text = Rs2.Fields("OTPN3").Value & Space(55 - Len(Rs2.Fields("OTPN3").Value))
            Else
                Text17.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTPN4").Value) = "" Then
                Text18.Text = Rs2.Fields("OTPN4").Value & Space(55 - Len(Rs2.Fields("OTPN4").Value))
            Else
                Text18.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTPN5").Value) = "" Then
                Text19.Text = Rs2.Fields("OTPN5").Value & Space(55 - Len(Rs2.Fields("OTPN5").Value))
            Else
                Text19.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTPN6").Value) = "" Then
                Text110.Text = Rs2.Fields("OTPN6").Value & Space(55 - Len(Rs2.Fields("OTPN6").Value))
            Else
                Text110.Text = Space(55)
            End If


            ' A zero amount is shown as nine spaces, which the blank test turns back into 0 on the
            ' next click. Any other value gets group separators and two decimals: 1234.5 shows as
            ' "1,234.50", 0.5 as "0.50", and -20 as "-20.00".
            If Not Rs2.Fields("OTPNA1").Value = 0 Then
                Text111.Text = Format(Rs2.Fields("OTPNA1").Value, "##,##0.00")
            Else
                Text111.Text = Space(9)
            End If
            If Not Rs2.Fields("OTPNA2").Value = 0 Then
                Text112.Text = Format(Rs2.Fields("OTPNA2").Value, "##,##0.00")
            Else
                Text112.Text = Space(9)
            End If
            If Not Rs2.Fields("OTPNA3").Value = 0 Then
                Text113.Text = Format(Rs2.Fields("OTPNA3").Value, "##,##0.00")
            Else
                Text113.Text = Space(9)
            End If
            If Not Rs2.Fields("OTPNA4").Value = 0 Then
                Text114.Text = Format(Rs2.Fields("OTPNA4").Value, "##,##0.00")
            Else
                Text114.Text = Space(9)
            End If
            If Not Rs2.Fields("OTPNA5").Value = 0 Then
                Text115.Text = Format(Rs2.Fields("OTPNA5").Value, "##,##0.00")
            Else
                Text115.Text = Space(9)
            End If
            If Not Rs2.Fields("OTPNA6").Value = 0 Then
                Text116.Text = Format(Rs2.Fields("OTPNA6").Value, "##,##0.00")
            Else
                Text116.Text = Space(9)
            End If

            ' Deduction descriptions are padded to 55 characters under the same length rule as the
            ' charge descriptions.
            If Not Trim(Rs2.Fields("OTDE1").Value) = "" Then
                Text117.Text = Rs2.Fields("OTDE1").Value & Space(55 - Len(Rs2.Fields("OTDE1").Value))
            Else
                Text117.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTDE2").Value) = "" Then
                Text118.Text = Rs2.Fields("OTDE2").Value & Space(55 - Len(Rs2.Fields("OTDE2").Value))
            Else
                Text118.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTDE3").Value) = "" Then
                Text119.Text = Rs2.Fields("OTDE3").Value & Space(55 - Len(Rs2.Fields("OTDE3").Value))
            Else
                Text119.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTDE4").Value) = "" Then
                Text120.Text = Rs2.Fields("OTDE4").Value & Space(55 - Len(Rs2.Fields("OTDE4").Value))
            Else
                Text120.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTDE5").Value) = "" Then
                Text121.Text = Rs2.Fields("OTDE5").Value & Space(55 - Len(Rs2.Fields("OTDE5").Value))
            Else
                Text121.Text = Space(55)
            End If
            If Not Trim(Rs2.Fields("OTDE6").Value) = "" Then
                Text122.Text = Rs2.Fields("OTDE6").Value & Space(55 - Len(Rs2.Fields("OTDE6").Value))
            Else
                Text122.Text = Space(55)
            End If


            ' Deduction amounts use the same nine-space-for-zero display as the charges; the sign
            ' shown is the stored one, since the subtraction happens only in OTAMT.
            If Not Rs2.Fields("OTDEA1").Value = 0 Then
                Text123.Text = Format(Rs2.Fields("OTDEA1").Value, "##,##0.00")
            Else
                Text123.Text = Space(9)
            End If
            If Not Rs2.Fields("OTDEA2").Value = 0 Then
                Text124.Text = Format(Rs2.Fields("OTDEA2").Value, "##,##0.00")
            Else
                Text124.Text = Space(9)
            End If
            If Not Rs2.Fields("OTDEA3").Value = 0 Then
                Text125.Text = Format(Rs2.Fields("OTDEA3").Value, "##,##0.00")
            Else
                Text125.Text = Space(9)
            End If
            If Not Rs2.Fields("OTDEA4").Value = 0 Then
                Text126.Text = Format(Rs2.Fields("OTDEA4").Value, "##,##0.00")
            Else
                Text126.Text = Space(9)
            End If
            If Not Rs2.Fields("OTDEA5").Value = 0 Then
                Text127.Text = Format(Rs2.Fields("OTDEA5").Value, "##,##0.00")
            Else
                Text127.Text = Space(9)
            End If
            If Not Rs2.Fields("OTDEA6").Value = 0 Then
                Text128.Text = Format(Rs2.Fields("OTDEA6").Value, "##,##0.00")
            Else
                Text128.Text = Space(9)
            End If

            ' OTAMT is the net of the six charge amounts minus the six deduction amounts, read
            ' from the stored fields, so blank boxes count as 0. Example: OTPNA1 = 100, OTPNA2 =
            ' 50 and OTDEA1 = 30, with the rest 0, give 100 + 50 - 30 = 120.
            OTAMT = _
            (Rs2.Fields("OTPNA1").Value + Rs2.Fields("OTPNA2").Value +
            Rs2.Fields("OTPNA3").Value + Rs2.Fields("OTPNA4").Value +
            Rs2.Fields("OTPNA5").Value + Rs2.Fields("OTPNA6").Value -
            Rs2.Fields("OTDEA1").Value - Rs2.Fields("OTDEA2").Value -
            Rs2.Fields("OTDEA3").Value - Rs2.Fields("OTDEA4").Value -
            Rs2.Fields("OTDEA5").Value - Rs2.Fields("OTDEA6").Value)

            ' OTEXPN depends on whether any amount is non-zero, not on the net. A charge of 100
            ' against a deduction of 100 gives OTAMT = 0 but OTEXPN = "Y"; only when all twelve
            ' amounts are 0 does it become "N".
            If Rs2.Fields("OTPNA1").Value <> 0 Or Rs2.Fields("OTPNA2").Value <> 0 Or
            Rs2.Fields("OTPNA3").Value <> 0 Or Rs2.Fields("OTPNA4").Value <> 0 Or
            Rs2.Fields("OTPNA5").Value <> 0 Or Rs2.Fields("OTPNA6").Value <> 0 Or
            Rs2.Fields("OTDEA1").Value <> 0 Or Rs2.Fields("OTDEA2").Value <> 0 Or
            Rs2.Fields("OTDEA3").Value <> 0 Or Rs2.Fields("OTDEA4").Value <> 0 Or
            Rs2.Fields("OTDEA5").Value <> 0 Or Rs2.Fields("OTDEA6").Value <> 0 Then
                OTEXPN = "Y"
            Else
                OTEXPN = "N"
            End If

        End If


        ' The remark section runs for every PRTFORM value. SHMK1-SHMK6 are stored trimmed, and
        ' whitespace-only input becomes "".
        If Not Trim(Text129.Text) = "" Then
            Rs2.Fields("SHMK1").Value = Trim(Text129.Text)
        Else
            Rs2.Fields("SHMK1").Value = ""
        End If
        If Not Trim(Text130.Text) = "" Then
            Rs2.Fields("SHMK2").Value = Trim(Text130.Text)
        Else
            Rs2.Fields("SHMK2").Value = ""
        End If
        If Not Trim(Text131.Text) = "" Then
            Rs2.Fields("SHMK3").Value = Trim(Text131.Text)
        Else
            Rs2.Fields("SHMK3").Value = ""
        End If
        If Not Trim(Text132.Text) = "" Then
            Rs2.Fields("SHMK4").Value = Trim(Text132.Text)
        Else
            Rs2.Fields("SHMK4").Value = ""
        End If
        If Not Trim(Text133.Text) = "" Then
            Rs2.Fields("SHMK5").Value = Trim(Text133.Text)
        Else
            Rs2.Fields("SHMK5").Value = ""
        End If
        If Not Trim(Text134.Text) = "" Then
            Rs2.Fields("SHMK6").Value = Trim(Text134.Text)
        Else
            Rs2.Fields("SHMK6").Value = ""
        End If
        ' From SHMK7 on, non-blank text is stored as typed, keeping leading and trailing spaces;
        ' only all-whitespace input becomes "". SDMK and OLN below follow this same as-typed rule.
        If Not Trim(Text135.Text) = "" Then
            Rs2.Fields("SHMK7").Value = Text135.Text
        Else
            Rs2.Fields("SHMK7").Value = ""
        End If
        If Not Trim(Text136.Text) = "" Then
            Rs2.Fields("SHMK8").Value = Text136.Text
        Else
            Rs2.Fields("SHMK8").Value = ""
        End If
        If Not Trim(Text137.Text) = "" Then
            Rs2.Fields("SHMK9").Value = Text137.Text
        Else
            Rs2.Fields("SHMK9").Value = ""
        End If
        If Not Trim(Text138.Text) = "" Then
            Rs2.Fields("SHMK10").Value = Text138.Text
        Else
            Rs2.Fields("SHMK10").Value = ""
        End If


        ' SDMK1-SDMK10 come from Text139-Text148 in order, so SDMKn reads Text(n+138).
        If Not Trim(Text139.Text) = "" Then
            Rs2.Fields("SDMK1").Value = Text139.Text
        Else
            Rs2.Fields("SDMK1").Value = ""
        End If

        If Not Trim(Text140.Text) = "" Then
            Rs2.Fields("SDMK2").Value = Text140.Text
        Else
            Rs2.Fields("SDMK2").Value = ""
        End If

        If Not Trim(Text141.Text) = "" Then
            Rs2.Fields("SDMK3").Value = Text141.Text
        Else
            Rs2.Fields("SDMK3").Value = ""
        End If

        If Not Trim(Text142.Text) = "" Then
            Rs2.Fields("SDMK4").Value = Text142.Text
        Else
            Rs2.Fields("SDMK4").Value = ""
        End If

        If Not Trim(Text143.Text) = "" Then
            Rs2.Fields("SDMK5").Value = Text143.Text
        Else
            Rs2.Fields("SDMK5").Value = ""
        End If

        If Not Trim(Text144.Text) = "" Then
            Rs2.Fields("SDMK6").Value = Text144.Text
        Else
            Rs2.Fields("SDMK6").Value = ""
        End If

        If Not Trim(Text145.Text) = "" Then
            Rs2.Fields("SDMK7").Value = Text145.Text
        Else
            Rs2.Fields("SDMK7").Value = ""
        End If

        If Not Trim(Text146.Text) = "" Then
            Rs2.Fields("SDMK8").Value = Text146.Text
        Else
            Rs2.Fields("SDMK8").Value = ""
        End If

        If Not Trim(Text147.Text) = "" Then
            Rs2.Fields("SDMK9").Value = Text147.Text
        Else
            Rs2.Fields("SDMK9").Value = ""
        End If

        If Not Trim(Text148.Text) = "" Then
            Rs2.Fields("SDMK10").Value = Text148.Text
        Else
            Rs2.Fields("SDMK10").Value = ""
        End If

        ' OLN11-OLN50 keep a fixed offset from their boxes: OLNn reads Text(n+138). For example,
        ' OLN11 comes from Text149, OLN30 from Text168 and OLN50 from Text188, so adding or
        ' removing a box shifts every pairing after it.
        If Not Trim(Text149.Text) = "" Then
            Rs2.Fields("OLN11").Value = Text149.Text
        Else
            Rs2.Fields("OLN11").Value = ""
        End If

        If Not Trim(Text150.Text) = "" Then
            Rs2.Fields("OLN12").Value = Text150.Text
        Else
            Rs2.Fields("OLN12").Value = ""
        End If

        If Not Trim(Text151.Text) = "" Then
            Rs2.Fields("OLN13").Value = Text151.Text
        Else
            Rs2.Fields("OLN13").Value = ""
        End If

        If Not Trim(Text152.Text) = "" Then
            Rs2.Fields("OLN14").Value = Text152.Text
        Else
            Rs2.Fields("OLN14").Value = ""
        End If

        If Not Trim(Text153.Text) = "" Then
            Rs2.Fields("OLN15").Value = Text153.Text
        Else
            Rs2.Fields("OLN15").Value = ""
        End If

        If Not Trim(Text154.Text) = "" Then
            Rs2.Fields("OLN16").Value = Text154.Text
        Else
            Rs2.Fields("OLN16").Value = ""
        End If

        If Not Trim(Text155.Text) = "" Then
            Rs2.Fields("OLN17").Value = Text155.Text
        Else
            Rs2.Fields("OLN17").Value = ""
        End If

        If Not Trim(Text156.Text) = "" Then
            Rs2.Fields("OLN18").Value = Text156.Text
        Else
            Rs2.Fields("OLN18").Value = ""
        End If

        If Not Trim(Text157.Text) = "" Then
            Rs2.Fields("OLN19").Value = Text157.Text
        Else
            Rs2.Fields("OLN19").Value = ""
        End If

        If Not Trim(Text158.Text) = "" Then
            Rs2.Fields("OLN20").Value = Text158.Text
        Else
            Rs2.Fields("OLN20").Value = ""
        End If

        If Not Trim(Text159.Text) = "" Then
            Rs2.Fields("OLN21").Value = Text159.Text
        Else
            Rs2.Fields("OLN21").Value = ""
        End If

        If Not Trim(Text160.Text) = "" Then
            Rs2.Fields("OLN22").Value = Text160.Text
        Else
            Rs2.Fields("OLN22").Value = ""
        End If

        If Not Trim(Text161.Text) = "" Then
            Rs2.Fields("OLN23").Value = Text161.Text
        Else
            Rs2.Fields("OLN23").Value = ""
        End If

        If Not Trim(Text162.Text) = "" Then
            Rs2.Fields("OLN24").Value = Text162.Text
        Else
            Rs2.Fields("OLN24").Value = ""
        End If

        If Not Trim(Text163.Text) = "" Then
            Rs2.Fields("OLN25").Value = Text163.Text
        Else
            Rs2.Fields("OLN25").Value = ""
        End If

        If Not Trim(Text164.Text) = "" Then
            Rs2.Fields("OLN26").Value = Text164.Text
        Else
            Rs2.Fields("OLN26").Value = ""
        End If

        If Not Trim(Text165.Text) = "" Then
            Rs2.Fields("OLN27").Value = Text165.Text
        Else
            Rs2.Fields("OLN27").Value = ""
        End If

        If Not Trim(Text166.Text) = "" Then
            Rs2.Fields("OLN28").Value = Text166.Text
        Else
            Rs2.Fields("OLN28").Value = ""
        End If

        If Not Trim(Text167.Text) = "" Then
            Rs2.Fields("OLN29").Value = Text167.Text
        Else
            Rs2.Fields("OLN29").Value = ""
        End If

        If Not Trim(Text168.Text) = "" Then
            Rs2.Fields("OLN30").Value = Text168.Text
        Else
            Rs2.Fields("OLN30").Value = ""
        End If


        ' The offset carries on unchanged through the second group, with Text169 filling OLN31.
        If Not Trim(Text169.Text) = "" Then
            Rs2.Fields("OLN31").Value = Text169.Text
        Else
            Rs2.Fields("OLN31").Value = ""
        End If

        If Not Trim(Text170.Text) = "" Then
            Rs2.Fields("OLN32").Value = Text170.Text
        Else
            Rs2.Fields("OLN32").Value = ""
        End If

        If Not Trim(Text171.Text) = "" Then
            Rs2.Fields("OLN33").Value = Text171.Text
        Else
            Rs2.Fields("OLN33").Value = ""
        End If

        If Not Trim(Text172.Text) = "" Then
            Rs2.Fields("OLN34").Value = Text172.Text
        Else
            Rs2.Fields("OLN34").Value = ""
        End If

        If Not Trim(Text173.Text) = "" Then
            Rs2.Fields("OLN35").Value = Text173.Text
        Else
            Rs2.Fields("OLN35").Value = ""
        End If

        If Not Trim(Text174.Text) = "" Then
            Rs2.Fields("OLN36").Value = Text174.Text
        Else
            Rs2.Fields("OLN36").Value = ""
        End If

        If Not Trim(Text175.Text) = "" Then
            Rs2.Fields("OLN37").Value = Text175.Text
        Else
            Rs2.Fields("OLN37").Value = ""
        End If

        If Not Trim(Text176.Text) = "" Then
            Rs2.Fields("OLN38").Value = Text176.Text
        Else
            Rs2.Fields("OLN38").Value = ""
        End If

        If Not Trim(Text177.Text) = "" Then
            Rs2.Fields("OLN39").Value = Text177.Text
        Else
            Rs2.Fields("OLN39").Value = ""
        End If

        If Not Trim(Text178.Text) = "" Then
            Rs2.Fields("OLN40").Value = Text178.Text
        Else
            Rs2.Fields("OLN40").Value = ""
        End If

        ' OLN41-OLN50 come from Text179-Text188, ending the run of forty OLN fields.
        If Not Trim(Text179.Text) = "" Then
            Rs2.Fields("OLN41").Value = Text179.Text
        Else
            Rs2.Fields("OLN41").Value = ""
        End If

        If Not Trim(Text180.Text) = "" Then
            Rs2.Fields("OLN42").Value = Text180.Text
        Else
            Rs2.Fields("OLN42").Value = ""
        End If

        If Not Trim(Text181.Text) = "" Then
            Rs2.Fields("OLN43").Value = Text181.Text
        Else
            Rs2.Fields("OLN43").Value = ""
        End If

        If Not Trim(Text182.Text) = "" Then
            Rs2.Fields("OLN44").Value = Text182.Text
        Else
            Rs2.Fields("OLN44").Value = ""
        End If

        If Not Trim(Text183.Text) = "" Then
            Rs2.Fields("OLN45").Value = Text183.Text
        Else
            Rs2.Fields("OLN45").Value = ""
        End If

        If Not Trim(Text184.Text) = "" Then
            Rs2.Fields("OLN46").Value = Text184.Text
        Else
            Rs2.Fields("OLN46").Value = ""
        End If

        If Not Trim(Text185.Text) = "" Then
            Rs2.Fields("OLN47").Value = Text185.Text
        Else
            Rs2.Fields("OLN47").Value = ""
        End If

        If Not Trim(Text186.Text) = "" Then
            Rs2.Fields("OLN48").Value = Text186.Text
        Else
            Rs2.Fields("OLN48").Value = ""
        End If

        If Not Trim(Text187.Text) = "" Then
            Rs2.Fields("OLN49").Value = Text187.Text
        Else
            Rs2.Fields("OLN49").Value = ""
        End If

        If Not Trim(Text188.Text) = "" Then
            Rs2.Fields("OLN50").Value = Text188.Text
        Else
            Rs2.Fields("OLN50").Value = ""
        End If

        ' Commits the SHMK, SDMK and OLN fields. The terms and charge lines were already committed
        ' by the first Update, so only the remark changes are pending here.
        Rs2.Update()


        ' Unless GoVer is exactly LOCAL or AZURE, Rs2 and Conn2 are closed and RsOp2 is set to
        ' "N". For those two values both stay open and RsOp2 is left as it was. The close has to
        ' come after every Rs2 read and both Update calls above.
        If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        Else

        End If

        ' Runs for every GoVer value, and outside LOCAL and AZURE it is reached only after Rs2 and
        ' Conn2 have been closed.
        OurNameChk()

    End Sub

End Class
