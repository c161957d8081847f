' Copies the values typed into the form's text boxes into the current record of the ADODB
' recordset Rs2 when CmdAray0 is clicked, then saves and closes that record. The shared string
' PRTFORM decides which boxes feed which fields. One group of form codes stores term and reference
' fields; the other codes store shipping and reference fields. A listed set of codes also stores
' terms, currency and six pairs of charge and deduction amounts. Update is called twice: once
' before the charge total OTAMT and the flag OTEXPN are read back from the record, and again after
' the forty OLN fields are filled. Rs2 must already be open on a record when the button is
' clicked; afterwards it is closed, RsOp2 is set to "N" and OurNameChk runs.
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports Microsoft.VisualBasic
Imports System.DirectoryServices
Imports ADODB


Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes into whatever record Rs2 is positioned on and never moves it, so the caller must open
    ''' Rs2 and select the record first. Fields set by this click stay pending in the recordset
    ''' until the Update calls further down.
    ''' </summary>
    Private Sub CmdAray0_Click(sender As Object, e As EventArgs) Handles CmdAray0.Click
        ' LIDMK is set to "*" on every click, whatever PRTFORM or CaseType hold.
        Rs2.Fields("LIDMK").Value = "*"
        ' Only when CaseType is "RT" are the module values MACODR and MOTODR copied into ACODR and
        ' OTRODR. For any other case type those two fields keep the values already in the record.
        If CaseType = "RT" Then
            Rs2.Fields("ACODR").Value = MACODR
            Rs2.Fields("OTRODR").Value = MOTODR
        End If
        ' SHMK1 to SHMK10 take Text80 to Text89 in order, and a blank or all-space box clears its
        ' field to "". For SHMK1 to SHMK6 the trimmed text is stored. For SHMK7 to SHMK10 the box
        ' text is stored as typed, so a value such as " A " keeps its spaces.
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
        'Desc
        If Trim(Text810.Text) <> "" Then
            ' SDMK1 to SDMK10 take Text810 to Text819 in the same way. The text is stored
            ' untrimmed when it has any non-space character, and the field is set to "" otherwise.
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
        ' DESA, DESB and INDT take Text820, Text821 and Text822. A blank box clears the field, as
        ' for the mark fields above.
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
        ' Text823 onward are shared by both branches but land in different fields depending on
        ' PRTFORM. With PIPRT, QTPRT, PRCPRT and the other codes listed here, Text823 to Text828
        ' become TERM1 to TERM6, and Text829, Text830, Text831 and Text8101 become LCCSTM, LCADA,
        ' LCADB and LCADC. In both branches a blank box leaves the field's existing value in place
        ' instead of clearing it.
        If PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PRCPRT" _
          Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" _
          Or PRTFORM = "QTEXCEL" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then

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
            ' Reference Below
            If Trim(Text829.Text) <> "" Then
                Rs2.Fields("LCCSTM").Value = Text829.Text
            End If
            If Trim(Text830.Text) <> "" Then
                Rs2.Fields("LCADA").Value = Text830.Text
            End If
            If Trim(Text831.Text) <> "" Then
                Rs2.Fields("LCADB").Value = Text831.Text
            End If
            If Trim(Text8101.Text) <> "" Then
                Rs2.Fields("LCADC").Value = Text8101.Text
            End If
        Else
            ' For every other PRTFORM, Text823 to Text826 become SHDT, VESSEL, SHPRT and DESTN.
            ' The reference fields LCCSTM, LCADA and LCADB move to Text827, Text828 and Text829,
            ' while LCADC still comes from Text8101. Text830 to Text832 then fill LCID, LCOPDT and
            ' LCBK, so the same box can feed a different field from one form code to the next.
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
            ' Reference Below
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

        ' Only these form codes store terms, currency and the charge and deduction pairs. For any
        ' other code those fields keep the values already in the record when Update runs.
        If PRTFORM = "INPRNT" Or PRTFORM = "NCMINV" Or PRTFORM = "PIPRT" Or PRTFORM = "PIEXCEL" _
            Or PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" _
            Or PRTFORM = "MEXICOPI" Then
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
            ' MTERM and MPTERM receive the raw box text, including surrounding spaces or an empty
            ' string. The record fields above get "" for blank boxes instead.
            MTERM = Text873.Text
            MPTERM = Text874.Text

            If Trim(Text875.Text) <> "" Then
                Rs2.Fields("UDLR").Value = Text875.Text
            Else
                ' A blank currency box is not stored as "". The field falls back to the fixed text
                ' "U. S. DOLLARS", so UDLR is never left empty for these form codes.
                Rs2.Fields("UDLR").Value = "U. S. DOLLARS"
            End If
            If Trim(Text876.Text) <> "" Then
                Rs2.Fields("LSTRM").Value = Text876.Text
            Else
                Rs2.Fields("LSTRM").Value = ""
            End If
            ' FF1 keeps the trimmed description of the first charge, and it is set even when that
            ' box is blank.
            FF1 = Trim(Text877.Text)
            If Trim(Text877.Text) <> "" Then
                Rs2.Fields("OTPI1").Value = Text877.Text
            Else
                Rs2.Fields("OTPI1").Value = ""
            End If
            ' The box text is converted to a number for this comparison when it is numeric; blank
            ' or non-numeric text, and any text equal to zero, such as "0.00", stores 0. OTPIA1 to OTPIA6 are
            ' charges added to the total and OTDIA1 to OTDIA6 are deductions taken from it.
            If IsNumeric(Text878.Text) AndAlso CDbl(Text878.Text) <> 0 Then
                ' AndAlso short-circuits, so CDbl is only reached for text that IsNumeric accepts
                ' and cannot raise a conversion error on text such as "abc". For "12.50" the field
                ' receives 12.5. The same test is used for each of the twelve amount boxes below.
                Rs2.Fields("OTPIA1").Value = CDbl(Text878.Text)
            Else
                Rs2.Fields("OTPIA1").Value = 0
            End If
            ' OTPI2 to OTPI6 take their descriptions from the odd boxes Text879 to Text887. Their
            ' amounts OTPIA2 to OTPIA6 come from the even boxes Text880 to Text888, each pair
            ' handled like the first.
            If Trim(Text879.Text) <> "" Then
                Rs2.Fields("OTPI2").Value = Text879.Text
            Else
                Rs2.Fields("OTPI2").Value = ""
            End If
            If IsNumeric(Text880.Text) AndAlso CDbl(Text880.Text) <> 0 Then
                Rs2.Fields("OTPIA2").Value = CDbl(Text880.Text)
            Else
                Rs2.Fields("OTPIA2").Value = 0
            End If
            If Trim(Text881.Text) <> "" Then
                Rs2.Fields("OTPI3").Value = Text881.Text
            Else
                Rs2.Fields("OTPI3").Value = ""
            End If
            If IsNumeric(Text882.Text) AndAlso CDbl(Text882.Text) <> 0 Then
                Rs2.Fields("OTPIA3").Value = CDbl(Text882.Text)
            Else
                Rs2.Fields("OTPIA3").Value = 0
            End If
            If Trim(Text883.Text) <> "" Then
                Rs2.Fields("OTPI4").Value = Text883.Text
            Else
                Rs2.Fields("OTPI4").Value = ""
            End If
            If IsNumeric(Text884.Text) AndAlso CDbl(Text884.Text) <> 0 Then
                Rs2.Fields("OTPIA4").Value = CDbl(Text884.Text)
            Else
                Rs2.Fields("OTPIA4").Value = 0
            End If
            If Trim(Text885.Text) <> "" Then
                Rs2.Fields("OTPI5").Value = Text885.Text
            Else
                Rs2.Fields("OTPI5").Value = ""
            End If
            If IsNumeric(Text886.Text) AndAlso CDbl(Text886.Text) <> 0 Then
                Rs2.Fields("OTPIA5").Value = CDbl(Text886.Text)
            Else
                Rs2.Fields("OTPIA5").Value = 0
            End If
            If Trim(Text887.Text) <> "" Then
                Rs2.Fields("OTPI6").Value = Text887.Text
            Else
                Rs2.Fields("OTPI6").Value = ""
            End If
            If IsNumeric(Text888.Text) AndAlso CDbl(Text888.Text) <> 0 Then
                Rs2.Fields("OTPIA6").Value = CDbl(Text888.Text)
            Else
                Rs2.Fields("OTPIA6").Value = 0
            End If
            ' The deductions follow the same pattern. OTDI1 to OTDI6 take descriptions from
            ' Text889, Text891, Text893, Text895, Text897 and Text899, and OTDIA1 to OTDIA6 take
            ' amounts from Text890, Text892, Text894, Text896, Text898 and Text8100.
            If Trim(Text889.Text) <> "" Then
                Rs2.Fields("OTDI1").Value = Text889.Text
            Else
                Rs2.Fields("OTDI1").Value = ""
            End If
            If IsNumeric(Text890.Text) AndAlso CDbl(Text890.Text) <> 0 Then
                Rs2.Fields("OTDIA1").Value = CDbl(Text890.Text)
            Else
                Rs2.Fields("OTDIA1").Value = 0
            End If
            If Trim(Text891.Text) <> "" Then
                Rs2.Fields("OTDI2").Value = Text891.Text
            Else
                Rs2.Fields("OTDI2").Value = ""
            End If
            If IsNumeric(Text892.Text) AndAlso CDbl(Text892.Text) <> 0 Then
                Rs2.Fields("OTDIA2").Value = CDbl(Text892.Text)
            Else
                Rs2.Fields("OTDIA2").Value = 0
            End If
            If Trim(Text893.Text) <> "" Then
                Rs2.Fields("OTDI3").Value = Text893.Text
            Else
                Rs2.Fields("OTDI3").Value = ""
            End If
            If IsNumeric(Text894.Text) AndAlso CDbl(Text894.Text) <> 0 Then
                Rs2.Fields("OTDIA3").Value = CDbl(Text894.Text)
            Else
                Rs2.Fields("OTDIA3").Value = 0
            End If
            If Trim(Text895.Text) <> "" Then
                Rs2.Fields("OTDI4").Value = Text895.Text
            Else
                Rs2.Fields("OTDI4").Value = ""
            End If
            If IsNumeric(Text896.Text) AndAlso CDbl(Text896.Text) <> 0 Then
                Rs2.Fields("OTDIA4").Value = CDbl(Text896.Text)
            Else
                Rs2.Fields("OTDIA4").Value = 0
            End If
            If Trim(Text897.Text) <> "" Then
                Rs2.Fields("OTDI5").Value = Text897.Text
            Else
                Rs2.Fields("OTDI5").Value = ""
            End If
            If IsNumeric(Text898.Text) AndAlso CDbl(Text898.Text) <> 0 Then
                Rs2.Fields("OTDIA5").Value = CDbl(Text898.Text)
            Else
                Rs2.Fields("OTDIA5").Value = 0
            End If
            If Trim(Text899.Text) <> "" Then
                Rs2.Fields("OTDI6").Value = Text899.Text
            Else
                Rs2.Fields("OTDI6").Value = ""
            End If
            If IsNumeric(Text8100.Text) AndAlso CDbl(Text8100.Text) <> 0 Then
                Rs2.Fields("OTDIA6").Value = CDbl(Text8100.Text)
            Else
                Rs2.Fields("OTDIA6").Value = 0
            End If
        End If
        ' This first Update saves the header, terms and amounts to the row before the total below
        ' reads them back from Rs2.
        Rs2.Update()
        ' This list adds ORINGIN to the codes used above. For ORINGIN no amounts were written on
        ' this click, so the total is built from whatever the record already held, and each of the
        ' twelve amount fields must hold a value that CDbl can convert.
        If PRTFORM = "ORINGIN" Or PRTFORM = "INPRNT" Or PRTFORM = "PIPRT" Or PRTFORM = "PIEXCEL" Or PRTFORM = "NCMINV" _
            Or PRTFORM = "INMAIL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" _
            Or PRTFORM = "MEXICOPI" Then
            ' OTAMT is the six charges minus the six deductions. For example, OTPIA1 = 100, OTPIA2
            ' = 25.5 and OTDIA1 = 10, with the rest 0, give 100 + 25.5 - 10 = 115.5.
            OTAMT = CDbl(Rs2.Fields("OTPIA1").Value) + CDbl(Rs2.Fields("OTPIA2").Value) + CDbl(Rs2.Fields("OTPIA3").Value) + CDbl(Rs2.Fields("OTPIA4").Value) + CDbl(Rs2.Fields("OTPIA5").Value) + CDbl(Rs2.Fields("OTPIA6").Value) _
                  - CDbl(Rs2.Fields("OTDIA1").Value) - CDbl(Rs2.Fields("OTDIA2").Value) - CDbl(Rs2.Fields("OTDIA3").Value) - CDbl(Rs2.Fields("OTDIA4").Value) - CDbl(Rs2.Fields("OTDIA5").Value) - CDbl(Rs2.Fields("OTDIA6").Value)
            ' OTEXPN is "Y" when any single amount is non-zero, even if they cancel out. A 50
            ' charge and a 50 deduction give OTAMT = 0 but OTEXPN = "Y". Only twelve zero amounts
            ' give "N".
            If Rs2.Fields("OTPIA1").Value <> 0 Or Rs2.Fields("OTPIA2").Value <> 0 Or Rs2.Fields("OTPIA3").Value <> 0 Or Rs2.Fields("OTPIA4").Value <> 0 _
          Or Rs2.Fields("OTPIA5").Value <> 0 Or Rs2.Fields("OTPIA6").Value <> 0 Or Rs2.Fields("OTDIA1").Value <> 0 Or Rs2.Fields("OTDIA2").Value <> 0 _
          Or Rs2.Fields("OTDIA3").Value <> 0 Or Rs2.Fields("OTDIA4").Value <> 0 Or Rs2.Fields("OTDIA5").Value <> 0 _
          Or Rs2.Fields("OTDIA6").Value <> 0 Then
                OTEXPN = "Y"
            Else
                OTEXPN = "N"
            End If
        End If
        ' OLN11 to OLN50 take Text833 to Text872 in order, forty fields in all, and they are
        ' written for every PRTFORM. Non-blank text is stored untrimmed, and a blank box clears
        ' the field to "".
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
        ' The second Update saves the OLN fields and any other field set since the first one.
        ' Close must come after it, or the pending changes would not be kept.
        Rs2.Update()
        Rs2.Close()
        ' Conn2 is closed only when GoVer is neither "LOCAL" nor "AZURE". In those two modes the
        ' connection stays open after Rs2 is closed.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Conn2.Close()
        End If
        ' RsOp2 is set to "N" once Rs2 has been closed.
        RsOp2 = "N"
        ' OurNameChk runs last, after the record has been saved and closed, so it is not affected
        ' by any of the field writes in this method.
        OurNameChk()
    End Sub

End Class
