' Saves the edited header, marks, terms, charge and note lines from this form's text boxes into
' the current row of Rs2. The PRTFORM code decides which boxes map to which fields, and whether
' the term and charge fields are written at all. The handler writes the fields, calls Update, and
' reads the charge amounts back to set OTAMT and OTEXPN. It then writes the note lines and saves
' again. Finally it closes the recordset, closes Conn2 in some cases, and calls OurNameChk.
Imports ADODB
Imports System.Data.OleDb

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs2 must already be open on the row being edited. The handler assigns its fields directly
    ''' and closes it at the end, so a second click needs the recordset opened again elsewhere.
    ''' </summary>
    Private Sub CmdAray0_Click(sender As Object, e As EventArgs) Handles CmdAray0.Click
        ' LIDMK is set to "*" on every save, whatever the form type.
        Rs2.Fields("LIDMK").Value = "*"
        ' Only when CaseType is "RT" are ACODR and OTRODR refreshed from MACODR and MOTODR;
        ' otherwise those fields keep what the row already held.
        If CaseType = "RT" Then
            Rs2.Fields("ACODR").Value = MACODR
            Rs2.Fields("OTRODR").Value = MOTODR
        End If

        ' For these first six mark boxes the trimmed text is stored, so "  ABC " becomes "ABC". A
        ' blank or all-space box clears the field to an empty string.
        If Trim(Text80.Text) <> "" Then Rs2.Fields("SHMK1").Value = Trim(Text80.Text) Else Rs2.Fields("SHMK1").Value = ""
        If Trim(Text81.Text) <> "" Then Rs2.Fields("SHMK2").Value = Trim(Text81.Text) Else Rs2.Fields("SHMK2").Value = ""
        If Trim(Text82.Text) <> "" Then Rs2.Fields("SHMK3").Value = Trim(Text82.Text) Else Rs2.Fields("SHMK3").Value = ""
        If Trim(Text83.Text) <> "" Then Rs2.Fields("SHMK4").Value = Trim(Text83.Text) Else Rs2.Fields("SHMK4").Value = ""
        If Trim(Text84.Text) <> "" Then Rs2.Fields("SHMK5").Value = Trim(Text84.Text) Else Rs2.Fields("SHMK5").Value = ""
        If Trim(Text85.Text) <> "" Then Rs2.Fields("SHMK6").Value = Trim(Text85.Text) Else Rs2.Fields("SHMK6").Value = ""
        ' From SHMK7 onward, Trim is only used for the emptiness test; a non-blank box is stored
        ' with its leading and trailing spaces intact.
        If Trim(Text86.Text) <> "" Then Rs2.Fields("SHMK7").Value = Text86.Text Else Rs2.Fields("SHMK7").Value = ""
        If Trim(Text87.Text) <> "" Then Rs2.Fields("SHMK8").Value = Text87.Text Else Rs2.Fields("SHMK8").Value = ""
        If Trim(Text88.Text) <> "" Then Rs2.Fields("SHMK9").Value = Text88.Text Else Rs2.Fields("SHMK9").Value = ""
        If Trim(Text89.Text) <> "" Then Rs2.Fields("SHMK10").Value = Text89.Text Else Rs2.Fields("SHMK10").Value = ""
        If Trim(Text810.Text) <> "" Then Rs2.Fields("SDMK1").Value = Text810.Text Else Rs2.Fields("SDMK1").Value = ""
        If Trim(Text811.Text) <> "" Then Rs2.Fields("SDMK2").Value = Text811.Text Else Rs2.Fields("SDMK2").Value = ""
        If Trim(Text812.Text) <> "" Then Rs2.Fields("SDMK3").Value = Text812.Text Else Rs2.Fields("SDMK3").Value = ""
        If Trim(Text813.Text) <> "" Then Rs2.Fields("SDMK4").Value = Text813.Text Else Rs2.Fields("SDMK4").Value = ""
        If Trim(Text814.Text) <> "" Then Rs2.Fields("SDMK5").Value = Text814.Text Else Rs2.Fields("SDMK5").Value = ""
        If Trim(Text815.Text) <> "" Then Rs2.Fields("SDMK6").Value = Text815.Text Else Rs2.Fields("SDMK6").Value = ""
        If Trim(Text816.Text) <> "" Then Rs2.Fields("SDMK7").Value = Text816.Text Else Rs2.Fields("SDMK7").Value = ""
        If Trim(Text817.Text) <> "" Then Rs2.Fields("SDMK8").Value = Text817.Text Else Rs2.Fields("SDMK8").Value = ""
        If Trim(Text818.Text) <> "" Then Rs2.Fields("SDMK9").Value = Text818.Text Else Rs2.Fields("SDMK9").Value = ""
        If Trim(Text819.Text) <> "" Then Rs2.Fields("SDMK10").Value = Text819.Text Else Rs2.Fields("SDMK10").Value = ""

        ' DESA, DESB and INDT follow the same rule: non-blank text is stored untrimmed and a blank
        ' box clears the field. INDT receives the raw text, not a parsed value.
        If Trim(Text820.Text) <> "" Then Rs2.Fields("DESA").Value = Text820.Text Else Rs2.Fields("DESA").Value = ""
        If Trim(Text821.Text) <> "" Then Rs2.Fields("DESB").Value = Text821.Text Else Rs2.Fields("DESB").Value = ""
        If Trim(Text822.Text) <> "" Then Rs2.Fields("INDT").Value = Text822.Text Else Rs2.Fields("INDT").Value = ""

        ' The same boxes Text823 to Text831 feed different fields depending on PRTFORM. For the
        ' listed proforma and quotation codes they fill TERM1 to TERM6 and letter-of-credit
        ' address fields. For every other code they fill shipping fields instead. For example,
        ' Text827 goes to TERM5 here but to LCCSTM in the other branch.
        If PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
            ' Unlike the fields above, these have no Else. A blank box leaves the existing field
            ' value untouched rather than clearing it.
            If Trim(Text823.Text) <> "" Then Rs2.Fields("TERM1").Value = Text823.Text
            If Trim(Text824.Text) <> "" Then Rs2.Fields("TERM2").Value = Text824.Text
            If Trim(Text825.Text) <> "" Then Rs2.Fields("TERM3").Value = Text825.Text
            If Trim(Text826.Text) <> "" Then Rs2.Fields("TERM4").Value = Text826.Text
            If Trim(Text827.Text) <> "" Then Rs2.Fields("TERM5").Value = Text827.Text
            If Trim(Text828.Text) <> "" Then Rs2.Fields("TERM6").Value = Text828.Text

            If Trim(Text829.Text) <> "" Then Rs2.Fields("LCCSTM").Value = Text829.Text
            If Trim(Text830.Text) <> "" Then Rs2.Fields("LCADA").Value = Text830.Text
            If Trim(Text831.Text) <> "" Then Rs2.Fields("LCADB").Value = Text831.Text
            If Trim(Text8101.Text) <> "" Then Rs2.Fields("LCADC").Value = Text8101.Text
        Else
            ' For every other PRTFORM the boxes carry shipment details. Again a blank box leaves
            ' the stored value as it was.
            If Trim(Text823.Text) <> "" Then Rs2.Fields("SHDT").Value = Text823.Text
            If Trim(Text824.Text) <> "" Then Rs2.Fields("VESSEL").Value = Text824.Text
            If Trim(Text825.Text) <> "" Then Rs2.Fields("SHPRT").Value = Text825.Text
            If Trim(Text826.Text) <> "" Then Rs2.Fields("DESTN").Value = Text826.Text

            If Trim(Text827.Text) <> "" Then Rs2.Fields("LCCSTM").Value = Text827.Text
            If Trim(Text828.Text) <> "" Then Rs2.Fields("LCADA").Value = Text828.Text
            If Trim(Text829.Text) <> "" Then Rs2.Fields("LCADB").Value = Text829.Text
            If Trim(Text8101.Text) <> "" Then Rs2.Fields("LCADC").Value = Text8101.Text
            ' Here Text830 and Text831 go to LCID and LCOPDT, whereas in the first branch the same
            ' two boxes go to LCADA and LCADB. Text832 is read only in this branch.
            If Trim(Text830.Text) <> "" Then Rs2.Fields("LCID").Value = Text830.Text
            If Trim(Text831.Text) <> "" Then Rs2.Fields("LCOPDT").Value = Text831.Text
            If Trim(Text832.Text) <> "" Then Rs2.Fields("LCBK").Value = Text832.Text

        End If

        ' This list differs from the one above. It includes invoice codes such as INPRNT and
        ' NCMINV as well as some proforma codes. The same list is repeated below, so the amounts
        ' read back after the first Update are exactly the ones written here.
        If PRTFORM = "INPRNT" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "NCMINV" Or _
           PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or _
           PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
            ' TERMS and PTERM are cleared when their boxes are blank.
            If Trim(Text873.Text) <> "" Then Rs2.Fields("TERMS").Value = Text873.Text Else Rs2.Fields("TERMS").Value = ""
            If Trim(Text874.Text) <> "" Then Rs2.Fields("PTERM").Value = Text874.Text Else Rs2.Fields("PTERM").Value = ""

            ' MTERM and MPTERM take the raw box text, blank or untrimmed, whereas the record
            ' stores an empty string for a blank box.
            MTERM = Text873.Text
            MPTERM = Text874.Text

            ' A blank currency box is not left empty; UDLR gets the default "U. S. DOLLARS".
            If Trim(Text875.Text) <> "" Then Rs2.Fields("UDLR").Value = Text875.Text Else Rs2.Fields("UDLR").Value = "U. S. DOLLARS"
            If Trim(Text876.Text) <> "" Then Rs2.Fields("LSTRM").Value = Text876.Text Else Rs2.Fields("LSTRM").Value = ""

            ' A description box whose trimmed text is exactly "TextBox1" is treated like a blank
            ' one and stored as an empty string.
            If Trim(Text877.Text) <> "" And Trim(Text877.Text) <> "TextBox1" Then Rs2.Fields("OTPI1").Value = Text877.Text Else Rs2.Fields("OTPI1").Value = ""
            ' An amount box that is blank or does not hold a number is stored as 0.
            If AmtVal(Text878.Text) <> 0 Then Rs2.Fields("OTPIA1").Value = AmtVal(Text878.Text) Else Rs2.Fields("OTPIA1").Value = 0
            ' Each description field is paired with the amount box that follows it: OTPI2 with
            ' OTPIA2, and so on up to six charge lines.
            If Trim(Text879.Text) <> "" And Trim(Text879.Text) <> "TextBox1" Then Rs2.Fields("OTPI2").Value = Text879.Text Else Rs2.Fields("OTPI2").Value = ""
            If AmtVal(Text880.Text) <> 0 Then Rs2.Fields("OTPIA2").Value = AmtVal(Text880.Text) Else Rs2.Fields("OTPIA2").Value = 0
            If Trim(Text881.Text) <> "" And Trim(Text881.Text) <> "TextBox1" Then Rs2.Fields("OTPI3").Value = Text881.Text Else Rs2.Fields("OTPI3").Value = ""
            If AmtVal(Text882.Text) <> 0 Then Rs2.Fields("OTPIA3").Value = AmtVal(Text882.Text) Else Rs2.Fields("OTPIA3").Value = 0

            If Trim(Text883.Text) <> "" And Trim(Text883.Text) <> "TextBox1" Then Rs2.Fields("OTPI4").Value = Text883.Text Else Rs2.Fields("OTPI4").Value = ""
            If AmtVal(Text884.Text) <> 0 Then Rs2.Fields("OTPIA4").Value = AmtVal(Text884.Text) Else Rs2.Fields("OTPIA4").Value = 0
            If Trim(Text885.Text) <> "" And Trim(Text885.Text) <> "TextBox1" Then Rs2.Fields("OTPI5").Value = Text885.Text Else Rs2.Fields("OTPI5").Value = ""
            If AmtVal(Text886.Text) <> 0 Then Rs2.Fields("OTPIA5").Value = AmtVal(Text886.Text) Else Rs2.Fields("OTPIA5").Value = 0
            If Trim(Text887.Text) <> "" And Trim(Text887.Text) <> "TextBox1" Then Rs2.Fields("OTPI6").Value = Text887.Text Else Rs2.Fields("OTPI6").Value = ""
            If AmtVal(Text888.Text) <> 0 Then Rs2.Fields("OTPIA6").Value = AmtVal(Text888.Text) Else Rs2.Fields("OTPIA6").Value = 0

            ' The OTDI/OTDIA pairs are the six deduction lines. Their amounts are subtracted when
            ' OTAMT is computed below.
            If Trim(Text889.Text) <> "" And Trim(Text889.Text) <> "TextBox1" Then Rs2.Fields("OTDI1").Value = Text889.Text Else Rs2.Fields("OTDI1").Value = ""
            If AmtVal(Text890.Text) <> 0 Then Rs2.Fields("OTDIA1").Value = AmtVal(Text890.Text) Else Rs2.Fields("OTDIA1").Value = 0
            If Trim(Text891.Text) <> "" And Trim(Text891.Text) <> "TextBox1" Then Rs2.Fields("OTDI2").Value = Text891.Text Else Rs2.Fields("OTDI2").Value = ""
            If AmtVal(Text892.Text) <> 0 Then Rs2.Fields("OTDIA2").Value = AmtVal(Text892.Text) Else Rs2.Fields("OTDIA2").Value = 0
            If Trim(Text893.Text) <> "" And Trim(Text893.Text) <> "TextBox1" Then Rs2.Fields("OTDI3").Value = Text893.Text Else Rs2.Fields("OTDI3").Value = ""
            If AmtVal(Text894.Text) <> 0 Then Rs2.Fields("OTDIA3").Value = AmtVal(Text894.Text) Else Rs2.Fields("OTDIA3").Value = 0

            If Trim(Text895.Text) <> "" And Trim(Text895.Text) <> "TextBox1" Then Rs2.Fields("OTDI4").Value = Text895.Text Else Rs2.Fields("OTDI4").Value = ""
            If AmtVal(Text896.Text) <> 0 Then Rs2.Fields("OTDIA4").Value = AmtVal(Text896.Text) Else Rs2.Fields("OTDIA4").Value = 0
            If Trim(Text897.Text) <> "" And Trim(Text897.Text) <> "TextBox1" Then Rs2.Fields("OTDI5").Value = Text897.Text Else Rs2.Fields("OTDI5").Value = ""
            If AmtVal(Text898.Text) <> 0 Then Rs2.Fields("OTDIA5").Value = AmtVal(Text898.Text) Else Rs2.Fields("OTDIA5").Value = 0
            If Trim(Text899.Text) <> "" And Trim(Text899.Text) <> "TextBox1" Then Rs2.Fields("OTDI6").Value = Text899.Text Else Rs2.Fields("OTDI6").Value = ""
            ' Because every OTPIA and OTDIA field gets either a parsed number or 0 in this branch,
            ' the CDbl calls after Update never see a blank value for this form group.
            If AmtVal(Text8100.Text) <> 0 Then Rs2.Fields("OTDIA6").Value = AmtVal(Text8100.Text) Else Rs2.Fields("OTDIA6").Value = 0

        End If

        ' The first Update commits everything written so far. The charge fields are read back from
        ' Rs2 only after this point.
        Rs2.Update()

        If PRTFORM = "INPRNT" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "NCMINV" Or
           PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or
           PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
            ' OTAMT is the six charge amounts added together minus the six deductions. For
            ' example, charges of 100 and 50 with one deduction of 30 give 100 + 50 - 30 = 120.
            OTAMT = CDbl(Rs2.Fields("OTPIA1").Value) + CDbl(Rs2.Fields("OTPIA2").Value) + CDbl(Rs2.Fields("OTPIA3").Value) + CDbl(Rs2.Fields("OTPIA4").Value) + CDbl(Rs2.Fields("OTPIA5").Value) + CDbl(Rs2.Fields("OTPIA6").Value) -
                    CDbl(Rs2.Fields("OTDIA1").Value) - CDbl(Rs2.Fields("OTDIA2").Value) - CDbl(Rs2.Fields("OTDIA3").Value) - CDbl(Rs2.Fields("OTDIA4").Value) - CDbl(Rs2.Fields("OTDIA5").Value) - CDbl(Rs2.Fields("OTDIA6").Value)

            ' OTEXPN is "Y" when any of the twelve amounts is non-zero, not when the total is
            ' non-zero. A charge of 50 offset by a deduction of 50 gives an OTAMT of 0 but still
            ' sets OTEXPN to "Y". For form codes outside the list, neither OTAMT nor OTEXPN is
            ' changed.
            If Rs2.Fields("OTPIA1").Value <> 0 Or Rs2.Fields("OTPIA2").Value <> 0 Or Rs2.Fields("OTPIA3").Value <> 0 Or Rs2.Fields("OTPIA4").Value <> 0 Or Rs2.Fields("OTPIA5").Value <> 0 Or Rs2.Fields("OTPIA6").Value <> 0 Or
               Rs2.Fields("OTDIA1").Value <> 0 Or Rs2.Fields("OTDIA2").Value <> 0 Or Rs2.Fields("OTDIA3").Value <> 0 Or Rs2.Fields("OTDIA4").Value <> 0 Or Rs2.Fields("OTDIA5").Value <> 0 Or Rs2.Fields("OTDIA6").Value <> 0 Then
                OTEXPN = "Y"
            Else
                OTEXPN = "N"
            End If
        End If


        ' The forty note lines OLN11 to OLN50 come from Text833 to Text872 in order and are
        ' written for every PRTFORM. A blank box clears its line, and non-blank text is stored
        ' untrimmed.
        If Trim(Text833.Text) <> "" Then Rs2.Fields("OLN11").Value = Text833.Text Else Rs2.Fields("OLN11").Value = ""
        If Trim(Text834.Text) <> "" Then Rs2.Fields("OLN12").Value = Text834.Text Else Rs2.Fields("OLN12").Value = ""
        If Trim(Text835.Text) <> "" Then Rs2.Fields("OLN13").Value = Text835.Text Else Rs2.Fields("OLN13").Value = ""
        If Trim(Text836.Text) <> "" Then Rs2.Fields("OLN14").Value = Text836.Text Else Rs2.Fields("OLN14").Value = ""
        If Trim(Text837.Text) <> "" Then Rs2.Fields("OLN15").Value = Text837.Text Else Rs2.Fields("OLN15").Value = ""
        If Trim(Text838.Text) <> "" Then Rs2.Fields("OLN16").Value = Text838.Text Else Rs2.Fields("OLN16").Value = ""
        If Trim(Text839.Text) <> "" Then Rs2.Fields("OLN17").Value = Text839.Text Else Rs2.Fields("OLN17").Value = ""
        If Trim(Text840.Text) <> "" Then Rs2.Fields("OLN18").Value = Text840.Text Else Rs2.Fields("OLN18").Value = ""
        If Trim(Text841.Text) <> "" Then Rs2.Fields("OLN19").Value = Text841.Text Else Rs2.Fields("OLN19").Value = ""
        If Trim(Text842.Text) <> "" Then Rs2.Fields("OLN20").Value = Text842.Text Else Rs2.Fields("OLN20").Value = ""

        If Trim(Text843.Text) <> "" Then Rs2.Fields("OLN21").Value = Text843.Text Else Rs2.Fields("OLN21").Value = ""
        If Trim(Text844.Text) <> "" Then Rs2.Fields("OLN22").Value = Text844.Text Else Rs2.Fields("OLN22").Value = ""
        If Trim(Text845.Text) <> "" Then Rs2.Fields("OLN23").Value = Text845.Text Else Rs2.Fields("OLN23").Value = ""
        If Trim(Text846.Text) <> "" Then Rs2.Fields("OLN24").Value = Text846.Text Else Rs2.Fields("OLN24").Value = ""
        If Trim(Text847.Text) <> "" Then Rs2.Fields("OLN25").Value = Text847.Text Else Rs2.Fields("OLN25").Value = ""
        If Trim(Text848.Text) <> "" Then Rs2.Fields("OLN26").Value = Text848.Text Else Rs2.Fields("OLN26").Value = ""
        If Trim(Text849.Text) <> "" Then Rs2.Fields("OLN27").Value = Text849.Text Else Rs2.Fields("OLN27").Value = ""
        If Trim(Text850.Text) <> "" Then Rs2.Fields("OLN28").Value = Text850.Text Else Rs2.Fields("OLN28").Value = ""
        If Trim(Text851.Text) <> "" Then Rs2.Fields("OLN29").Value = Text851.Text Else Rs2.Fields("OLN29").Value = ""
        If Trim(Text852.Text) <> "" Then Rs2.Fields("OLN30").Value = Text852.Text Else Rs2.Fields("OLN30").Value = ""

        If Trim(Text853.Text) <> "" Then Rs2.Fields("OLN31").Value = Text853.Text Else Rs2.Fields("OLN31").Value = ""
        If Trim(Text854.Text) <> "" Then Rs2.Fields("OLN32").Value = Text854.Text Else Rs2.Fields("OLN32").Value = ""
        If Trim(Text855.Text) <> "" Then Rs2.Fields("OLN33").Value = Text855.Text Else Rs2.Fields("OLN33").Value = ""
        If Trim(Text856.Text) <> "" Then Rs2.Fields("OLN34").Value = Text856.Text Else Rs2.Fields("OLN34").Value = ""
        If Trim(Text857.Text) <> "" Then Rs2.Fields("OLN35").Value = Text857.Text Else Rs2.Fields("OLN35").Value = ""
        If Trim(Text858.Text) <> "" Then Rs2.Fields("OLN36").Value = Text858.Text Else Rs2.Fields("OLN36").Value = ""
        If Trim(Text859.Text) <> "" Then Rs2.Fields("OLN37").Value = Text859.Text Else Rs2.Fields("OLN37").Value = ""
        If Trim(Text860.Text) <> "" Then Rs2.Fields("OLN38").Value = Text860.Text Else Rs2.Fields("OLN38").Value = ""
        If Trim(Text861.Text) <> "" Then Rs2.Fields("OLN39").Value = Text861.Text Else Rs2.Fields("OLN39").Value = ""
        If Trim(Text862.Text) <> "" Then Rs2.Fields("OLN40").Value = Text862.Text Else Rs2.Fields("OLN40").Value = ""

        If Trim(Text863.Text) <> "" Then Rs2.Fields("OLN41").Value = Text863.Text Else Rs2.Fields("OLN41").Value = ""
        If Trim(Text864.Text) <> "" Then Rs2.Fields("OLN42").Value = Text864.Text Else Rs2.Fields("OLN42").Value = ""
        If Trim(Text865.Text) <> "" Then Rs2.Fields("OLN43").Value = Text865.Text Else Rs2.Fields("OLN43").Value = ""
        If Trim(Text866.Text) <> "" Then Rs2.Fields("OLN44").Value = Text866.Text Else Rs2.Fields("OLN44").Value = ""
        If Trim(Text867.Text) <> "" Then Rs2.Fields("OLN45").Value = Text867.Text Else Rs2.Fields("OLN45").Value = ""
        If Trim(Text868.Text) <> "" Then Rs2.Fields("OLN46").Value = Text868.Text Else Rs2.Fields("OLN46").Value = ""
        If Trim(Text869.Text) <> "" Then Rs2.Fields("OLN47").Value = Text869.Text Else Rs2.Fields("OLN47").Value = ""
        If Trim(Text870.Text) <> "" Then Rs2.Fields("OLN48").Value = Text870.Text Else Rs2.Fields("OLN48").Value = ""
        If Trim(Text871.Text) <> "" Then Rs2.Fields("OLN49").Value = Text871.Text Else Rs2.Fields("OLN49").Value = ""
        If Trim(Text872.Text) <> "" Then Rs2.Fields("OLN50").Value = Text872.Text Else Rs2.Fields("OLN50").Value = ""

        ' A second Update is needed because the note lines were changed after the first one.
        ' Without it they would not be saved before Close.
        Rs2.Update()
        Rs2.Close()
        ' Conn2 is closed only when GoVer is neither "LOCAL" nor "AZURE"; in those two cases the
        ' connection stays open after the recordset is closed.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
        ' RsOp2 is set to "N" immediately after Rs2 is closed.
        RsOp2 = "N"
        ' OurNameChk runs last, after the row has been saved and the recordset closed.
        Call OurNameChk()
    End Sub

    ''' <summary>
    ''' AmtVal turns an amount box into a number. Any text that IsNumeric accepts is converted with
    ''' CDbl, and anything else becomes 0. For example, "12.5" gives 12.5, while "" or "abc" gives
    ''' 0.
    ''' </summary>
    Private Function AmtVal(ByVal s As String) As Double
        If IsNumeric(s) Then Return CDbl(s)
        Return 0
    End Function

End Class
