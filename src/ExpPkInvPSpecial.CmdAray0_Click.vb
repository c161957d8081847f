' Saves the text boxes of this form onto the current record of Rs2 when CmdAray0 is clicked, then
' closes that record set and calls OurNameChk. The shipping and side marks, descriptions and 40
' OLN lines are written for every print form. PRTFORM decides two things: whether boxes Text823
' onward fill term and LC fields or shipping and LC fields, and whether the extra charge and
' deduction block is stored. The record is written with Update twice, once before the charge
' totals are read back into OTAMT and OTEXPN and once after the OLN lines. Rs2 must be open on an
' editable record before the click, and Conn2 is closed here only when GoVer is neither "LOCAL"
' nor "AZURE".
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps must run in this order: field writes, first Update, totals read back from Rs2, OLN
    ''' writes, second Update, then Close. OTAMT reads the stored amounts from Rs2, and nothing
    ''' after Close can touch Rs2.
    ''' </summary>
    Private Sub CmdAray0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAray0.Click
        ' LIDMK is set to "*" on every save, whatever PRTFORM or CaseType holds.
        Rs2.Fields("LIDMK").Value = "*"

        ' ACODR and OTRODR are overwritten from MACODR and MOTODR only for CaseType "RT". For any
        ' other case type, those fields keep whatever the record already held.
        If CaseType = "RT" Then
            Rs2.Fields("ACODR").Value = MACODR
            Rs2.Fields("OTRODR").Value = MOTODR
        End If

        ' Each mark box follows the same rule: a box that is blank after trimming clears its field
        ' to "" rather than keeping the old value, so emptying a box on screen erases the stored
        ' mark. Text80 to Text85 are stored trimmed.
        If Trim(Text80.Text) <> "" Then
            Rs2.Fields("SHMK1").Value = Trim(Text80.Text)
        Else
            Rs2.Fields("SHMK1").Value = ""
        End If

        If Trim(Text81.Text) <> "" Then
            Rs2.Fields("SHMK2").Value = Trim(Text81.Text)
        Else
            Rs2.Fields("SHMK2").Value = ""
        End If

        If Trim(Text82.Text) <> "" Then
            Rs2.Fields("SHMK3").Value = Trim(Text82.Text)
        Else
            Rs2.Fields("SHMK3").Value = ""
        End If

        If Trim(Text83.Text) <> "" Then
            Rs2.Fields("SHMK4").Value = Trim(Text83.Text)
        Else
            Rs2.Fields("SHMK4").Value = ""
        End If

        If Trim(Text84.Text) <> "" Then
            Rs2.Fields("SHMK5").Value = Trim(Text84.Text)
        Else
            Rs2.Fields("SHMK5").Value = ""
        End If

        If Trim(Text85.Text) <> "" Then
            Rs2.Fields("SHMK6").Value = Trim(Text85.Text)
        Else
            Rs2.Fields("SHMK6").Value = ""
        End If

        ' From SHMK7 on, trimming only decides whether the box is blank. A non-blank box is stored
        ' as typed, so " ABC " keeps its spaces here, while the same text in Text80 would store
        ' "ABC".
        If Trim(Text86.Text) <> "" Then
            Rs2.Fields("SHMK7").Value = Text86.Text
        Else
            Rs2.Fields("SHMK7").Value = ""
        End If

        If Trim(Text87.Text) <> "" Then
            Rs2.Fields("SHMK8").Value = Text87.Text
        Else
            Rs2.Fields("SHMK8").Value = ""
        End If

        If Trim(Text88.Text) <> "" Then
            Rs2.Fields("SHMK9").Value = Text88.Text
        Else
            Rs2.Fields("SHMK9").Value = ""
        End If

        If Trim(Text89.Text) <> "" Then
            Rs2.Fields("SHMK10").Value = Text89.Text
        Else
            Rs2.Fields("SHMK10").Value = ""
        End If

        ' Text810 to Text819 map in order to SDMK1 to SDMK10, under the same rule that a blank box
        ' clears its field.
        If Trim(Text810.Text) <> "" Then
            Rs2.Fields("SDMK1").Value = Text810.Text
        Else
            Rs2.Fields("SDMK1").Value = ""
        End If

        If Trim(Text811.Text) <> "" Then
            Rs2.Fields("SDMK2").Value = Text811.Text
        Else
            Rs2.Fields("SDMK2").Value = ""
        End If

        If Trim(Text812.Text) <> "" Then
            Rs2.Fields("SDMK3").Value = Text812.Text
        Else
            Rs2.Fields("SDMK3").Value = ""
        End If

        If Trim(Text813.Text) <> "" Then
            Rs2.Fields("SDMK4").Value = Text813.Text
        Else
            Rs2.Fields("SDMK4").Value = ""
        End If

        If Trim(Text814.Text) <> "" Then
            Rs2.Fields("SDMK5").Value = Text814.Text
        Else
            Rs2.Fields("SDMK5").Value = ""
        End If

        If Trim(Text815.Text) <> "" Then
            Rs2.Fields("SDMK6").Value = Text815.Text
        Else
            Rs2.Fields("SDMK6").Value = ""
        End If

        If Trim(Text816.Text) <> "" Then
            Rs2.Fields("SDMK7").Value = Text816.Text
        Else
            Rs2.Fields("SDMK7").Value = ""
        End If

        If Trim(Text817.Text) <> "" Then
            Rs2.Fields("SDMK8").Value = Text817.Text
        Else
            Rs2.Fields("SDMK8").Value = ""
        End If

        If Trim(Text818.Text) <> "" Then
            Rs2.Fields("SDMK9").Value = Text818.Text
        Else
            Rs2.Fields("SDMK9").Value = ""
        End If

        If Trim(Text819.Text) <> "" Then
            Rs2.Fields("SDMK10").Value = Text819.Text
        Else
            Rs2.Fields("SDMK10").Value = ""
        End If

        ' DESA, DESB and INDT take Text820, Text821 and Text822, and a blank box clears the field
        ' the same way.
        If Trim(Text820.Text) <> "" Then
            Rs2.Fields("DESA").Value = Text820.Text
        Else
            Rs2.Fields("DESA").Value = ""
        End If

        If Trim(Text821.Text) <> "" Then
            Rs2.Fields("DESB").Value = Text821.Text
        Else
            Rs2.Fields("DESB").Value = ""
        End If

        If Trim(Text822.Text) <> "" Then
            Rs2.Fields("INDT").Value = Text822.Text
        Else
            Rs2.Fields("INDT").Value = ""
        End If

        ' For this list of PI, PRC and QT forms, Text823 to Text831 and Text8101 fill TERM1 to
        ' TERM6 and the LC fields. Every other PRTFORM sends the same boxes to shipping and LC
        ' fields instead, so one box lands in a different field by form; Text829, for example, is
        ' LCCSTM here but LCADB in the other branch. Unlike the mark boxes, a blank box in either
        ' branch leaves its field unchanged rather than clearing it.
        If (PRTFORM = "PIPRT") Or (PRTFORM = "PIMAIL") Or (PRTFORM = "PIEXCEL") Or (PRTFORM = "PRCPRT") Or (PRTFORM = "PRCMAIL") Or (PRTFORM = "PRCEXCEL") Or (PRTFORM = "QTPRT") Or (PRTFORM = "QTMAIL") Or (PRTFORM = "QTEXCEL") Or (PRTFORM = "NCMPI") Or (PRTFORM = "MEXICOPI") Then
            If Trim(Text823.Text) <> "" Then
                Rs2.Fields("TERM1").Value = Text823.Text
            End If

            If Trim(Text824.Text) <> "" Then
                Rs2.Fields("TERM2").Value = Text824.Text
            End If

            If Trim(Text825.Text) <> "" Then
                Rs2.Fields("TERM3").Value = Text825.Text
            End If

            If Trim(Text826.Text) <> "" Then
                Rs2.Fields("TERM4").Value = Text826.Text
            End If

            If Trim(Text827.Text) <> "" Then
                Rs2.Fields("TERM5").Value = Text827.Text
            End If

            If Trim(Text828.Text) <> "" Then
                Rs2.Fields("TERM6").Value = Text828.Text
            End If

            If Trim(Text829.Text) <> "" Then
                Rs2.Fields("LCCSTM").Value = Text829.Text
            End If

            ' In this branch Text830 and Text831 fill LCADA and LCADB, whereas the other branch
            ' sends them to LCID and LCOPDT.
            If Trim(Text830.Text) <> "" Then
                Rs2.Fields("LCADA").Value = Text830.Text
            End If

            If Trim(Text831.Text) <> "" Then
                Rs2.Fields("LCADB").Value = Text831.Text
            End If

            ' Text8101 goes to LCADC in both branches.
            If Trim(Text8101.Text) <> "" Then
                Rs2.Fields("LCADC").Value = Text8101.Text
            End If
        Else
            ' For every other form, Text823 to Text826 fill SHDT, VESSEL, SHPRT and DESTN. Text827
            ' to Text829 and Text8101 fill the LC name and address fields, and Text830 to Text832
            ' fill LCID, LCOPDT and LCBK. Text832 is read only in this branch.
            If Trim(Text823.Text) <> "" Then
                Rs2.Fields("SHDT").Value = Text823.Text
            End If

            If Trim(Text824.Text) <> "" Then
                Rs2.Fields("VESSEL").Value = Text824.Text
            End If

            If Trim(Text825.Text) <> "" Then
                Rs2.Fields("SHPRT").Value = Text825.Text
            End If

            If Trim(Text826.Text) <> "" Then
                Rs2.Fields("DESTN").Value = Text826.Text
            End If

            If Trim(Text827.Text) <> "" Then
                Rs2.Fields("LCCSTM").Value = Text827.Text
            End If

            If Trim(Text828.Text) <> "" Then
                Rs2.Fields("LCADA").Value = Text828.Text
            End If

            If Trim(Text829.Text) <> "" Then
                Rs2.Fields("LCADB").Value = Text829.Text
            End If

            If Trim(Text8101.Text) <> "" Then
                Rs2.Fields("LCADC").Value = Text8101.Text
            End If

            If Trim(Text830.Text) <> "" Then
                Rs2.Fields("LCID").Value = Text830.Text
            End If

            If Trim(Text831.Text) <> "" Then
                Rs2.Fields("LCOPDT").Value = Text831.Text
            End If

            If Trim(Text832.Text) <> "" Then
                Rs2.Fields("LCBK").Value = Text832.Text
            End If
        End If

        ' Terms and extra charges are stored only for this second list, which shares only PIPRT,
        ' NCMPI and MEXICOPI with the list above. Those three forms save both the TERM fields and
        ' this block. PIMAIL saves the TERM fields but none of this block, while INPRNT or PIFBND
        ' save the shipping fields plus this block.
        If (PRTFORM = "INPRNT") Or (PRTFORM = "INEXCEL") Or (PRTFORM = "NCMINV") Or (PRTFORM = "INMAIL") Or (PRTFORM = "PIPRT") Or (PRTFORM = "PIFBND") Or (PRTFORM = "NTURMK") Or (PRTFORM = "RTMEXICO") Or (PRTFORM = "NCMPI") Or (PRTFORM = "MEXICOPI") Then
            If Trim(Text873.Text) <> "" Then
                Rs2.Fields("TERMS").Value = Text873.Text
            Else
                Rs2.Fields("TERMS").Value = ""
            End If

            If Trim(Text874.Text) <> "" Then
                Rs2.Fields("PTERM").Value = Text874.Text
            Else
                Rs2.Fields("PTERM").Value = ""
            End If
            ' MTERM and MPTERM take the raw box text, even when the field was just stored as "". A
            ' box holding only spaces therefore leaves spaces in these variables while TERMS or
            ' PTERM holds "".
            MTERM = Text873.Text
            MPTERM = Text874.Text

            ' A blank currency box does not clear UDLR; it stores the default text "U. S. DOLLARS"
            ' instead.
            If Trim(Text875.Text) <> "" Then
                Rs2.Fields("UDLR").Value = Text875.Text
            Else
                Rs2.Fields("UDLR").Value = "U. S. DOLLARS"
            End If

            If Trim(Text876.Text) <> "" Then
                Rs2.Fields("LSTRM").Value = Text876.Text
            Else
                Rs2.Fields("LSTRM").Value = ""
            End If

            ' A description box that still shows the literal text "TextBox1" counts as blank and
            ' stores "", the same as an empty box. And does not short-circuit, so both tests
            ' always run, which is harmless because neither can fail.
            If (Trim(Text877.Text)) <> "" And Trim(Text877.Text) <> "TextBox1" Then
                Rs2.Fields("OTPI1").Value = Text877.Text
            Else
                Rs2.Fields("OTPI1").Value = ""
            End If

            ' The box text is converted to a number for this test, so each non-blank amount box must
            ' hold a numeric value. A blank box or a value of 0, such as "0" or "0.00", stores 0.
            If Trim(Text878.Text) <> "" AndAlso Text878.Text <> 0 Then
                Rs2.Fields("OTPIA1").Value = CDbl(Text878.Text)
            Else
                Rs2.Fields("OTPIA1").Value = 0
            End If

            If (Trim(Text879.Text)) <> "" And Trim(Text879.Text) <> "TextBox1" Then
                Rs2.Fields("OTPI2").Value = Text879.Text
            Else
                Rs2.Fields("OTPI2").Value = ""
            End If

            If Trim(Text880.Text) <> "" AndAlso Text880.Text <> 0 Then
                Rs2.Fields("OTPIA2").Value = CDbl(Text880.Text)
            Else
                Rs2.Fields("OTPIA2").Value = 0
            End If

            If (Trim(Text881.Text)) <> "" And Trim(Text881.Text) <> "TextBox1" Then
                Rs2.Fields("OTPI3").Value = Text881.Text
            Else
                Rs2.Fields("OTPI3").Value = ""
            End If

            If Trim(Text882.Text) <> "" AndAlso Text882.Text <> 0 Then
                Rs2.Fields("OTPIA3").Value = CDbl(Text882.Text)
            Else
                Rs2.Fields("OTPIA3").Value = 0
            End If

            If (Trim(Text883.Text)) <> "" And Trim(Text883.Text) <> "TextBox1" Then
                Rs2.Fields("OTPI4").Value = Text883.Text
            Else
                Rs2.Fields("OTPI4").Value = ""
            End If

            If Trim(Text884.Text) <> "" AndAlso Text884.Text <> 0 Then
                Rs2.Fields("OTPIA4").Value = CDbl(Text884.Text)
            Else
                Rs2.Fields("OTPIA4").Value = 0
            End If

            If (Trim(Text885.Text)) <> "" And Trim(Text885.Text) <> "TextBox1" Then
                Rs2.Fields("OTPI5").Value = Text885.Text
            Else
                Rs2.Fields("OTPI5").Value = ""
            End If

            If Trim(Text886.Text) <> "" AndAlso Text886.Text <> 0 Then
                Rs2.Fields("OTPIA5").Value = CDbl(Text886.Text)
            Else
                Rs2.Fields("OTPIA5").Value = 0
            End If

            If (Trim(Text887.Text)) <> "" And Trim(Text887.Text) <> "TextBox1" Then
                Rs2.Fields("OTPI6").Value = Text887.Text
            Else
                Rs2.Fields("OTPI6").Value = ""
            End If

            If Trim(Text888.Text) <> "" AndAlso Text888.Text <> 0 Then
                Rs2.Fields("OTPIA6").Value = CDbl(Text888.Text)
            Else
                Rs2.Fields("OTPIA6").Value = 0
            End If

            ' OTDI1 to OTDI6 and their amounts OTDIA1 to OTDIA6 come from Text889 to Text8100 in
            ' the same pairs. Their amounts are subtracted rather than added when OTAMT is
            ' computed after the Update.
            If (Trim(Text889.Text)) <> "" And Trim(Text889.Text) <> "TextBox1" Then
                Rs2.Fields("OTDI1").Value = Text889.Text
            Else
                Rs2.Fields("OTDI1").Value = ""
            End If

            If Trim(Text890.Text) <> "" AndAlso Text890.Text <> 0 Then
                Rs2.Fields("OTDIA1").Value = CDbl(Text890.Text)
            Else
                Rs2.Fields("OTDIA1").Value = 0
            End If

            If (Trim(Text891.Text)) <> "" And Trim(Text891.Text) <> "TextBox1" Then
                Rs2.Fields("OTDI2").Value = Text891.Text
            Else
                Rs2.Fields("OTDI2").Value = ""
            End If

            If Trim(Text892.Text) <> "" AndAlso Text892.Text <> 0 Then
                Rs2.Fields("OTDIA2").Value = CDbl(Text892.Text)
            Else
                Rs2.Fields("OTDIA2").Value = 0
            End If

            If (Trim(Text893.Text)) <> "" And Trim(Text893.Text) <> "TextBox1" Then
                Rs2.Fields("OTDI3").Value = Text893.Text
            Else
                Rs2.Fields("OTDI3").Value = ""
            End If

            If Trim(Text894.Text) <> "" AndAlso Text894.Text <> 0 Then
                Rs2.Fields("OTDIA3").Value = CDbl(Text894.Text)
            Else
                Rs2.Fields("OTDIA3").Value = 0
            End If

            If (Trim(Text895.Text)) <> "" And Trim(Text895.Text) <> "TextBox1" Then
                Rs2.Fields("OTDI4").Value = Text895.Text
            Else
                Rs2.Fields("OTDI4").Value = ""
            End If

            If Trim(Text896.Text) <> "" AndAlso Text896.Text <> 0 Then
                Rs2.Fields("OTDIA4").Value = CDbl(Text896.Text)
            Else
                Rs2.Fields("OTDIA4").Value = 0
            End If

            If (Trim(Text897.Text)) <> "" And Trim(Text897.Text) <> "TextBox1" Then
                Rs2.Fields("OTDI5").Value = Text897.Text
            Else
                Rs2.Fields("OTDI5").Value = ""
            End If

            If Trim(Text898.Text) <> "" AndAlso Text898.Text <> 0 Then
                Rs2.Fields("OTDIA5").Value = CDbl(Text898.Text)
            Else
                Rs2.Fields("OTDIA5").Value = 0
            End If

            If (Trim(Text899.Text)) <> "" And Trim(Text899.Text) <> "TextBox1" Then
                Rs2.Fields("OTDI6").Value = Text899.Text
            Else
                Rs2.Fields("OTDI6").Value = ""
            End If

            ' Text8100 is the amount box for the sixth deduction and follows Text899. If any
            ' amount conversion in this block throws, the exception leaves the handler before the
            ' Update below is reached.
            If Trim(Text8100.Text) <> "" AndAlso Text8100.Text <> 0 Then
                Rs2.Fields("OTDIA6").Value = CDbl(Text8100.Text)
            Else
                Rs2.Fields("OTDIA6").Value = 0
            End If
        End If

        ' This first Update stores the marks, descriptions, branch fields and charges, so the
        ' totals below are computed from the stored amounts.
        Rs2.Update()

        ' This uses the same form list as the charge block, so OTAMT and OTEXPN are recalculated
        ' only when the amounts were just written. For other forms, both keep their earlier
        ' values.
        If (PRTFORM = "INPRNT") Or (PRTFORM = "INEXCEL") Or (PRTFORM = "NCMINV") Or (PRTFORM = "INMAIL") Or (PRTFORM = "PIPRT") Or (PRTFORM = "PIFBND") Or (PRTFORM = "NTURMK") Or (PRTFORM = "RTMEXICO") Or (PRTFORM = "NCMPI") Or (PRTFORM = "MEXICOPI") Then
            ' OTAMT is the charges minus the deductions. For example, OTPIA1 = 100, OTPIA2 = 25.5
            ' and OTDIA1 = 10, with the rest at 0, give 100 + 25.5 - 10 = 115.5.
            OTAMT = CDbl(Rs2.Fields("OTPIA1").Value) + CDbl(Rs2.Fields("OTPIA2").Value) + CDbl(Rs2.Fields("OTPIA3").Value) + CDbl(Rs2.Fields("OTPIA4").Value) + CDbl(Rs2.Fields("OTPIA5").Value) + CDbl(Rs2.Fields("OTPIA6").Value) - CDbl(Rs2.Fields("OTDIA1").Value) - CDbl(Rs2.Fields("OTDIA2").Value) - CDbl(Rs2.Fields("OTDIA3").Value) - CDbl(Rs2.Fields("OTDIA4").Value) - CDbl(Rs2.Fields("OTDIA5").Value) - CDbl(Rs2.Fields("OTDIA6").Value)

            ' OTEXPN depends on whether any single amount is non-zero, not on the net. A 50 charge
            ' and a 50 deduction give OTAMT 0 yet OTEXPN "Y", and OTEXPN is "N" only when all
            ' twelve amounts are 0.
            If (Rs2.Fields("OTPIA1").Value <> 0) Or (Rs2.Fields("OTPIA2").Value <> 0) Or (Rs2.Fields("OTPIA3").Value <> 0) Or (Rs2.Fields("OTPIA4").Value <> 0) Or (Rs2.Fields("OTPIA5").Value <> 0) Or (Rs2.Fields("OTPIA6").Value <> 0) Or (Rs2.Fields("OTDIA1").Value <> 0) Or (Rs2.Fields("OTDIA2").Value <> 0) Or (Rs2.Fields("OTDIA3").Value <> 0) Or (Rs2.Fields("OTDIA4").Value <> 0) Or (Rs2.Fields("OTDIA5").Value <> 0) Or (Rs2.Fields("OTDIA6").Value <> 0) Then
                OTEXPN = "Y"
            Else
                OTEXPN = "N"
            End If
        End If

        ' Text833 to Text872 map in order to OLN11 to OLN50 for every print form. Each field is
        ' cleared to "" when its box is blank, and non-blank text is stored untrimmed.
        If Trim(Text833.Text) <> "" Then
            Rs2.Fields("OLN11").Value = Text833.Text
        Else
            Rs2.Fields("OLN11").Value = ""
        End If

        If Trim(Text834.Text) <> "" Then
            Rs2.Fields("OLN12").Value = Text834.Text
        Else
            Rs2.Fields("OLN12").Value = ""
        End If

        If Trim(Text835.Text) <> "" Then
            Rs2.Fields("OLN13").Value = Text835.Text
        Else
            Rs2.Fields("OLN13").Value = ""
        End If

        If Trim(Text836.Text) <> "" Then
            Rs2.Fields("OLN14").Value = Text836.Text
        Else
            Rs2.Fields("OLN14").Value = ""
        End If

        If Trim(Text837.Text) <> "" Then
            Rs2.Fields("OLN15").Value = Text837.Text
        Else
            Rs2.Fields("OLN15").Value = ""
        End If

        If Trim(Text838.Text) <> "" Then
            Rs2.Fields("OLN16").Value = Text838.Text
        Else
            Rs2.Fields("OLN16").Value = ""
        End If

        If Trim(Text839.Text) <> "" Then
            Rs2.Fields("OLN17").Value = Text839.Text
        Else
            Rs2.Fields("OLN17").Value = ""
        End If

        If Trim(Text840.Text) <> "" Then
            Rs2.Fields("OLN18").Value = Text840.Text
        Else
            Rs2.Fields("OLN18").Value = ""
        End If

        If Trim(Text841.Text) <> "" Then
            Rs2.Fields("OLN19").Value = Text841.Text
        Else
            Rs2.Fields("OLN19").Value = ""
        End If

        If Trim(Text842.Text) <> "" Then
            Rs2.Fields("OLN20").Value = Text842.Text
        Else
            Rs2.Fields("OLN20").Value = ""
        End If

        If Trim(Text843.Text) <> "" Then
            Rs2.Fields("OLN21").Value = Text843.Text
        Else
            Rs2.Fields("OLN21").Value = ""
        End If

        If Trim(Text844.Text) <> "" Then
            Rs2.Fields("OLN22").Value = Text844.Text
        Else
            Rs2.Fields("OLN22").Value = ""
        End If

        If Trim(Text845.Text) <> "" Then
            Rs2.Fields("OLN23").Value = Text845.Text
        Else
            Rs2.Fields("OLN23").Value = ""
        End If

        If Trim(Text846.Text) <> "" Then
            Rs2.Fields("OLN24").Value = Text846.Text
        Else
            Rs2.Fields("OLN24").Value = ""
        End If

        If Trim(Text847.Text) <> "" Then
            Rs2.Fields("OLN25").Value = Text847.Text
        Else
            Rs2.Fields("OLN25").Value = ""
        End If

        If Trim(Text848.Text) <> "" Then
            Rs2.Fields("OLN26").Value = Text848.Text
        Else
            Rs2.Fields("OLN26").Value = ""
        End If

        If Trim(Text849.Text) <> "" Then
            Rs2.Fields("OLN27").Value = Text849.Text
        Else
            Rs2.Fields("OLN27").Value = ""
        End If

        If Trim(Text850.Text) <> "" Then
            Rs2.Fields("OLN28").Value = Text850.Text
        Else
            Rs2.Fields("OLN28").Value = ""
        End If

        If Trim(Text851.Text) <> "" Then
            Rs2.Fields("OLN29").Value = Text851.Text
        Else
            Rs2.Fields("OLN29").Value = ""
        End If

        If Trim(Text852.Text) <> "" Then
            Rs2.Fields("OLN30").Value = Text852.Text
        Else
            Rs2.Fields("OLN30").Value = ""
        End If

        If Trim(Text853.Text) <> "" Then
            Rs2.Fields("OLN31").Value = Text853.Text
        Else
            Rs2.Fields("OLN31").Value = ""
        End If

        If Trim(Text854.Text) <> "" Then
            Rs2.Fields("OLN32").Value = Text854.Text
        Else
            Rs2.Fields("OLN32").Value = ""
        End If

        If Trim(Text855.Text) <> "" Then
            Rs2.Fields("OLN33").Value = Text855.Text
        Else
            Rs2.Fields("OLN33").Value = ""
        End If

        If Trim(Text856.Text) <> "" Then
            Rs2.Fields("OLN34").Value = Text856.Text
        Else
            Rs2.Fields("OLN34").Value = ""
        End If

        If Trim(Text857.Text) <> "" Then
            Rs2.Fields("OLN35").Value = Text857.Text
        Else
            Rs2.Fields("OLN35").Value = ""
        End If

        If Trim(Text858.Text) <> "" Then
            Rs2.Fields("OLN36").Value = Text858.Text
        Else
            Rs2.Fields("OLN36").Value = ""
        End If

        If Trim(Text859.Text) <> "" Then
            Rs2.Fields("OLN37").Value = Text859.Text
        Else
            Rs2.Fields("OLN37").Value = ""
        End If

        If Trim(Text860.Text) <> "" Then
            Rs2.Fields("OLN38").Value = Text860.Text
        Else
            Rs2.Fields("OLN38").Value = ""
        End If

        If Trim(Text861.Text) <> "" Then
            Rs2.Fields("OLN39").Value = Text861.Text
        Else
            Rs2.Fields("OLN39").Value = ""
        End If

        If Trim(Text862.Text) <> "" Then
            Rs2.Fields("OLN40").Value = Text862.Text
        Else
            Rs2.Fields("OLN40").Value = ""
        End If

        If Trim(Text863.Text) <> "" Then
            Rs2.Fields("OLN41").Value = Text863.Text
        Else
            Rs2.Fields("OLN41").Value = ""
        End If

        If Trim(Text864.Text) <> "" Then
            Rs2.Fields("OLN42").Value = Text864.Text
        Else
            Rs2.Fields("OLN42").Value = ""
        End If

        If Trim(Text865.Text) <> "" Then
            Rs2.Fields("OLN43").Value = Text865.Text
        Else
            Rs2.Fields("OLN43").Value = ""
        End If

        If Trim(Text866.Text) <> "" Then
            Rs2.Fields("OLN44").Value = Text866.Text
        Else
            Rs2.Fields("OLN44").Value = ""
        End If

        If Trim(Text867.Text) <> "" Then
            Rs2.Fields("OLN45").Value = Text867.Text
        Else
            Rs2.Fields("OLN45").Value = ""
        End If

        If Trim(Text868.Text) <> "" Then
            Rs2.Fields("OLN46").Value = Text868.Text
        Else
            Rs2.Fields("OLN46").Value = ""
        End If

        If Trim(Text869.Text) <> "" Then
            Rs2.Fields("OLN47").Value = Text869.Text
        Else
            Rs2.Fields("OLN47").Value = ""
        End If

        If Trim(Text870.Text) <> "" Then
            Rs2.Fields("OLN48").Value = Text870.Text
        Else
            Rs2.Fields("OLN48").Value = ""
        End If

        If Trim(Text871.Text) <> "" Then
            Rs2.Fields("OLN49").Value = Text871.Text
        Else
            Rs2.Fields("OLN49").Value = ""
        End If

        If Trim(Text872.Text) <> "" Then
            Rs2.Fields("OLN50").Value = Text872.Text
        Else
            Rs2.Fields("OLN50").Value = ""
        End If

        ' This second Update stores the OLN lines, which were assigned after the first Update. The
        ' record set is then closed.
        Rs2.Update()
        Rs2.Close()
        ' For GoVer "LOCAL" or "AZURE", Conn2 stays open after Rs2 is closed; for any other value
        ' it is closed here.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
        ' RsOp2 is set to "N" once Rs2 has been closed.
        RsOp2 = "N"
        ' OurNameChk is called last, after the record has been saved and Rs2 closed.
        OurNameChk()

    End Sub

End Class
