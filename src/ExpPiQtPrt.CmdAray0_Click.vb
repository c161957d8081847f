' Saves the form's edited text into the current row of the ADODB recordset Rs2 when the CmdAray0
' button is clicked, then refreshes some of the same text boxes from the saved row. The handler
' first writes the five TERM fields. Then, only for six print modes held in PRTFORM, it writes six
' OTPN text and amount pairs and six OTDE pairs, and commits everything with one Update. Next it
' reads those OT fields back to repad the boxes, and derives the net total OTAMT and the flag
' OTEXPN. The SHMK, SDMK and OLN11 to OLN50 fields are written and committed by a second Update,
' after which the connection may be closed and OurNameChk runs last.
Imports ADODB

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text boxes map to fields by position: Text10 to Text14 feed TERM1 to TERM5, Text15 to
    ''' Text128 cover the OTPN and OTDE groups, and Text129 to Text188 feed SHMK1 to SHMK10, SDMK1
    ''' to SDMK10 and OLN11 to OLN50. Rs2 must already be positioned on the row to edit, since every
    ''' assignment and both Update calls act on its current record.
    ''' </summary>
    Private Sub CmdAray0_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray0.Click
        ' ControlHide runs before any field is read or written, so it has already taken effect
        ' even if a later conversion or Update raises an error.
        Call ControlHide()
        ' TERM1 to TERM5 are written straight from the boxes with no trimming or blank check, so a
        ' box holding only spaces is stored as those spaces.
        Rs2.Fields("TERM1").Value = Text10.Text
        Rs2.Fields("TERM2").Value = Text11.Text
        Rs2.Fields("TERM3").Value = Text12.Text
        Rs2.Fields("TERM4").Value = Text13.Text
        Rs2.Fields("TERM5").Value = Text14.Text

        ' MRMK1 to MRMK5 keep the same term text as class-level values independent of Rs2, so they
        ' remain set after Rs2 is closed further down.
        MRMK1 = Text10.Text
        MRMK2 = Text11.Text
        MRMK3 = Text12.Text
        MRMK4 = Text13.Text
        MRMK5 = Text14.Text

        ' The same six PRTFORM values gate both this write block and the read-back block after the
        ' first Update. For any other mode the OT fields are left untouched, and OTAMT and OTEXPN
        ' keep whatever values they had before this click. Adding a mode means changing both
        ' conditions alike.
        If PRTFORM = "PIPRNT" Or PRTFORM = "PIEXCEL" Or
           PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or
           PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIMAIL" Then
            ' OTPN1 to OTPN6 take the box text as it stands, blank or not, unlike the amount boxes
            ' below, which are converted to numbers.
            Rs2.Fields("OTPN1").Value = Text15.Text
            Rs2.Fields("OTPN2").Value = Text16.Text
            Rs2.Fields("OTPN3").Value = Text17.Text
            Rs2.Fields("OTPN4").Value = Text18.Text
            Rs2.Fields("OTPN5").Value = Text19.Text
            Rs2.Fields("OTPN6").Value = Text110.Text
            ' An amount box that is empty or only spaces stores 0. Otherwise CDbl converts the
            ' text using the current culture, so non-numeric text raises an InvalidCastException
            ' before Update runs, leaving the pending edits uncommitted.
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
            ' OTDE text and amounts follow the same rules as the OTPN group: text is copied
            ' unchanged and a blank amount becomes 0.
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

        ' This first Update commits TERM and, in the listed modes, the OT fields before they are
        ' read back, so the values redisplayed below come from the saved row rather than from the
        ' raw box text.
        Rs2.Update()

        ' For the same six modes, the boxes are rewritten from Rs2 in a padded or formatted form,
        ' replacing what the user typed.
        If PRTFORM = "PIPRNT" Or PRTFORM = "PIEXCEL" Or
       PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or
       PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIMAIL" Then

            ' Each text field is padded with trailing spaces to a fixed width of 55 characters;
            ' for example "FREIGHT" (7 characters) gets Space(48), and a blank value becomes 55
            ' spaces. The padding assumes stored text is at most 55 characters, since Space raises
            ' an ArgumentException for a negative count.
            If Trim(Rs2.Fields("OTPN1").Value) <> "" Then
                Text15.Text = Rs2.Fields("OTPN1").Value & Space(55 - Len(Rs2.Fields("OTPN1").Value))
            Else
                Text15.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN2").Value) <> "" Then
                Text16.Text = Rs2.Fields("OTPN2").Value & Space(55 - Len(Rs2.Fields("OTPN2").Value))
            Else
                Text16.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN3").Value) <> "" Then
                Text17.Text = Rs2.Fields("OTPN3").Value & Space(55 - Len(Rs2.Fields("OTPN3").Value))
            Else
                Text17.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN4").Value) <> "" Then
                Text18.Text = Rs2.Fields("OTPN4").Value & Space(55 - Len(Rs2.Fields("OTPN4").Value))
            Else
                Text18.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN5").Value) <> "" Then
                Text19.Text = Rs2.Fields("OTPN5").Value & Space(55 - Len(Rs2.Fields("OTPN5").Value))
            Else
                Text19.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTPN6").Value) <> "" Then
                Text110.Text = Rs2.Fields("OTPN6").Value & Space(55 - Len(Rs2.Fields("OTPN6").Value))
            Else
                Text110.Text = Space(55)
            End If
            ' A nonzero amount is shown with group separators and two decimals, for example 1234.5
            ' becomes "1,234.50". Zero is shown as 9 spaces, the width of a five-digit amount such
            ' as "99,999.99", so an empty amount takes the same width as a typical filled one.
            If Rs2.Fields("OTPNA1").Value <> 0 Then
                Text111.Text = Format(Rs2.Fields("OTPNA1").Value, "##,##0.00")
            Else
                Text111.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA2").Value <> 0 Then
                Text112.Text = Format(Rs2.Fields("OTPNA2").Value, "##,##0.00")
            Else
                Text112.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA3").Value <> 0 Then
                Text113.Text = Format(Rs2.Fields("OTPNA3").Value, "##,##0.00")
            Else
                Text113.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA4").Value <> 0 Then
                Text114.Text = Format(Rs2.Fields("OTPNA4").Value, "##,##0.00")
            Else
                Text114.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA5").Value <> 0 Then
                Text115.Text = Format(Rs2.Fields("OTPNA5").Value, "##,##0.00")
            Else
                Text115.Text = Space(9)
            End If
            If Rs2.Fields("OTPNA6").Value <> 0 Then
                Text116.Text = Format(Rs2.Fields("OTPNA6").Value, "##,##0.00")
            Else
                Text116.Text = Space(9)
            End If

            ' OTDE text fields get the same 55-character padding as the OTPN group, with the same
            ' length assumption.
            If Trim(Rs2.Fields("OTDE1").Value) <> "" Then
                Text117.Text = Rs2.Fields("OTDE1").Value & Space(55 - Len(Rs2.Fields("OTDE1").Value))
            Else
                Text117.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE2").Value) <> "" Then
                Text118.Text = Rs2.Fields("OTDE2").Value & Space(55 - Len(Rs2.Fields("OTDE2").Value))
            Else
                Text118.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE3").Value) <> "" Then
                Text119.Text = Rs2.Fields("OTDE3").Value & Space(55 - Len(Rs2.Fields("OTDE3").Value))
            Else
                Text119.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE4").Value) <> "" Then
                Text120.Text = Rs2.Fields("OTDE4").Value & Space(55 - Len(Rs2.Fields("OTDE4").Value))
            Else
                Text120.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE5").Value) <> "" Then
                Text121.Text = Rs2.Fields("OTDE5").Value & Space(55 - Len(Rs2.Fields("OTDE5").Value))
            Else
                Text121.Text = Space(55)
            End If
            If Trim(Rs2.Fields("OTDE6").Value) <> "" Then
                Text122.Text = Rs2.Fields("OTDE6").Value & Space(55 - Len(Rs2.Fields("OTDE6").Value))
            Else
                Text122.Text = Space(55)
            End If

            ' OTDE amounts use the same rule as the OTPNA amounts: formatted when nonzero, 9
            ' spaces when zero.
            If Rs2.Fields("OTDEA1").Value <> 0 Then
                Text123.Text = Format(Rs2.Fields("OTDEA1").Value, "##,##0.00")
            Else
                Text123.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA2").Value <> 0 Then
                Text124.Text = Format(Rs2.Fields("OTDEA2").Value, "##,##0.00")
            Else
                Text124.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA3").Value <> 0 Then
                Text125.Text = Format(Rs2.Fields("OTDEA3").Value, "##,##0.00")
            Else
                Text125.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA4").Value <> 0 Then
                Text126.Text = Format(Rs2.Fields("OTDEA4").Value, "##,##0.00")
            Else
                Text126.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA5").Value <> 0 Then
                Text127.Text = Format(Rs2.Fields("OTDEA5").Value, "##,##0.00")
            Else
                Text127.Text = Space(9)
            End If
            If Rs2.Fields("OTDEA6").Value <> 0 Then
                Text128.Text = Format(Rs2.Fields("OTDEA6").Value, "##,##0.00")
            Else
                Text128.Text = Space(9)
            End If

            ' OTAMT is the sum of the six OTPNA amounts minus the six OTDEA amounts, taken from
            ' the saved fields, where blanks were already stored as 0. Example: OTPNA1 = 100,
            ' OTPNA2 = 50 and OTDEA1 = 30, all others 0, give 100 + 50 - 30 = 120.
            OTAMT = Rs2.Fields("OTPNA1").Value + Rs2.Fields("OTPNA2").Value + Rs2.Fields("OTPNA3").Value +
                Rs2.Fields("OTPNA4").Value + Rs2.Fields("OTPNA5").Value + Rs2.Fields("OTPNA6").Value -
                Rs2.Fields("OTDEA1").Value - Rs2.Fields("OTDEA2").Value - Rs2.Fields("OTDEA3").Value -
                Rs2.Fields("OTDEA4").Value - Rs2.Fields("OTDEA5").Value - Rs2.Fields("OTDEA6").Value


            ' OTEXPN is "Y" when any one of the twelve amounts is nonzero, even if they cancel
            ' out. For example, OTPNA1 = 30 with OTDEA1 = 30 gives OTAMT = 0 but still OTEXPN =
            ' "Y"; only all twelve at zero give "N".
            If Rs2.Fields("OTPNA1").Value <> 0 Or Rs2.Fields("OTPNA2").Value <> 0 Or
                   Rs2.Fields("OTPNA3").Value <> 0 Or
                   Rs2.Fields("OTPNA4").Value <> 0 Or Rs2.Fields("OTPNA5").Value <> 0 Or
                   Rs2.Fields("OTPNA6").Value <> 0 Or Rs2.Fields("OTDEA1").Value <> 0 Or
                   Rs2.Fields("OTDEA2").Value <> 0 Or Rs2.Fields("OTDEA3").Value <> 0 Or
                   Rs2.Fields("OTDEA4").Value <> 0 Or Rs2.Fields("OTDEA5").Value <> 0 Or
                   Rs2.Fields("OTDEA6").Value <> 0 Then
                OTEXPN = "Y"
            Else
                OTEXPN = "N"
            End If
        End If

        ' SHMK1 to SHMK6 store the trimmed box text, so leading and trailing spaces are dropped,
        ' and a box holding only spaces stores an empty string.
        If Trim(Text129.Text) <> "" Then
            Rs2.Fields("SHMK1").Value = Trim(Text129.Text)
        Else
            Rs2.Fields("SHMK1").Value = ""
        End If

        If Trim(Text130.Text) <> "" Then
            Rs2.Fields("SHMK2").Value = Trim(Text130.Text)
        Else
            Rs2.Fields("SHMK2").Value = ""
        End If

        If Trim(Text131.Text) <> "" Then
            Rs2.Fields("SHMK3").Value = Trim(Text131.Text)
        Else
            Rs2.Fields("SHMK3").Value = ""
        End If

        If Trim(Text132.Text) <> "" Then
            Rs2.Fields("SHMK4").Value = Trim(Text132.Text)
        Else
            Rs2.Fields("SHMK4").Value = ""
        End If

        If Trim(Text133.Text) <> "" Then
            Rs2.Fields("SHMK5").Value = Trim(Text133.Text)
        Else
            Rs2.Fields("SHMK5").Value = ""
        End If

        If Trim(Text134.Text) <> "" Then
            Rs2.Fields("SHMK6").Value = Trim(Text134.Text)
        Else
            Rs2.Fields("SHMK6").Value = ""
        End If

        ' From SHMK7 on, as with every SDMK and OLN field below, nonblank text is stored exactly
        ' as typed, keeping its surrounding spaces; only text made entirely of whitespace is
        ' replaced by an empty string.
        If Trim(Text135.Text) <> "" Then
            Rs2.Fields("SHMK7").Value = Text135.Text
        Else
            Rs2.Fields("SHMK7").Value = ""
        End If

        If Trim(Text136.Text) <> "" Then
            Rs2.Fields("SHMK8").Value = Text136.Text
        Else
            Rs2.Fields("SHMK8").Value = ""
        End If

        If Trim(Text137.Text) <> "" Then
            Rs2.Fields("SHMK9").Value = Text137.Text
        Else
            Rs2.Fields("SHMK9").Value = ""
        End If

        If Trim(Text138.Text) <> "" Then
            Rs2.Fields("SHMK10").Value = Text138.Text
        Else
            Rs2.Fields("SHMK10").Value = ""
        End If

        ' Text139 to Text148 map one to one onto SDMK1 to SDMK10 in order.
        If Trim(Text139.Text) <> "" Then
            Rs2.Fields("SDMK1").Value = Text139.Text
        Else
            Rs2.Fields("SDMK1").Value = ""
        End If

        If Trim(Text140.Text) <> "" Then
            Rs2.Fields("SDMK2").Value = Text140.Text
        Else
            Rs2.Fields("SDMK2").Value = ""
        End If

        If Trim(Text141.Text) <> "" Then
            Rs2.Fields("SDMK3").Value = Text141.Text
        Else
            Rs2.Fields("SDMK3").Value = ""
        End If

        If Trim(Text142.Text) <> "" Then
            Rs2.Fields("SDMK4").Value = Text142.Text
        Else
            Rs2.Fields("SDMK4").Value = ""
        End If

        If Trim(Text143.Text) <> "" Then
            Rs2.Fields("SDMK5").Value = Text143.Text
        Else
            Rs2.Fields("SDMK5").Value = ""
        End If

        If Trim(Text144.Text) <> "" Then
            Rs2.Fields("SDMK6").Value = Text144.Text
        Else
            Rs2.Fields("SDMK6").Value = ""
        End If

        If Trim(Text145.Text) <> "" Then
            Rs2.Fields("SDMK7").Value = Text145.Text
        Else
            Rs2.Fields("SDMK7").Value = ""
        End If

        If Trim(Text146.Text) <> "" Then
            Rs2.Fields("SDMK8").Value = Text146.Text
        Else
            Rs2.Fields("SDMK8").Value = ""
        End If

        If Trim(Text147.Text) <> "" Then
            Rs2.Fields("SDMK9").Value = Text147.Text
        Else
            Rs2.Fields("SDMK9").Value = ""
        End If

        If Trim(Text148.Text) <> "" Then
            Rs2.Fields("SDMK10").Value = Text148.Text
        Else
            Rs2.Fields("SDMK10").Value = ""
        End If

        ' Text149 to Text188 map onto OLN11 to OLN50, so each box number minus 138 gives the field
        ' number; for example Text160 feeds OLN22 and Text188 feeds OLN50.
        If Trim(Text149.Text) <> "" Then
            Rs2.Fields("OLN11").Value = Text149.Text
        Else
            Rs2.Fields("OLN11").Value = ""
        End If

        If Trim(Text150.Text) <> "" Then
            Rs2.Fields("OLN12").Value = Text150.Text
        Else
            Rs2.Fields("OLN12").Value = ""
        End If

        If Trim(Text151.Text) <> "" Then
            Rs2.Fields("OLN13").Value = Text151.Text
        Else
            Rs2.Fields("OLN13").Value = ""
        End If

        If Trim(Text152.Text) <> "" Then
            Rs2.Fields("OLN14").Value = Text152.Text
        Else
            Rs2.Fields("OLN14").Value = ""
        End If

        If Trim(Text153.Text) <> "" Then
            Rs2.Fields("OLN15").Value = Text153.Text
        Else
            Rs2.Fields("OLN15").Value = ""
        End If

        If Trim(Text154.Text) <> "" Then
            Rs2.Fields("OLN16").Value = Text154.Text
        Else
            Rs2.Fields("OLN16").Value = ""
        End If

        If Trim(Text155.Text) <> "" Then
            Rs2.Fields("OLN17").Value = Text155.Text
        Else
            Rs2.Fields("OLN17").Value = ""
        End If

        If Trim(Text156.Text) <> "" Then
            Rs2.Fields("OLN18").Value = Text156.Text
        Else
            Rs2.Fields("OLN18").Value = ""
        End If

        If Trim(Text157.Text) <> "" Then
            Rs2.Fields("OLN19").Value = Text157.Text
        Else
            Rs2.Fields("OLN19").Value = ""
        End If

        If Trim(Text158.Text) <> "" Then
            Rs2.Fields("OLN20").Value = Text158.Text
        Else
            Rs2.Fields("OLN20").Value = ""
        End If

        If Trim(Text159.Text) <> "" Then
            Rs2.Fields("OLN21").Value = Text159.Text
        Else
            Rs2.Fields("OLN21").Value = ""
        End If

        If Trim(Text160.Text) <> "" Then
            Rs2.Fields("OLN22").Value = Text160.Text
        Else
            Rs2.Fields("OLN22").Value = ""
        End If

        If Trim(Text161.Text) <> "" Then
            Rs2.Fields("OLN23").Value = Text161.Text
        Else
            Rs2.Fields("OLN23").Value = ""
        End If

        If Trim(Text162.Text) <> "" Then
            Rs2.Fields("OLN24").Value = Text162.Text
        Else
            Rs2.Fields("OLN24").Value = ""
        End If

        If Trim(Text163.Text) <> "" Then
            Rs2.Fields("OLN25").Value = Text163.Text
        Else
            Rs2.Fields("OLN25").Value = ""
        End If

        If Trim(Text164.Text) <> "" Then
            Rs2.Fields("OLN26").Value = Text164.Text
        Else
            Rs2.Fields("OLN26").Value = ""
        End If

        If Trim(Text165.Text) <> "" Then
            Rs2.Fields("OLN27").Value = Text165.Text
        Else
            Rs2.Fields("OLN27").Value = ""
        End If

        If Trim(Text166.Text) <> "" Then
            Rs2.Fields("OLN28").Value = Text166.Text
        Else
            Rs2.Fields("OLN28").Value = ""
        End If

        If Trim(Text167.Text) <> "" Then
            Rs2.Fields("OLN29").Value = Text167.Text
        Else
            Rs2.Fields("OLN29").Value = ""
        End If

        If Trim(Text168.Text) <> "" Then
            Rs2.Fields("OLN30").Value = Text168.Text
        Else
            Rs2.Fields("OLN30").Value = ""
        End If

        If Trim(Text169.Text) <> "" Then
            Rs2.Fields("OLN31").Value = Text169.Text
        Else
            Rs2.Fields("OLN31").Value = ""
        End If

        If Trim(Text170.Text) <> "" Then
            Rs2.Fields("OLN32").Value = Text170.Text
        Else
            Rs2.Fields("OLN32").Value = ""
        End If

        If Trim(Text171.Text) <> "" Then
            Rs2.Fields("OLN33").Value = Text171.Text
        Else
            Rs2.Fields("OLN33").Value = ""
        End If

        If Trim(Text172.Text) <> "" Then
            Rs2.Fields("OLN34").Value = Text172.Text
        Else
            Rs2.Fields("OLN34").Value = ""
        End If

        If Trim(Text173.Text) <> "" Then
            Rs2.Fields("OLN35").Value = Text173.Text
        Else
            Rs2.Fields("OLN35").Value = ""
        End If

        If Trim(Text174.Text) <> "" Then
            Rs2.Fields("OLN36").Value = Text174.Text
        Else
            Rs2.Fields("OLN36").Value = ""
        End If

        If Trim(Text175.Text) <> "" Then
            Rs2.Fields("OLN37").Value = Text175.Text
        Else
            Rs2.Fields("OLN37").Value = ""
        End If

        If Trim(Text176.Text) <> "" Then
            Rs2.Fields("OLN38").Value = Text176.Text
        Else
            Rs2.Fields("OLN38").Value = ""
        End If

        If Trim(Text177.Text) <> "" Then
            Rs2.Fields("OLN39").Value = Text177.Text
        Else
            Rs2.Fields("OLN39").Value = ""
        End If

        If Trim(Text178.Text) <> "" Then
            Rs2.Fields("OLN40").Value = Text178.Text
        Else
            Rs2.Fields("OLN40").Value = ""
        End If

        If Trim(Text179.Text) <> "" Then
            Rs2.Fields("OLN41").Value = Text179.Text
        Else
            Rs2.Fields("OLN41").Value = ""
        End If

        If Trim(Text180.Text) <> "" Then
            Rs2.Fields("OLN42").Value = Text180.Text
        Else
            Rs2.Fields("OLN42").Value = ""
        End If

        If Trim(Text181.Text) <> "" Then
            Rs2.Fields("OLN43").Value = Text181.Text
        Else
            Rs2.Fields("OLN43").Value = ""
        End If

        If Trim(Text182.Text) <> "" Then
            Rs2.Fields("OLN44").Value = Text182.Text
        Else
            Rs2.Fields("OLN44").Value = ""
        End If

        If Trim(Text183.Text) <> "" Then
            Rs2.Fields("OLN45").Value = Text183.Text
        Else
            Rs2.Fields("OLN45").Value = ""
        End If

        If Trim(Text184.Text) <> "" Then
            Rs2.Fields("OLN46").Value = Text184.Text
        Else
            Rs2.Fields("OLN46").Value = ""
        End If

        If Trim(Text185.Text) <> "" Then
            Rs2.Fields("OLN47").Value = Text185.Text
        Else
            Rs2.Fields("OLN47").Value = ""
        End If

        If Trim(Text186.Text) <> "" Then
            Rs2.Fields("OLN48").Value = Text186.Text
        Else
            Rs2.Fields("OLN48").Value = ""
        End If

        If Trim(Text187.Text) <> "" Then
            Rs2.Fields("OLN49").Value = Text187.Text
        Else
            Rs2.Fields("OLN49").Value = ""
        End If

        If Trim(Text188.Text) <> "" Then
            Rs2.Fields("OLN50").Value = Text188.Text
        Else
            Rs2.Fields("OLN50").Value = ""
        End If

        ' The second Update commits the SHMK, SDMK and OLN fields. It has to come before the close
        ' below, because once Rs2 is closed its fields can no longer be written or saved.
        Rs2.Update()

        ' Rs2 and Conn2 are closed, and RsOp2 is set to "N", only when GoVer is neither "LOCAL"
        ' nor "AZURE". In those two modes the recordset and connection stay open after the click.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        Else
        End If

        ' OurNameChk runs last in every mode, after the row is saved. In modes other than LOCAL
        ' and AZURE it also runs after Rs2 and Conn2 have been closed.
        Call OurNameChk()
    End Sub  'Form//CmdAray0.Click

End Class
