' Copies a block of numbered text boxes on the OldOrigin form into an open ADODB recordset when
' CmdAray0 is clicked, and picks the field layout from ExpTableStru.PRTFORM. For JALRINEX, XLSCBC
' and the three ORIGE forms, the values go into Rs2. That recordset is saved, the totals OTAMT and
' OTEXPN are worked out from it, and then Rs2 and Conn2 are closed before OurNameChk runs. For
' SO/CMBSO and INSU/CMBINSU, the values go into Rs20, which is saved and left open before SoDataP
' or InsDataP runs. The handler opens nothing itself, so the recordset for the active layout must
' already be open on the record being edited. The same text box feeds a different field in each
' layout.
Imports ADODB

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three separate If blocks test PRTFORM against disjoint sets of values, so at most one block
    ''' runs per click. A PRTFORM outside the nine listed values writes nothing, saves nothing and
    ''' calls no follow-up routine. Every field a block touches is overwritten from the current text
    ''' boxes, so the record ends up holding what the form shows, not a merge with earlier contents.
    ''' </summary>
    Private Sub CmdAray0_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray0.Click
        ' These five forms share the Rs2 field layout for marks, descriptions and the OLN lines.
        ' They split further down into the JALRINEX/XLSCBC set and the ORIGE set, because from
        ' Text823 onward the same boxes feed different fields.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
            ' LIDMK is set to "*" on every save through this layout, whatever the text boxes
            ' contain.
            Rs2.Fields("LIDMK").Value = "*"
            '--------------------------
            If Trim(Text80.Text) <> "" Then
                ' SHMK1 to SHMK6 are stored trimmed. For example, "  ABC " typed in Text80 is
                ' saved as "ABC".
                Rs2.Fields("SHMK1").Value = Trim(Text80.Text)
            Else
                ' A blank or whitespace-only box stores an empty string rather than leaving the
                ' field alone, so clearing a box on the form clears the saved field on the next
                ' click.
                Rs2.Fields("SHMK1").Value = ""
            End If

            '-----------------
            If Trim(Text81.Text) <> "" Then
                Rs2.Fields("SHMK2").Value = Trim(Text81.Text)
            Else
                Rs2.Fields("SHMK2").Value = ""
            End If
            '-----------------
            If Trim(Text82.Text) <> "" Then
                Rs2.Fields("SHMK3").Value = Trim(Text82.Text)
            Else
                Rs2.Fields("SHMK3").Value = ""
            End If
            '-----------------
            If Trim(Text83.Text) <> "" Then
                Rs2.Fields("SHMK4").Value = Trim(Text83.Text)
            Else
                Rs2.Fields("SHMK4").Value = ""
            End If
            '-----------------
            If Trim(Text84.Text) <> "" Then
                Rs2.Fields("SHMK5").Value = Trim(Text84.Text)
            Else
                Rs2.Fields("SHMK5").Value = ""
            End If
            '-----------------
            If Trim(Text85.Text) <> "" Then
                Rs2.Fields("SHMK6").Value = Trim(Text85.Text)
            Else
                Rs2.Fields("SHMK6").Value = ""
            End If
            '-----------------
            If Trim(Text86.Text) <> "" Then
                ' From SHMK7 on, the blank test still trims, but non-blank text is stored as
                ' typed. For example, "  ABC " in Text86 is saved with its spaces, unlike the same
                ' entry in Text80 to Text85.
                Rs2.Fields("SHMK7").Value = Text86.Text
            Else
                Rs2.Fields("SHMK7").Value = ""
            End If
            '-----------------
            If Trim(Text87.Text) <> "" Then
                Rs2.Fields("SHMK8").Value = Text87.Text
            Else
                Rs2.Fields("SHMK8").Value = ""
            End If
            '-----------------
            If Trim(Text88.Text) <> "" Then
                Rs2.Fields("SHMK9").Value = Text88.Text
            Else
                Rs2.Fields("SHMK9").Value = ""
            End If
            '-----------------
            If Trim(Text89.Text) <> "" Then
                Rs2.Fields("SHMK10").Value = Text89.Text
            Else
                Rs2.Fields("SHMK10").Value = ""
            End If
            '-----------------
            If Trim(Text810.Text) <> "" Then
                ' SDMK1 to SDMK10 come from Text810 to Text819 in order, and follow the same rule:
                ' untrimmed when non-blank, empty string when blank.
                Rs2.Fields("SDMK1").Value = Text810.Text
            Else
                Rs2.Fields("SDMK1").Value = ""
            End If
            '-----------------
            If Trim(Text811.Text) <> "" Then
                Rs2.Fields("SDMK2").Value = Text811.Text
            Else
                Rs2.Fields("SDMK2").Value = ""
            End If
            '-----------------
            If Trim(Text812.Text) <> "" Then
                Rs2.Fields("SDMK3").Value = Text812.Text
            Else
                Rs2.Fields("SDMK3").Value = ""
            End If
            '-----------------
            If Trim(Text813.Text) <> "" Then
                Rs2.Fields("SDMK4").Value = Text813.Text
            Else
                Rs2.Fields("SDMK4").Value = ""
            End If
            '-----------------
            If Trim(Text814.Text) <> "" Then
                Rs2.Fields("SDMK5").Value = Text814.Text
            Else
                Rs2.Fields("SDMK5").Value = ""
            End If
            '-----------------
            If Trim(Text815.Text) <> "" Then
                Rs2.Fields("SDMK6").Value = Text815.Text
            Else
                Rs2.Fields("SDMK6").Value = ""
            End If
            '-----------------
            If Trim(Text816.Text) <> "" Then
                Rs2.Fields("SDMK7").Value = Text816.Text
            Else
                Rs2.Fields("SDMK7").Value = ""
            End If
            '-----------------
            If Trim(Text817.Text) <> "" Then
                Rs2.Fields("SDMK8").Value = Text817.Text
            Else
                Rs2.Fields("SDMK8").Value = ""
            End If
            '-----------------
            If Trim(Text818.Text) <> "" Then
                Rs2.Fields("SDMK9").Value = Text818.Text
            Else
                Rs2.Fields("SDMK9").Value = ""
            End If
            '-----------------
            If Trim(Text819.Text) <> "" Then
                Rs2.Fields("SDMK10").Value = Text819.Text
            Else
                Rs2.Fields("SDMK10").Value = ""
            End If
            '-----------------
            If Trim(Text820.Text) <> "" Then
                ' DESA and DESB come from Text820 and Text821 in both Rs2 sub-layouts. The SO and
                ' INSU layouts read these two boxes into DESC and DESD instead.
                Rs2.Fields("DESA").Value = Text820.Text
            Else
                Rs2.Fields("DESA").Value = ""
            End If
            '-----------------
            If Trim(Text821.Text) <> "" Then
                Rs2.Fields("DESB").Value = Text821.Text
            Else
                Rs2.Fields("DESB").Value = ""
            End If
            '-----------------
            If Trim(Text822.Text) <> "" Then
                ' INDT takes whatever text is in Text822 without any format check. In the SO
                ' layout the same box feeds LCNO, and in the INSU layout it feeds B4FROM1.
                Rs2.Fields("INDT").Value = Text822.Text
            Else
                Rs2.Fields("INDT").Value = ""
            End If
            '-----------------
            If Trim(Text837.Text) <> "" Then
                ' OLN11 to OLN50 map to Text837 to Text876, so the box number is the field number
                ' plus 826. For example, Text850 feeds OLN24, and Text876 feeds OLN50.
                Rs2.Fields("OLN11").Value = Text837.Text
            Else
                Rs2.Fields("OLN11").Value = ""
            End If
            '-----------------
            If Trim(Text838.Text) <> "" Then
                Rs2.Fields("OLN12").Value = Text838.Text
            Else
                Rs2.Fields("OLN12").Value = ""
            End If
            '-----------------
            If Trim(Text839.Text) <> "" Then
                Rs2.Fields("OLN13").Value = Text839.Text
            Else
                Rs2.Fields("OLN13").Value = ""
            End If
            '-----------------
            If Trim(Text840.Text) <> "" Then
                Rs2.Fields("OLN14").Value = Text840.Text
            Else
                Rs2.Fields("OLN14").Value = ""
            End If
            '-----------------
            If Trim(Text841.Text) <> "" Then
                Rs2.Fields("OLN15").Value = Text841.Text
            Else
                Rs2.Fields("OLN15").Value = ""
            End If
            '-----------------
            If Trim(Text842.Text) <> "" Then
                Rs2.Fields("OLN16").Value = Text842.Text
            Else
                Rs2.Fields("OLN16").Value = ""
            End If
            '-----------------
            If Trim(Text843.Text) <> "" Then
                Rs2.Fields("OLN17").Value = Text843.Text
            Else
                Rs2.Fields("OLN17").Value = ""
            End If
            '-----------------
            If Trim(Text844.Text) <> "" Then
                Rs2.Fields("OLN18").Value = Text844.Text
            Else
                Rs2.Fields("OLN18").Value = ""
            End If
            '-----------------
            If Trim(Text845.Text) <> "" Then
                Rs2.Fields("OLN19").Value = Text845.Text
            Else
                Rs2.Fields("OLN19").Value = ""
            End If
            '-----------------
            If Trim(Text846.Text) <> "" Then
                Rs2.Fields("OLN20").Value = Text846.Text
            Else
                Rs2.Fields("OLN20").Value = ""
            End If
            '----------------
            If Trim(Text847.Text) <> "" Then
                Rs2.Fields("OLN21").Value = Text847.Text
            Else
                Rs2.Fields("OLN21").Value = ""
            End If
            '-----------------
            If Trim(Text848.Text) <> "" Then
                Rs2.Fields("OLN22").Value = Text848.Text
            Else
                Rs2.Fields("OLN22").Value = ""
            End If
            '-----------------
            If Trim(Text849.Text) <> "" Then
                Rs2.Fields("OLN23").Value = Text849.Text
            Else
                Rs2.Fields("OLN23").Value = ""
            End If
            '-----------------
            If Trim(Text850.Text) <> "" Then
                Rs2.Fields("OLN24").Value = Text850.Text
            Else
                Rs2.Fields("OLN24").Value = ""
            End If
            '-----------------
            If Trim(Text851.Text) <> "" Then
                Rs2.Fields("OLN25").Value = Text851.Text
            Else
                Rs2.Fields("OLN25").Value = ""
            End If
            '-----------------
            If Trim(Text852.Text) <> "" Then
                Rs2.Fields("OLN26").Value = Text852.Text
            Else
                Rs2.Fields("OLN26").Value = ""
            End If
            '-----------------
            If Trim(Text853.Text) <> "" Then
                Rs2.Fields("OLN27").Value = Text853.Text
            Else
                Rs2.Fields("OLN27").Value = ""
            End If
            '-----------------
            If Trim(Text854.Text) <> "" Then
                Rs2.Fields("OLN28").Value = Text854.Text
            Else
                Rs2.Fields("OLN28").Value = ""
            End If
            '-----------------
            If Trim(Text855.Text) <> "" Then
                Rs2.Fields("OLN29").Value = Text855.Text
            Else
                Rs2.Fields("OLN29").Value = ""
            End If
            '-----------------
            If Trim(Text856.Text) <> "" Then
                Rs2.Fields("OLN30").Value = Text856.Text
            Else
                Rs2.Fields("OLN30").Value = ""
            End If
            '-----------------
            If Trim(Text857.Text) <> "" Then
                Rs2.Fields("OLN31").Value = Text857.Text
            Else
                Rs2.Fields("OLN31").Value = ""
            End If
            '-----------------
            If Trim(Text858.Text) <> "" Then
                Rs2.Fields("OLN32").Value = Text858.Text
            Else
                Rs2.Fields("OLN32").Value = ""
            End If
            '-----------------
            If Trim(Text859.Text) <> "" Then
                Rs2.Fields("OLN33").Value = Text859.Text
            Else
                Rs2.Fields("OLN33").Value = ""
            End If
            '-----------------
            If Trim(Text860.Text) <> "" Then
                Rs2.Fields("OLN34").Value = Text860.Text
            Else
                Rs2.Fields("OLN34").Value = ""
            End If
            '-----------------
            If Trim(Text861.Text) <> "" Then
                Rs2.Fields("OLN35").Value = Text861.Text
            Else
                Rs2.Fields("OLN35").Value = ""
            End If
            '-----------------
            If Trim(Text862.Text) <> "" Then
                Rs2.Fields("OLN36").Value = Text862.Text
            Else
                Rs2.Fields("OLN36").Value = ""
            End If
            '-----------------
            If Trim(Text863.Text) <> "" Then
                Rs2.Fields("OLN37").Value = Text863.Text
            Else
                Rs2.Fields("OLN37").Value = ""
            End If
            '-----------------
            If Trim(Text864.Text) <> "" Then
                Rs2.Fields("OLN38").Value = Text864.Text
            Else
                Rs2.Fields("OLN38").Value = ""
            End If
            '-----------------
            If Trim(Text865.Text) <> "" Then
                Rs2.Fields("OLN39").Value = Text865.Text
            Else
                Rs2.Fields("OLN39").Value = ""
            End If
            '-----------------
            If Trim(Text866.Text) <> "" Then
                Rs2.Fields("OLN40").Value = Text866.Text
            Else
                Rs2.Fields("OLN40").Value = ""
            End If
            '-----------------
            If Trim(Text867.Text) <> "" Then
                Rs2.Fields("OLN41").Value = Text867.Text
            Else
                Rs2.Fields("OLN41").Value = ""
            End If
            '-----------------
            If Trim(Text868.Text) <> "" Then
                Rs2.Fields("OLN42").Value = Text868.Text
            Else
                Rs2.Fields("OLN42").Value = ""
            End If
            '-----------------
            If Trim(Text869.Text) <> "" Then
                Rs2.Fields("OLN43").Value = Text869.Text
            Else
                Rs2.Fields("OLN43").Value = ""
            End If
            '-----------------
            If Trim(Text870.Text) <> "" Then
                Rs2.Fields("OLN44").Value = Text870.Text
            Else
                Rs2.Fields("OLN44").Value = ""
            End If
            '-----------------
            If Trim(Text871.Text) <> "" Then
                Rs2.Fields("OLN45").Value = Text871.Text
            Else
                Rs2.Fields("OLN45").Value = ""
            End If
            '-----------------
            If Trim(Text872.Text) <> "" Then
                Rs2.Fields("OLN46").Value = Text872.Text
            Else
                Rs2.Fields("OLN46").Value = ""
            End If
            '-----------------
            If Trim(Text873.Text) <> "" Then
                Rs2.Fields("OLN47").Value = Text873.Text
            Else
                Rs2.Fields("OLN47").Value = ""
            End If
            '-----------------
            If Trim(Text874.Text) <> "" Then
                Rs2.Fields("OLN48").Value = Text874.Text
            Else
                Rs2.Fields("OLN48").Value = ""
            End If
            '-----------------
            If Trim(Text875.Text) <> "" Then
                Rs2.Fields("OLN49").Value = Text875.Text
            Else
                Rs2.Fields("OLN49").Value = ""
            End If
            '-----------------
            If Trim(Text876.Text) <> "" Then
                Rs2.Fields("OLN50").Value = Text876.Text
            Else
                Rs2.Fields("OLN50").Value = ""
            End If
            '-----------------
            If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
                If Trim(Text823.Text) <> "" Then
                    ' In this branch Text823 is LCNO. In the ORIGE branch the same box is SHDT, in
                    ' SO it is PKCTN, and in INSU it is B4FROM2.
                    Rs2.Fields("LCNO").Value = Text823.Text
                Else
                    Rs2.Fields("LCNO").Value = ""
                End If
                '-----------------
                If Trim(Text824.Text) <> "" Then
                    Rs2.Fields("PKNOS").Value = Text824.Text
                Else
                    Rs2.Fields("PKNOS").Value = ""
                End If
                '-----------------
                If Trim(Text825.Text) <> "" Then
                    Rs2.Fields("SHPRT").Value = Text825.Text
                Else
                    Rs2.Fields("SHPRT").Value = ""
                End If
                '-----------------
                If Trim(Text826.Text) <> "" Then
                    ' In this branch DESTN comes from Text826. In the ORIGE branch it comes from
                    ' Text829.
                    Rs2.Fields("DESTN").Value = Text826.Text
                Else
                    Rs2.Fields("DESTN").Value = ""
                End If
                '-----------------
                If Trim(Text827.Text) <> "" Then
                    Rs2.Fields("LCCSTM").Value = Text827.Text
                Else
                    Rs2.Fields("LCCSTM").Value = ""
                End If
                '-----------------
                If Trim(Text828.Text) <> "" Then
                    Rs2.Fields("LCADA").Value = Text828.Text
                Else
                    Rs2.Fields("LCADA").Value = ""
                End If
                '-----------------
                If Trim(Text829.Text) <> "" Then
                    Rs2.Fields("LCADB").Value = Text829.Text
                Else
                    Rs2.Fields("LCADB").Value = ""
                End If
                '-----------------
                If Trim(Text830.Text) <> "" Then
                    ' Text830 to Text832 feed BCTRM, BCTM1 and BCTM2 only in this branch. Text833
                    ' to Text836 are not read anywhere in this branch.
                    Rs2.Fields("BCTRM").Value = Text830.Text
                Else
                    Rs2.Fields("BCTRM").Value = ""
                End If
                '-----------------
                If Trim(Text831.Text) <> "" Then
                    Rs2.Fields("BCTM1").Value = Text831.Text
                Else
                    Rs2.Fields("BCTM1").Value = ""
                End If
                '-----------------
                If Trim(Text832.Text) <> "" Then
                    Rs2.Fields("BCTM2").Value = Text832.Text
                Else
                    Rs2.Fields("BCTM2").Value = ""
                End If
                '-----------------
                If Trim(Text877.Text) <> "" Then
                    Rs2.Fields("TERMS").Value = Text877.Text
                    ' TERMS is also copied, untrimmed, into ExpTableStru.MTERM. The copy stays
                    ' available after Rs2 is closed below, and a blank box resets it to an empty
                    ' string.
                    ExpTableStru.MTERM = Text877.Text
                Else
                    Rs2.Fields("TERMS").Value = ""
                    ExpTableStru.MTERM = ""
                End If
                '-----------------
                If Trim(Text878.Text) <> "" Then
                    Rs2.Fields("PTERM").Value = Text878.Text
                    ' PTERM is mirrored into ExpTableStru.MPTERM in the same way. A blank box
                    ' clears it.
                    ExpTableStru.MPTERM = Text878.Text
                Else
                    Rs2.Fields("PTERM").Value = ""
                    ExpTableStru.MPTERM = ""
                End If
                '-----------------
                If Trim(Text879.Text) <> "" Then
                    Rs2.Fields("UDLR").Value = Text879.Text
                Else
                    Rs2.Fields("UDLR").Value = ""
                End If
                '-----------------
                If Trim(Text880.Text) <> "" Then
                    Rs2.Fields("LSTRM").Value = Text880.Text
                Else
                    Rs2.Fields("LSTRM").Value = ""
                End If
                '-----------------
                If Trim(Text881.Text) <> "" Then
                    ' OTPI1 to OTPI6 hold text and OTPIA1 to OTPIA6 hold the matching amounts,
                    ' read from alternating boxes Text881 to Text892. The odd-numbered boxes hold
                    ' text and the even-numbered boxes hold amounts.
                    Rs2.Fields("OTPI1").Value = Text881.Text
                Else
                    Rs2.Fields("OTPI1").Value = ""
                End If
                '-------------
                If Trim(Text882.Text) <> "" Then
                    ' CDbl converts the amount text. For example, "12.5" stores 12.5. If
                    ' conversion fails, the exception skips the Update, the Close calls and
                    ' OurNameChk that follow.
                    Rs2.Fields("OTPIA1").Value = CDbl(Text882.Text)
                Else
                    ' A blank amount stores 0, so the totals computed after the Update always add
                    ' numbers and never empty strings.
                    Rs2.Fields("OTPIA1").Value = 0
                End If
                '-------------
                If Trim(Text883.Text) <> "" Then
                    Rs2.Fields("OTPI2").Value = Text883.Text
                Else
                    Rs2.Fields("OTPI2").Value = ""
                End If
                '-------------
                If Trim(Text884.Text) <> "" Then
                    Rs2.Fields("OTPIA2").Value = CDbl(Text884.Text)
                Else
                    Rs2.Fields("OTPIA2").Value = 0
                End If
                '-------------
                If Trim(Text885.Text) <> "" Then
                    Rs2.Fields("OTPI3").Value = Text885.Text
                Else
                    Rs2.Fields("OTPI3").Value = ""
                End If
                '-------------
                If Trim(Text886.Text) <> "" Then
                    Rs2.Fields("OTPIA3").Value = CDbl(Text886.Text)
                Else
                    Rs2.Fields("OTPIA3").Value = 0
                End If
                '-------------
                If Trim(Text887.Text) <> "" Then
                    Rs2.Fields("OTPI4").Value = Text887.Text
                Else
                    Rs2.Fields("OTPI4").Value = ""
                End If
                '-------------
                If Trim(Text888.Text) <> "" Then
                    Rs2.Fields("OTPIA4").Value = CDbl(Text888.Text)
                Else
                    Rs2.Fields("OTPIA4").Value = 0
                End If
                '-------------
                If Trim(Text889.Text) <> "" Then
                    Rs2.Fields("OTPI5").Value = Text889.Text
                Else
                    Rs2.Fields("OTPI5").Value = ""
                End If
                '-------------
                If Trim(Text890.Text) <> "" Then
                    Rs2.Fields("OTPIA5").Value = CDbl(Text890.Text)
                Else
                    Rs2.Fields("OTPIA5").Value = 0
                End If
                '-------------
                If Trim(Text891.Text) <> "" Then
                    Rs2.Fields("OTPI6").Value = Text891.Text
                Else
                    Rs2.Fields("OTPI6").Value = ""
                End If
                '-------------
                If Trim(Text892.Text) <> "" Then
                    Rs2.Fields("OTPIA6").Value = CDbl(Text892.Text)
                Else
                    Rs2.Fields("OTPIA6").Value = 0
                End If
                '-------------
                If Trim(Text893.Text) <> "" Then
                    ' OTDI1 to OTDI6 and OTDIA1 to OTDIA6 are the text and amount pairs that are
                    ' subtracted in OTAMT. They come from alternating boxes Text893 to Text8104.
                    Rs2.Fields("OTDI1").Value = Text893.Text
                Else
                    Rs2.Fields("OTDI1").Value = ""
                End If
                '-------------
                If Trim(Text894.Text) <> "" Then
                    Rs2.Fields("OTDIA1").Value = CDbl(Text894.Text)
                Else
                    Rs2.Fields("OTDIA1").Value = 0
                End If
                '-------------
                If Trim(Text895.Text) <> "" Then
                    Rs2.Fields("OTDI2").Value = Text895.Text
                Else
                    Rs2.Fields("OTDI2").Value = ""
                End If
                '-------------
                If Trim(Text896.Text) <> "" Then
                    Rs2.Fields("OTDIA2").Value = CDbl(Text896.Text)
                Else
                    Rs2.Fields("OTDIA2").Value = 0
                End If
                '-------------
                If Trim(Text897.Text) <> "" Then
                    Rs2.Fields("OTDI3").Value = Text897.Text
                Else
                    Rs2.Fields("OTDI3").Value = ""
                End If
                '-------------
                If Trim(Text898.Text) <> "" Then
                    Rs2.Fields("OTDIA3").Value = CDbl(Text898.Text)
                Else
                    Rs2.Fields("OTDIA3").Value = 0
                End If
                '-------------
                If Trim(Text899.Text) <> "" Then
                    Rs2.Fields("OTDI4").Value = Text899.Text
                Else
                    Rs2.Fields("OTDI4").Value = ""
                End If
                '-------------
                If Trim(Text8100.Text) <> "" Then
                    Rs2.Fields("OTDIA4").Value = CDbl(Text8100.Text)
                Else
                    Rs2.Fields("OTDIA4").Value = 0
                End If
                '-------------
                If Trim(Text8101.Text) <> "" Then
                    Rs2.Fields("OTDI5").Value = Text8101.Text
                Else
                    Rs2.Fields("OTDI5").Value = ""
                End If
                '-------------
                If Trim(Text8102.Text) <> "" Then
                    Rs2.Fields("OTDIA5").Value = CDbl(Text8102.Text)
                Else
                    Rs2.Fields("OTDIA5").Value = 0
                End If
                '-------------
                If Trim(Text8103.Text) <> "" Then
                    Rs2.Fields("OTDI6").Value = Text8103.Text
                Else
                    Rs2.Fields("OTDI6").Value = ""
                End If
                '-------------
                If Trim(Text8104.Text) <> "" Then
                    Rs2.Fields("OTDIA6").Value = CDbl(Text8104.Text)
                Else
                    Rs2.Fields("OTDIA6").Value = 0
                End If

                ' One Update saves every Rs2 field assigned since LIDMK, including the SHMK, SDMK
                ' and OLN fields set before the branch split.
                Rs2.Update()
                ' OTAMT reads the amounts back from the record. For example, OTPIA1 = 100, OTPIA2
                ' = 50 and OTDIA1 = 30, with all other amounts 0, give 100 + 50 − 30 = 120.
                OTAMT = Rs2.Fields("OTPIA1").Value + Rs2.Fields("OTPIA2").Value + Rs2.Fields("OTPIA3").Value + Rs2.Fields("OTPIA4").Value + Rs2.Fields("OTPIA5").Value + Rs2.Fields("OTPIA6").Value - Rs2.Fields("OTDIA1").Value - Rs2.Fields("OTDIA2").Value - Rs2.Fields("OTDIA3").Value - Rs2.Fields("OTDIA4").Value - Rs2.Fields("OTDIA5").Value - Rs2.Fields("OTDIA6").Value
                ' OTEXPN is "N" only when all twelve amounts are exactly 0, as happens when every
                ' amount box was left blank. Otherwise it is "Y".
                If Rs2.Fields("OTPIA1").Value <> 0 Or Rs2.Fields("OTPIA2").Value <> 0 Or Rs2.Fields("OTPIA3").Value <> 0 Or Rs2.Fields("OTPIA4").Value <> 0 Or Rs2.Fields("OTPIA5").Value <> 0 Or Rs2.Fields("OTPIA6").Value <> 0 Or Rs2.Fields("OTDIA1").Value <> 0 Or Rs2.Fields("OTDIA2").Value <> 0 Or Rs2.Fields("OTDIA3").Value <> 0 Or Rs2.Fields("OTDIA4").Value <> 0 Or Rs2.Fields("OTDIA5").Value <> 0 Or Rs2.Fields("OTDIA6").Value <> 0 Then
                    OTEXPN = "Y"
                Else
                    OTEXPN = "N"
                End If
            Else
                ' The ORIGE forms read Text823 to Text836 into their own set of fields. Text830 is
                ' not read in this branch.
                If Trim(Text823.Text) <> "" Then
                    ' SHDT takes the raw text of Text823 without any date check.
                    Rs2.Fields("SHDT").Value = Text823.Text
                Else
                    Rs2.Fields("SHDT").Value = ""
                End If
                '-------------
                If Trim(Text824.Text) <> "" Then
                    Rs2.Fields("BLNBR").Value = Text824.Text
                Else
                    Rs2.Fields("BLNBR").Value = ""
                End If
                '-------------
                If Trim(Text825.Text) <> "" Then
                    Rs2.Fields("VESSEL").Value = Text825.Text
                Else
                    Rs2.Fields("VESSEL").Value = ""
                End If
                '-------------
                If Trim(Text826.Text) <> "" Then
                    Rs2.Fields("PKGS1").Value = Text826.Text
                Else
                    Rs2.Fields("PKGS1").Value = ""
                End If
                '-------------
                If Trim(Text827.Text) <> "" Then
                    Rs2.Fields("SHPRT").Value = Text827.Text
                Else
                    Rs2.Fields("SHPRT").Value = ""
                End If
                '--------------
                If Trim(Text828.Text) <> "" Then
                    ' TRSPT comes from Text828 here. In the JALRINEX branch that box feeds LCADA.
                    Rs2.Fields("TRSPT").Value = Text828.Text
                Else
                    Rs2.Fields("TRSPT").Value = ""
                End If
                '---------------
                If Trim(Text829.Text) <> "" Then
                    ' DESTN comes from Text829 here, not Text826 as in the JALRINEX branch.
                    Rs2.Fields("DESTN").Value = Text829.Text
                Else
                    Rs2.Fields("DESTN").Value = ""
                End If
                '--------------
                If Trim(Text831.Text) <> "" Then
                    ' LCCSTM, LCADA and LCADB come from Text831 to Text833 here. In the JALRINEX
                    ' branch they come from Text827 to Text829.
                    Rs2.Fields("LCCSTM").Value = Text831.Text
                Else
                    Rs2.Fields("LCCSTM").Value = ""
                End If
                '--------------
                If Trim(Text832.Text) <> "" Then
                    Rs2.Fields("LCADA").Value = Text832.Text
                Else
                    Rs2.Fields("LCADA").Value = ""
                End If
                '--------------
                If Trim(Text833.Text) <> "" Then
                    Rs2.Fields("LCADB").Value = Text833.Text
                Else
                    Rs2.Fields("LCADB").Value = ""
                End If
                '--------------
                If Trim(Text834.Text) <> "" Then
                    ' Text834 to Text836 are read only in this branch, into LCID, LCOPDT and LCBK.
                    Rs2.Fields("LCID").Value = Text834.Text
                Else
                    Rs2.Fields("LCID").Value = ""
                End If
                '--------------
                If Trim(Text835.Text) <> "" Then
                    Rs2.Fields("LCOPDT").Value = Text835.Text
                Else
                    Rs2.Fields("LCOPDT").Value = ""
                End If
                '--------------
                If Trim(Text836.Text) <> "" Then
                    Rs2.Fields("LCBK").Value = Text836.Text
                Else
                    Rs2.Fields("LCBK").Value = ""
                End If
                '--------------
                If Trim(Text877.Text) <> "" Then
                    ' The ORIGE forms keep the same mirroring of TERMS into ExpTableStru.MTERM as
                    ' the JALRINEX branch.
                    Rs2.Fields("TERMS").Value = Text877.Text
                    ExpTableStru.MTERM = Text877.Text
                Else
                    Rs2.Fields("TERMS").Value = ""
                    ExpTableStru.MTERM = ""
                End If
                '-----------------
                If Trim(Text878.Text) <> "" Then
                    Rs2.Fields("PTERM").Value = Text878.Text
                    ' PTERM is mirrored into ExpTableStru.MPTERM here as well, so both Rs2
                    ' sub-layouts leave MTERM and MPTERM set.
                    ExpTableStru.MPTERM = Text878.Text
                Else
                    Rs2.Fields("PTERM").Value = ""
                    ExpTableStru.MPTERM = ""
                End If
                '-----------------
                If Trim(Text879.Text) <> "" Then
                    ' From UDLR onward, this branch uses the same boxes and fields as the JALRINEX
                    ' branch down to OTDIA6.
                    Rs2.Fields("UDLR").Value = Text879.Text
                Else
                    Rs2.Fields("UDLR").Value = ""
                End If
                '-----------------
                If Trim(Text880.Text) <> "" Then
                    Rs2.Fields("LSTRM").Value = Text880.Text
                Else
                    Rs2.Fields("LSTRM").Value = ""
                End If
                '-----------------
                If Trim(Text881.Text) <> "" Then
                    Rs2.Fields("OTPI1").Value = Text881.Text
                Else
                    Rs2.Fields("OTPI1").Value = ""
                End If
                '-------------
                If Trim(Text882.Text) <> "" Then
                    ' As in the JALRINEX branch, a blank amount stores 0 and non-numeric text makes
                    ' CDbl raise an error before the Update below.
                    Rs2.Fields("OTPIA1").Value = CDbl(Text882.Text)
                Else
                    Rs2.Fields("OTPIA1").Value = 0
                End If
                '-------------
                If Trim(Text883.Text) <> "" Then
                    Rs2.Fields("OTPI2").Value = Text883.Text
                Else
                    Rs2.Fields("OTPI2").Value = ""
                End If
                '-------------
                If Trim(Text884.Text) <> "" Then
                    Rs2.Fields("OTPIA2").Value = CDbl(Text884.Text)
                Else
                    Rs2.Fields("OTPIA2").Value = 0
                End If
                '-------------
                If Trim(Text885.Text) <> "" Then
                    Rs2.Fields("OTPI3").Value = Text885.Text
                Else
                    Rs2.Fields("OTPI3").Value = ""
                End If
                '-------------
                If Trim(Text886.Text) <> "" Then
                    Rs2.Fields("OTPIA3").Value = CDbl(Text886.Text)
                Else
                    Rs2.Fields("OTPIA3").Value = 0
                End If
                '-------------
                If Trim(Text887.Text) <> "" Then
                    Rs2.Fields("OTPI4").Value = Text887.Text
                Else
                    Rs2.Fields("OTPI4").Value = ""
                End If
                '-------------
                If Trim(Text888.Text) <> "" Then
                    Rs2.Fields("OTPIA4").Value = CDbl(Text888.Text)
                Else
                    Rs2.Fields("OTPIA4").Value = 0
                End If
                '-------------
                If Trim(Text889.Text) <> "" Then
                    Rs2.Fields("OTPI5").Value = Text889.Text
                Else
                    Rs2.Fields("OTPI5").Value = ""
                End If
                '-------------
                If Trim(Text890.Text) <> "" Then
                    Rs2.Fields("OTPIA5").Value = CDbl(Text890.Text)
                Else
                    Rs2.Fields("OTPIA5").Value = 0
                End If
                '-------------
                If Trim(Text891.Text) <> "" Then
                    Rs2.Fields("OTPI6").Value = Text891.Text
                Else
                    Rs2.Fields("OTPI6").Value = ""
                End If
                '-------------
                If Trim(Text892.Text) <> "" Then
                    Rs2.Fields("OTPIA6").Value = CDbl(Text892.Text)
                Else
                    Rs2.Fields("OTPIA6").Value = 0
                End If
                '-------------
                If Trim(Text893.Text) <> "" Then
                    Rs2.Fields("OTDI1").Value = Text893.Text
                Else
                    Rs2.Fields("OTDI1").Value = ""
                End If
                '-------------
                If Trim(Text894.Text) <> "" Then
                    Rs2.Fields("OTDIA1").Value = CDbl(Text894.Text)
                Else
                    Rs2.Fields("OTDIA1").Value = 0
                End If
                '-------------
                If Trim(Text895.Text) <> "" Then
                    Rs2.Fields("OTDI2").Value = Text895.Text
                Else
                    Rs2.Fields("OTDI2").Value = ""
                End If
                '-------------
                If Trim(Text896.Text) <> "" Then
                    Rs2.Fields("OTDIA2").Value = CDbl(Text896.Text)
                Else
                    Rs2.Fields("OTDIA2").Value = 0
                End If
                '-------------
                If Trim(Text897.Text) <> "" Then
                    Rs2.Fields("OTDI3").Value = Text897.Text
                Else
                    Rs2.Fields("OTDI3").Value = ""
                End If
                '-------------
                If Trim(Text898.Text) <> "" Then
                    Rs2.Fields("OTDIA3").Value = CDbl(Text898.Text)
                Else
                    Rs2.Fields("OTDIA3").Value = 0
                End If
                '-------------
                If Trim(Text899.Text) <> "" Then
                    Rs2.Fields("OTDI4").Value = Text899.Text
                Else
                    Rs2.Fields("OTDI4").Value = ""
                End If
                '-------------
                If Trim(Text8100.Text) <> "" Then
                    Rs2.Fields("OTDIA4").Value = CDbl(Text8100.Text)
                Else
                    Rs2.Fields("OTDIA4").Value = 0
                End If
                '-------------
                If Trim(Text8101.Text) <> "" Then
                    Rs2.Fields("OTDI5").Value = Text8101.Text
                Else
                    Rs2.Fields("OTDI5").Value = ""
                End If
                '-------------
                If Trim(Text8102.Text) <> "" Then
                    Rs2.Fields("OTDIA5").Value = CDbl(Text8102.Text)
                Else
                    Rs2.Fields("OTDIA5").Value = 0
                End If
                '-------------
                If Trim(Text8103.Text) <> "" Then
                    Rs2.Fields("OTDI6").Value = Text8103.Text
                Else
                    Rs2.Fields("OTDI6").Value = ""
                End If
                '-------------
                If Trim(Text8104.Text) <> "" Then
                    Rs2.Fields("OTDIA6").Value = CDbl(Text8104.Text)
                Else
                    Rs2.Fields("OTDIA6").Value = 0
                End If
                ' This Update saves every field set since LIDMK for the ORIGE forms, as the Update
                ' in the other branch does for its forms.
                Rs2.Update()
                ' This is the same net total as the JALRINEX branch: six charges less six deductions,
                ' read back after the Update.
                OTAMT = Rs2.Fields("OTPIA1").Value + Rs2.Fields("OTPIA2").Value + Rs2.Fields("OTPIA3").Value + Rs2.Fields("OTPIA4").Value + Rs2.Fields("OTPIA5").Value + Rs2.Fields("OTPIA6").Value - Rs2.Fields("OTDIA1").Value - Rs2.Fields("OTDIA2").Value - Rs2.Fields("OTDIA3").Value - Rs2.Fields("OTDIA4").Value - Rs2.Fields("OTDIA5").Value - Rs2.Fields("OTDIA6").Value
                ' This works the same way as the JALRINEX branch. Equal charges and deductions still
                ' give "Y", because any non-zero amount counts.
                If Rs2.Fields("OTPIA1").Value <> 0 Or Rs2.Fields("OTPIA2").Value <> 0 Or Rs2.Fields("OTPIA3").Value <> 0 Or Rs2.Fields("OTPIA4").Value <> 0 Or Rs2.Fields("OTPIA5").Value <> 0 Or Rs2.Fields("OTPIA6").Value <> 0 Or Rs2.Fields("OTDIA1").Value <> 0 Or Rs2.Fields("OTDIA2").Value <> 0 Or Rs2.Fields("OTDIA3").Value <> 0 Or Rs2.Fields("OTDIA4").Value <> 0 Or Rs2.Fields("OTDIA5").Value <> 0 Or Rs2.Fields("OTDIA6").Value <> 0 Then
                    OTEXPN = "Y"
                Else
                    OTEXPN = "N"
                End If
            End If
            ' Rs2 is closed only after OTAMT and OTEXPN have read its fields. Reading Rs2.Fields
            ' after this point would fail.
            Rs2.Close()
            ' Conn2 is closed after the recordset that uses it. A later click through this layout
            ' needs both to be opened again before the handler runs.
            Conn2.Close()
            ' RsOp2 is set to "N" once Rs2 and Conn2 are both closed.
            RsOp2 = "N"
            ' OurNameChk runs last, after MTERM, MPTERM, OTAMT and OTEXPN have been set from this
            ' click.
            OurNameChk()
        End If
        '==========================
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            ' CNSG1 to CNSG6 come from Text83 to Text88, the same boxes that feed SHMK4 to SHMK9
            ' in the Rs2 layout.
            Rs20.Fields("CNSG1").Value = Trim(Text83.Text)
            Rs20.Fields("CNSG2").Value = Trim(Text84.Text)
            Rs20.Fields("CNSG3").Value = Trim(Text85.Text)
            Rs20.Fields("CNSG4").Value = Trim(Text86.Text)
            Rs20.Fields("CNSG5").Value = Trim(Text87.Text)
            Rs20.Fields("CNSG6").Value = Trim(Text88.Text)
            ' NOTY1 to NOTY5 come from Text89 to Text813.
            Rs20.Fields("NOTY1").Value = Trim(Text89.Text)
            Rs20.Fields("NOTY2").Value = Trim(Text810.Text)
            Rs20.Fields("NOTY3").Value = Trim(Text811.Text)
            Rs20.Fields("NOTY4").Value = Trim(Text812.Text)
            Rs20.Fields("NOTY5").Value = Trim(Text813.Text)
            ' VESSEL, SHPRT, DSTNBL and TRSPT come from Text814 to Text817.
            Rs20.Fields("VESSEL").Value = Trim(Text814.Text)
            Rs20.Fields("SHPRT").Value = Trim(Text815.Text)
            Rs20.Fields("DSTNBL").Value = Trim(Text816.Text)
            Rs20.Fields("TRSPT").Value = Trim(Text817.Text)
            Rs20.Fields("DESA").Value = Trim(Text818.Text)
            Rs20.Fields("DESB").Value = Trim(Text819.Text)
            Rs20.Fields("DESC").Value = Trim(Text820.Text)
            Rs20.Fields("DESD").Value = Trim(Text821.Text)
            ' LCNO comes from Text822 here but from Text823 in the JALRINEX branch above.
            Rs20.Fields("LCNO").Value = Trim(Text822.Text)
            ' IsNumeric guards the conversion, so text like "abc" stores 0 quietly instead of
            ' raising an error as CDbl does in the Rs2 layout. A blank box also stores 0.
            If IsNumeric(Text823.Text) = True Then
                Rs20.Fields("PKCTN").Value = CDbl(Text823.Text)
            Else
                Rs20.Fields("PKCTN").Value = 0
            End If
            ' PKINV takes the trimmed text of Text824 next to the numeric PKCTN.
            Rs20.Fields("PKINV").Value = Trim(Text824.Text)
            If IsNumeric(Text825.Text) = True Then
                ' TGW follows the same rule: numeric text is converted, and anything else stores
                ' 0.
                Rs20.Fields("TGW").Value = CDbl(Text825.Text)
            Else
                Rs20.Fields("TGW").Value = 0
            End If
            Rs20.Fields("WTINV").Value = Trim(Text826.Text)
            If IsNumeric(Text827.Text) = True Then
                ' TMEA follows the same rule, with MEINV stored as text from the next box.
                Rs20.Fields("TMEA").Value = CDbl(Text827.Text)
            Else
                Rs20.Fields("TMEA").Value = 0
            End If
            Rs20.Fields("MEINV").Value = Trim(Text828.Text)
            Rs20.Fields("FRTMRK").Value = Trim(Text829.Text)
            Rs20.Fields("ACODR").Value = Trim(Text830.Text)
            ' SONO comes from Text831.
            Rs20.Fields("SONO").Value = Trim(Text831.Text)
            ' SHMK1 to SHMK10 come from Text832 to Text841 here. In the Rs2 layout they come from
            ' Text80 to Text89, and here they are always trimmed.
            Rs20.Fields("SHMK1").Value = Trim(Text832.Text)
            Rs20.Fields("SHMK2").Value = Trim(Text833.Text)
            Rs20.Fields("SHMK3").Value = Trim(Text834.Text)
            Rs20.Fields("SHMK4").Value = Trim(Text835.Text)
            Rs20.Fields("SHMK5").Value = Trim(Text836.Text)
            Rs20.Fields("SHMK6").Value = Trim(Text837.Text)
            Rs20.Fields("SHMK7").Value = Trim(Text838.Text)
            Rs20.Fields("SHMK8").Value = Trim(Text839.Text)
            Rs20.Fields("SHMK9").Value = Trim(Text840.Text)
            Rs20.Fields("SHMK10").Value = Trim(Text841.Text)
            ' BLN11 to BLN35 map to Text842 to Text866, so the box number is the field number plus
            ' 831. For example, Text850 feeds BLN19. Text867 and later boxes are not read in this
            ' layout.
            Rs20.Fields("BLN11").Value = Trim(Text842.Text)
            Rs20.Fields("BLN12").Value = Trim(Text843.Text)
            Rs20.Fields("BLN13").Value = Trim(Text844.Text)
            Rs20.Fields("BLN14").Value = Trim(Text845.Text)
            Rs20.Fields("BLN15").Value = Trim(Text846.Text)
            Rs20.Fields("BLN16").Value = Trim(Text847.Text)
            Rs20.Fields("BLN17").Value = Trim(Text848.Text)
            Rs20.Fields("BLN18").Value = Trim(Text849.Text)
            Rs20.Fields("BLN19").Value = Trim(Text850.Text)
            Rs20.Fields("BLN20").Value = Trim(Text851.Text)
            Rs20.Fields("BLN21").Value = Trim(Text852.Text)
            Rs20.Fields("BLN22").Value = Trim(Text853.Text)
            Rs20.Fields("BLN23").Value = Trim(Text854.Text)
            Rs20.Fields("BLN24").Value = Trim(Text855.Text)
            Rs20.Fields("BLN25").Value = Trim(Text856.Text)
            Rs20.Fields("BLN26").Value = Trim(Text857.Text)
            Rs20.Fields("BLN27").Value = Trim(Text858.Text)
            Rs20.Fields("BLN28").Value = Trim(Text859.Text)
            Rs20.Fields("BLN29").Value = Trim(Text860.Text)
            Rs20.Fields("BLN30").Value = Trim(Text861.Text)
            Rs20.Fields("BLN31").Value = Trim(Text862.Text)
            Rs20.Fields("BLN32").Value = Trim(Text863.Text)
            Rs20.Fields("BLN33").Value = Trim(Text864.Text)
            Rs20.Fields("BLN34").Value = Trim(Text865.Text)
            Rs20.Fields("BLN35").Value = Trim(Text866.Text)
            ' Rs20 is saved but left open, unlike Rs2 above, so it stays readable when the
            ' follow-up routine runs.
            Rs20.Update()
            ' SoDataP runs only after the Update has saved this click's values.
            SoDataP()
        End If
        ' The INSU and CMBINSU layouts start at Text81, two boxes earlier than SO. Every text
        ' field is trimmed and written with no blank test.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            ' CNSG1 to CNSG4 come from Text81 to Text84. In the SO layout, Text81 and Text82 are
            ' unused and CNSG1 starts at Text83.
            Rs20.Fields("CNSG1").Value = Trim(Text81.Text)
            Rs20.Fields("CNSG2").Value = Trim(Text82.Text)
            Rs20.Fields("CNSG3").Value = Trim(Text83.Text)
            Rs20.Fields("CNSG4").Value = Trim(Text84.Text)
            Rs20.Fields("VESSEL").Value = Trim(Text85.Text)
            Rs20.Fields("SHPRT").Value = Trim(Text86.Text)
            Rs20.Fields("DESTN").Value = Trim(Text87.Text)
            Rs20.Fields("TRSPT").Value = Trim(Text88.Text)
            ' ACODR comes from Text89 here but from Text830 in the SO layout.
            Rs20.Fields("ACODR").Value = Trim(Text89.Text)
            ' SHDT and LCNO come from Text810 and Text811 as trimmed text.
            Rs20.Fields("SHDT").Value = Trim(Text810.Text)
            Rs20.Fields("LCNO").Value = Trim(Text811.Text)
            Rs20.Fields("ILNO").Value = Trim(Text812.Text)
            ' INVAMT uses the IsNumeric guard, so a blank or non-numeric box stores 0. For
            ' example, "2500" stores 2500.
            If IsNumeric(Text813.Text) = True Then
                Rs20.Fields("INVAMT").Value = CDbl(Text813.Text)
            Else
                Rs20.Fields("INVAMT").Value = 0
            End If
            If IsNumeric(Text814.Text) = True Then
                ' INSPLU follows the same rule as INVAMT.
                Rs20.Fields("INSPLU").Value = CDbl(Text814.Text)
            Else
                Rs20.Fields("INSPLU").Value = 0
            End If
            ' PREPAY is stored as trimmed text, not as a number.
            Rs20.Fields("PREPAY").Value = Trim(Text815.Text)
            If IsNumeric(Text816.Text) = True Then
                ' PKCTN comes from Text816 here but from Text823 in the SO layout. Non-numeric
                ' text gives 0.
                Rs20.Fields("PKCTN").Value = CDbl(Text816.Text)
            Else
                Rs20.Fields("PKCTN").Value = 0
            End If
            Rs20.Fields("PKINV").Value = Trim(Text817.Text)
            Rs20.Fields("DESA").Value = Trim(Text818.Text)
            Rs20.Fields("DESB").Value = Trim(Text819.Text)
            Rs20.Fields("DESC").Value = Trim(Text820.Text)
            Rs20.Fields("DESD").Value = Trim(Text821.Text)
            ' B4FROM1 to B4BY come from Text822 to Text826, and AFFROM1 to AFBY come from Text827
            ' to Text831, five boxes per group.
            Rs20.Fields("B4FROM1").Value = Trim(Text822.Text)
            Rs20.Fields("B4FROM2").Value = Trim(Text823.Text)
            Rs20.Fields("B4TO1").Value = Trim(Text824.Text)
            Rs20.Fields("B4TO2").Value = Trim(Text825.Text)
            Rs20.Fields("B4BY").Value = Trim(Text826.Text)
            Rs20.Fields("AFFROM1").Value = Trim(Text827.Text)
            Rs20.Fields("AFFROM2").Value = Trim(Text828.Text)
            Rs20.Fields("AFTO1").Value = Trim(Text829.Text)
            Rs20.Fields("AFTO2").Value = Trim(Text830.Text)
            Rs20.Fields("AFBY").Value = Trim(Text831.Text)
            ' ITRM0 to ITRM9 come from Text832 to Text841. These are the boxes that feed SHMK1 to
            ' SHMK10 in the SO layout.
            Rs20.Fields("ITRM0").Value = Trim(Text832.Text)
            Rs20.Fields("ITRM1").Value = Trim(Text833.Text)
            Rs20.Fields("ITRM2").Value = Trim(Text834.Text)
            Rs20.Fields("ITRM3").Value = Trim(Text835.Text)
            Rs20.Fields("ITRM4").Value = Trim(Text836.Text)
            Rs20.Fields("ITRM5").Value = Trim(Text837.Text)
            Rs20.Fields("ITRM6").Value = Trim(Text838.Text)
            Rs20.Fields("ITRM7").Value = Trim(Text839.Text)
            Rs20.Fields("ITRM8").Value = Trim(Text840.Text)
            Rs20.Fields("ITRM9").Value = Trim(Text841.Text)
            ' This Update saves all the INSU fields at once, and Rs20 is left open as in the SO
            ' block.
            Rs20.Update()
            ' InsDataP runs only after the INSU values have been saved.
            InsDataP()
        End If
        '==========================
    End Sub
End Class
