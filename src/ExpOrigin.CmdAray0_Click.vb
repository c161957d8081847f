' Copies the form's numbered text boxes into the current record of one of two ADO record sets,
' then calls a follow-on routine: OurNameChk, SoDataP or InsDataP. The record set must already be
' open and on a record when the button is clicked, since this handler only assigns fields and
' calls Update. For the Rs2 forms it also closes Rs2 and Conn2 itself. Before that close, it
' leaves results in shared state: the terms in ExpTableStru.MTERM and MPTERM, the sum of the OTPIA
' amounts less the OTDIA amounts in OTAMT, and the OTEXPN flag. Each text box is tied to a column
' only by its place in these assignment lists, so the lists act as the form's layout map.
Imports ADODB
Partial Public Class ExpOrigin
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Saves the typed values for the document chosen in ExpTableStru.PRTFORM, then starts that
	''' document's print step. The three blocks test different PRTFORM values, so at most one of
	''' them runs. Any other PRTFORM value saves nothing. Bank collection and origin forms write to
	''' Rs2; shipping order and insurance write to Rs20.
	''' </summary>
	Private Sub CmdAray0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdAray0.Click
		' The same text box feeds a different column for each document. For example, Text823 goes
		' to LCNO for JALRINEX, SHDT for the origin forms, PKCTN for SO and B4FROM2 for INSU. Moving or
		' renumbering a box on the form changes what lands in each column for every document.
		If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
			' LIDMK is set to "*" on every save for these forms, whatever was typed.
			Rs2.Fields("LIDMK").Value = "*" 
			' Every field in this block is overwritten on each save. A blank box stores "" for
			' text or 0 for amounts, so nothing from an earlier save is kept.
			If Trim(Text80.Text) <> "" Then
				' Text80 to Text85 go to SHMK1 to SHMK6 trimmed, so a box holding "  AB " stores
				' "AB". A box of only spaces fails the Trim test and stores "".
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
				' From SHMK7 on, Trim only decides whether the box counts as blank, and the stored
				' value is the text as typed. For example, " AB" goes to SHMK7 with its leading
				' space, while the same text in Text85 would store "AB". This holds for every
				' remaining text column in this block.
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
			If Trim(Text810.Text) <> "" Then
				' Text810 to Text819 fill SDMK1 to SDMK10 in order, so SDMKn comes from
				' Text(809+n). Text815, for instance, feeds SDMK6.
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
			If Trim(Text820.Text) <> "" Then
				' Text820 and Text821 feed DESA and DESB here, but the shipping-order and
				' insurance blocks send these two boxes to DESC and DESD of Rs20 instead.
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
				' The typed text is assigned to INDT with no date check in this handler, so any
				' conversion is left to the column.
				Rs2.Fields("INDT").Value = Text822.Text 
			Else
				Rs2.Fields("INDT").Value = "" 
			End If
			If Trim(Text837.Text) <> "" Then
				' OLN11 to OLN50 take Text837 to Text876 with a fixed offset of 826. Text850, for
				' example, gives 850 - 826 = OLN24. Inserting a box into this run would shift
				' every later line by one column.
				Rs2.Fields("OLN11").Value = Text837.Text 
			Else
				Rs2.Fields("OLN11").Value = "" 
			End If
			If Trim(Text838.Text) <> "" Then
				Rs2.Fields("OLN12").Value = Text838.Text 
			Else
				Rs2.Fields("OLN12").Value = "" 
			End If
			If Trim(Text839.Text) <> "" Then
				Rs2.Fields("OLN13").Value = Text839.Text 
			Else
				Rs2.Fields("OLN13").Value = "" 
			End If
			If Trim(Text840.Text) <> "" Then
				Rs2.Fields("OLN14").Value = Text840.Text 
			Else
				Rs2.Fields("OLN14").Value = "" 
			End If
			If Trim(Text841.Text) <> "" Then
				Rs2.Fields("OLN15").Value = Text841.Text 
			Else
				Rs2.Fields("OLN15").Value = "" 
			End If
			If Trim(Text842.Text) <> "" Then
				Rs2.Fields("OLN16").Value = Text842.Text 
			Else
				Rs2.Fields("OLN16").Value = "" 
			End If
			If Trim(Text843.Text) <> "" Then
				Rs2.Fields("OLN17").Value = Text843.Text 
			Else
				Rs2.Fields("OLN17").Value = "" 
			End If
			If Trim(Text844.Text) <> "" Then
				Rs2.Fields("OLN18").Value = Text844.Text 
			Else
				Rs2.Fields("OLN18").Value = "" 
			End If
			If Trim(Text845.Text) <> "" Then
				Rs2.Fields("OLN19").Value = Text845.Text 
			Else
				Rs2.Fields("OLN19").Value = "" 
			End If
			If Trim(Text846.Text) <> "" Then
				Rs2.Fields("OLN20").Value = Text846.Text 
			Else
				Rs2.Fields("OLN20").Value = "" 
			End If
			If Trim(Text847.Text) <> "" Then
				Rs2.Fields("OLN21").Value = Text847.Text 
			Else
				Rs2.Fields("OLN21").Value = "" 
			End If
			If Trim(Text848.Text) <> "" Then
				Rs2.Fields("OLN22").Value = Text848.Text 
			Else
				Rs2.Fields("OLN22").Value = "" 
			End If
			If Trim(Text849.Text) <> "" Then
				Rs2.Fields("OLN23").Value = Text849.Text 
			Else
				Rs2.Fields("OLN23").Value = "" 
			End If
			If Trim(Text850.Text) <> "" Then
				Rs2.Fields("OLN24").Value = Text850.Text 
			Else
				Rs2.Fields("OLN24").Value = "" 
			End If
			If Trim(Text851.Text) <> "" Then
				Rs2.Fields("OLN25").Value = Text851.Text 
			Else
				Rs2.Fields("OLN25").Value = "" 
			End If
			If Trim(Text852.Text) <> "" Then
				Rs2.Fields("OLN26").Value = Text852.Text 
			Else
				Rs2.Fields("OLN26").Value = "" 
			End If
			If Trim(Text853.Text) <> "" Then
				Rs2.Fields("OLN27").Value = Text853.Text 
			Else
				Rs2.Fields("OLN27").Value = "" 
			End If
			If Trim(Text854.Text) <> "" Then
				Rs2.Fields("OLN28").Value = Text854.Text 
			Else
				Rs2.Fields("OLN28").Value = "" 
			End If
			If Trim(Text855.Text) <> "" Then
				Rs2.Fields("OLN29").Value = Text855.Text 
			Else
				Rs2.Fields("OLN29").Value = "" 
			End If
			If Trim(Text856.Text) <> "" Then
				Rs2.Fields("OLN30").Value = Text856.Text 
			Else
				Rs2.Fields("OLN30").Value = "" 
			End If
			If Trim(Text857.Text) <> "" Then
				Rs2.Fields("OLN31").Value = Text857.Text 
			Else
				Rs2.Fields("OLN31").Value = "" 
			End If
			If Trim(Text858.Text) <> "" Then
				Rs2.Fields("OLN32").Value = Text858.Text 
			Else
				Rs2.Fields("OLN32").Value = "" 
			End If
			If Trim(Text859.Text) <> "" Then
				Rs2.Fields("OLN33").Value = Text859.Text 
			Else
				Rs2.Fields("OLN33").Value = "" 
			End If
			If Trim(Text860.Text) <> "" Then
				Rs2.Fields("OLN34").Value = Text860.Text 
			Else
				Rs2.Fields("OLN34").Value = "" 
			End If
			If Trim(Text861.Text) <> "" Then
				Rs2.Fields("OLN35").Value = Text861.Text 
			Else
				Rs2.Fields("OLN35").Value = "" 
			End If
			If Trim(Text862.Text) <> "" Then
				Rs2.Fields("OLN36").Value = Text862.Text 
			Else
				Rs2.Fields("OLN36").Value = "" 
			End If
			If Trim(Text863.Text) <> "" Then
				Rs2.Fields("OLN37").Value = Text863.Text 
			Else
				Rs2.Fields("OLN37").Value = "" 
			End If
			If Trim(Text864.Text) <> "" Then
				Rs2.Fields("OLN38").Value = Text864.Text 
			Else
				Rs2.Fields("OLN38").Value = "" 
			End If
			If Trim(Text865.Text) <> "" Then
				Rs2.Fields("OLN39").Value = Text865.Text 
			Else
				Rs2.Fields("OLN39").Value = "" 
			End If
			If Trim(Text866.Text) <> "" Then
				Rs2.Fields("OLN40").Value = Text866.Text 
			Else
				Rs2.Fields("OLN40").Value = "" 
			End If
			If Trim(Text867.Text) <> "" Then
				Rs2.Fields("OLN41").Value = Text867.Text 
			Else
				Rs2.Fields("OLN41").Value = "" 
			End If
			If Trim(Text868.Text) <> "" Then
				Rs2.Fields("OLN42").Value = Text868.Text 
			Else
				Rs2.Fields("OLN42").Value = "" 
			End If
			If Trim(Text869.Text) <> "" Then
				Rs2.Fields("OLN43").Value = Text869.Text 
			Else
				Rs2.Fields("OLN43").Value = "" 
			End If
			If Trim(Text870.Text) <> "" Then
				Rs2.Fields("OLN44").Value = Text870.Text 
			Else
				Rs2.Fields("OLN44").Value = "" 
			End If
			If Trim(Text871.Text) <> "" Then
				Rs2.Fields("OLN45").Value = Text871.Text 
			Else
				Rs2.Fields("OLN45").Value = "" 
			End If
			If Trim(Text872.Text) <> "" Then
				Rs2.Fields("OLN46").Value = Text872.Text 
			Else
				Rs2.Fields("OLN46").Value = "" 
			End If
			If Trim(Text873.Text) <> "" Then
				Rs2.Fields("OLN47").Value = Text873.Text 
			Else
				Rs2.Fields("OLN47").Value = "" 
			End If
			If Trim(Text874.Text) <> "" Then
				Rs2.Fields("OLN48").Value = Text874.Text 
			Else
				Rs2.Fields("OLN48").Value = "" 
			End If
			If Trim(Text875.Text) <> "" Then
				Rs2.Fields("OLN49").Value = Text875.Text 
			Else
				Rs2.Fields("OLN49").Value = "" 
			End If
			If Trim(Text876.Text) <> "" Then
				' OLN50 from Text876 is the last line. Text877 onward carry terms and paired
				' amounts in both branches below.
				Rs2.Fields("OLN50").Value = Text876.Text 
			Else
				Rs2.Fields("OLN50").Value = "" 
			End If
			' JALRINEX and XLSCBC store bank-collection details and terms here. The three origin forms
			' take the Else branch, which reads the same boxes into other columns.
			If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
				' This branch reads the consecutive boxes Text823 to Text832, then Text877 to
				' Text880. Text833 to Text836 are read only by the origin branch.
				If Trim(Text823.Text) <> "" Then
					Rs2.Fields("LCNO").Value = Text823.Text 
				Else
					Rs2.Fields("LCNO").Value = "" 
				End If
				If Trim(Text824.Text) <> "" Then
					Rs2.Fields("PKNOS").Value = Text824.Text 
				Else
					Rs2.Fields("PKNOS").Value = "" 
				End If
				' SHPRT comes from Text825 here but from Text827 in the origin branch, so the same
				' column is filled from a different box depending on PRTFORM.
				If Trim(Text825.Text) <> "" Then
					Rs2.Fields("SHPRT").Value = Text825.Text 
				Else
					Rs2.Fields("SHPRT").Value = "" 
				End If
				If Trim(Text826.Text) <> "" Then
					Rs2.Fields("DESTN").Value = Text826.Text 
				Else
					Rs2.Fields("DESTN").Value = "" 
				End If
				If Trim(Text827.Text) <> "" Then
					Rs2.Fields("LCCSTM").Value = Text827.Text 
				Else
					Rs2.Fields("LCCSTM").Value = "" 
				End If
				If Trim(Text828.Text) <> "" Then
					Rs2.Fields("LCADA").Value = Text828.Text 
				Else
					Rs2.Fields("LCADA").Value = "" 
				End If
				If Trim(Text829.Text) <> "" Then
					Rs2.Fields("LCADB").Value = Text829.Text 
				Else
					Rs2.Fields("LCADB").Value = "" 
				End If
				' BCTRM, BCTM1 and BCTM2 are written only for JALRINEX and XLSCBC. For the origin
				' forms these columns keep whatever the record already held.
				If Trim(Text830.Text) <> "" Then
					Rs2.Fields("BCTRM").Value = Text830.Text 
				Else
					Rs2.Fields("BCTRM").Value = "" 
				End If
				If Trim(Text831.Text) <> "" Then
					Rs2.Fields("BCTM1").Value = Text831.Text 
				Else
					Rs2.Fields("BCTM1").Value = "" 
				End If
				If Trim(Text832.Text) <> "" Then
					Rs2.Fields("BCTM2").Value = Text832.Text 
				Else
					Rs2.Fields("BCTM2").Value = "" 
				End If
				If Trim(Text877.Text) <> "" Then
					Rs2.Fields("TERMS").Value = Text877.Text 
					' MTERM keeps the terms text outside the record, so it is still held after Rs2
					' is closed below. A blank box clears it rather than keeping an earlier value.
					ExpTableStru.MTERM = Text877.Text
				Else
					Rs2.Fields("TERMS").Value = "" 
					ExpTableStru.MTERM = ""
				End If
				If Trim(Text878.Text) <> "" Then
					' Text878 feeds both PTERM and ExpTableStru.MPTERM in the same branch of the
					' test, so the record and the shared value match after the save.
					Rs2.Fields("PTERM").Value = Text878.Text 
					ExpTableStru.MPTERM = Text878.Text
				Else
					Rs2.Fields("PTERM").Value = "" 
					ExpTableStru.MPTERM = ""
				End If
				If Trim(Text879.Text) <> "" Then
					Rs2.Fields("UDLR").Value = Text879.Text 
				Else
					Rs2.Fields("UDLR").Value = "" 
				End If
				If Trim(Text880.Text) <> "" Then
					Rs2.Fields("LSTRM").Value = Text880.Text 
				Else
					Rs2.Fields("LSTRM").Value = "" 
				End If
				' Paired items come in six pairs of boxes, each a description box followed by its
				' amount box: Text881 and Text882 for OTPI1 and OTPIA1, up to Text891 and Text892
				' for OTPI6 and OTPIA6.
				If Trim(Text881.Text) <> "" Then
					Rs2.Fields("OTPI1").Value = Text881.Text 
				Else
					Rs2.Fields("OTPI1").Value = "" 
				End If
				' IsNumeric is given the untrimmed box, unlike the Trim tests used for text. CDbl
				' converts with the current culture's number format, so the same typed amount can
				' read differently on machines with different separators.
				If IsNumeric(Text882.Text) Then
					' A blank box or text that is not a number stores 0, as in the shipping-order
					' and insurance blocks.
					Rs2.Fields("OTPIA1").Value = CDbl(Text882.Text) 
				Else
					Rs2.Fields("OTPIA1").Value = 0 
				End If
				If Trim(Text883.Text) <> "" Then
					Rs2.Fields("OTPI2").Value = Text883.Text 
				Else
					Rs2.Fields("OTPI2").Value = "" 
				End If
				If IsNumeric(Text884.Text) Then
					Rs2.Fields("OTPIA2").Value = CDbl(Text884.Text) 
				Else
					Rs2.Fields("OTPIA2").Value = 0 
				End If
				If Trim(Text885.Text) <> "" Then
					Rs2.Fields("OTPI3").Value = Text885.Text 
				Else
					Rs2.Fields("OTPI3").Value = "" 
				End If
				If IsNumeric(Text886.Text) Then
					Rs2.Fields("OTPIA3").Value = CDbl(Text886.Text) 
				Else
					Rs2.Fields("OTPIA3").Value = 0 
				End If
				If Trim(Text887.Text) <> "" Then
					Rs2.Fields("OTPI4").Value = Text887.Text 
				Else
					Rs2.Fields("OTPI4").Value = "" 
				End If
				If IsNumeric(Text888.Text) Then
					Rs2.Fields("OTPIA4").Value = CDbl(Text888.Text) 
				Else
					Rs2.Fields("OTPIA4").Value = 0 
				End If
				If Trim(Text889.Text) <> "" Then
					Rs2.Fields("OTPI5").Value = Text889.Text 
				Else
					Rs2.Fields("OTPI5").Value = "" 
				End If
				If IsNumeric(Text890.Text) Then
					Rs2.Fields("OTPIA5").Value = CDbl(Text890.Text) 
				Else
					Rs2.Fields("OTPIA5").Value = 0 
				End If
				If Trim(Text891.Text) <> "" Then
					Rs2.Fields("OTPI6").Value = Text891.Text 
				Else
					Rs2.Fields("OTPI6").Value = "" 
				End If
				If IsNumeric(Text892.Text) Then
					Rs2.Fields("OTPIA6").Value = CDbl(Text892.Text) 
				Else
					Rs2.Fields("OTPIA6").Value = 0 
				End If
				
				' The six OTDI descriptions pair with the six OTDIA amounts of the same number,
				' matching the OTPI and OTPIA pairs above.
				If Trim(Text893.Text) <> "" Then
					Rs2.Fields("OTDI1").Value = Text893.Text 
				Else
					Rs2.Fields("OTDI1").Value = "" 
				End If
				If IsNumeric(Text894.Text) Then
					Rs2.Fields("OTDIA1").Value = CDbl(Text894.Text) 
				Else
					Rs2.Fields("OTDIA1").Value = 0 
				End If
				If Trim(Text895.Text) <> "" Then
					Rs2.Fields("OTDI2").Value = Text895.Text 
				Else
					Rs2.Fields("OTDI2").Value = "" 
				End If
				If IsNumeric(Text896.Text) Then
					Rs2.Fields("OTDIA2").Value = CDbl(Text896.Text) 
				Else
					Rs2.Fields("OTDIA2").Value = 0 
				End If
				If Trim(Text897.Text) <> "" Then
					Rs2.Fields("OTDI3").Value = Text897.Text 
				Else
					Rs2.Fields("OTDI3").Value = "" 
				End If
				If IsNumeric(Text898.Text) Then
					Rs2.Fields("OTDIA3").Value = CDbl(Text898.Text) 
				Else
					Rs2.Fields("OTDIA3").Value = 0 
				End If
				If Trim(Text899.Text) <> "" Then
					Rs2.Fields("OTDI4").Value = Text899.Text 
				Else
					Rs2.Fields("OTDI4").Value = "" 
				End If
				' The amount for OTDI4 comes from Text8100, the box that follows Text899 in the
				' form's numbering. The run continues with Text8101 to Text8104 for pairs five and
				' six.
				If IsNumeric(Text8100.Text) Then
					Rs2.Fields("OTDIA4").Value = CDbl(Text8100.Text) 
				Else
					Rs2.Fields("OTDIA4").Value = 0 
				End If
				If Trim(Text8101.Text) <> "" Then
					Rs2.Fields("OTDI5").Value = Text8101.Text 
				Else
					Rs2.Fields("OTDI5").Value = "" 
				End If
				If IsNumeric(Text8102.Text) Then
					Rs2.Fields("OTDIA5").Value = CDbl(Text8102.Text) 
				Else
					Rs2.Fields("OTDIA5").Value = 0 
				End If
				If Trim(Text8103.Text) <> "" Then
					Rs2.Fields("OTDI6").Value = Text8103.Text 
				Else
					Rs2.Fields("OTDI6").Value = "" 
				End If
				If IsNumeric(Text8104.Text) Then
					Rs2.Fields("OTDIA6").Value = CDbl(Text8104.Text) 
				Else
					Rs2.Fields("OTDIA6").Value = 0 
				End If
				' Update runs before the totals, so OTAMT and OTEXPN are read back from the stored
				' amounts. Blank amount boxes were stored as 0 above, so every term in the sum is
				' a number.
				Rs2.Update()
				' OTAMT is the six OTPIA amounts less the six OTDIA amounts. For example, OTPIA1 =
				' 100, OTPIA2 = 20 and OTDIA1 = 30, with the rest 0, give 100 + 20 - 30 = 90. The
				' result is negative when the OTDIA total exceeds the OTPIA total.
				OTAMT = Rs2.Fields("OTPIA1").Value + Rs2.Fields("OTPIA2").Value + Rs2.Fields("OTPIA3").Value + Rs2.Fields("OTPIA4").Value + Rs2.Fields("OTPIA5").Value + Rs2.Fields("OTPIA6").Value - (Rs2.Fields("OTDIA1").Value + Rs2.Fields("OTDIA2").Value + Rs2.Fields("OTDIA3").Value + Rs2.Fields("OTDIA4").Value + Rs2.Fields("OTDIA5").Value + Rs2.Fields("OTDIA6").Value)
				' OTEXPN tests each amount separately, not OTAMT. For example, OTPIA1 = 50 with
				' OTDIA1 = 50 gives an OTAMT of 0 but an OTEXPN of "Y".
				If Rs2.Fields("OTPIA1").Value <> 0 Or Rs2.Fields("OTPIA2").Value <> 0 Or Rs2.Fields("OTPIA3").Value <> 0 Or Rs2.Fields("OTPIA4").Value <> 0 Or Rs2.Fields("OTPIA5").Value <> 0 Or Rs2.Fields("OTPIA6").Value <> 0 Or Rs2.Fields("OTDIA1").Value <> 0 Or Rs2.Fields("OTDIA2").Value <> 0 Or Rs2.Fields("OTDIA3").Value <> 0 Or Rs2.Fields("OTDIA4").Value <> 0 Or Rs2.Fields("OTDIA5").Value <> 0 Or Rs2.Fields("OTDIA6").Value <> 0 Then
					OTEXPN = "Y"
				Else
					' "N" results only when all twelve stored amounts are 0. That is also the case
					' when every amount box was blank or not numeric.
					OTEXPN = "N"
				End If
			Else
				' The origin forms reuse Text823 onward for shipment and credit details. Text830
				' is not read in this branch.
				If Trim(Text823.Text) <> "" Then
					' SHDT gets the untrimmed text of Text823, the box the bank-collection branch
					' stores as LCNO.
					Rs2.Fields("SHDT").Value = Text823.Text 
				Else
					Rs2.Fields("SHDT").Value = "" 
				End If
				If Trim(Text824.Text) <> "" Then
					Rs2.Fields("BLNBR").Value = Text824.Text 
				Else
					Rs2.Fields("BLNBR").Value = "" 
				End If
				If Trim(Text825.Text) <> "" Then
					Rs2.Fields("VESSEL").Value = Text825.Text 
				Else
					Rs2.Fields("VESSEL").Value = "" 
				End If
				If Trim(Text826.Text) <> "" Then
					Rs2.Fields("PKGS1").Value = Text826.Text 
				Else
					Rs2.Fields("PKGS1").Value = "" 
				End If
				If Trim(Text827.Text) <> "" Then
					Rs2.Fields("SHPRT").Value = Text827.Text 
				Else
					Rs2.Fields("SHPRT").Value = "" 
				End If
				If Trim(Text828.Text) <> "" Then
					Rs2.Fields("TRSPT").Value = Text828.Text 
				Else
					Rs2.Fields("TRSPT").Value = "" 
				End If
				If Trim(Text829.Text) <> "" Then
					' DESTN comes from Text829 here and from Text826 in the bank-collection
					' branch.
					Rs2.Fields("DESTN").Value = Text829.Text 
				Else
					Rs2.Fields("DESTN").Value = "" 
				End If
				' LCCSTM, LCADA and LCADB come from Text831 to Text833 here, four boxes later than
				' in the bank-collection branch, which uses Text827 to Text829.
				If Trim(Text831.Text) <> "" Then
					Rs2.Fields("LCCSTM").Value = Text831.Text 
				Else
					Rs2.Fields("LCCSTM").Value = "" 
				End If
				If Trim(Text832.Text) <> "" Then
					Rs2.Fields("LCADA").Value = Text832.Text 
				Else
					Rs2.Fields("LCADA").Value = "" 
				End If
				If Trim(Text833.Text) <> "" Then
					Rs2.Fields("LCADB").Value = Text833.Text 
				Else
					Rs2.Fields("LCADB").Value = "" 
				End If
				' LCID, LCOPDT and LCBK are written only for the three origin forms, from Text834
				' to Text836.
				If Trim(Text834.Text) <> "" Then
					Rs2.Fields("LCID").Value = Text834.Text 
				Else
					Rs2.Fields("LCID").Value = "" 
				End If
				If Trim(Text835.Text) <> "" Then
					Rs2.Fields("LCOPDT").Value = Text835.Text 
				Else
					Rs2.Fields("LCOPDT").Value = "" 
				End If
				If Trim(Text836.Text) <> "" Then
					Rs2.Fields("LCBK").Value = Text836.Text 
				Else
					Rs2.Fields("LCBK").Value = "" 
				End If
				' From TERMS onward this branch repeats the bank-collection branch, with the same
				' boxes Text877 to Text8104 and the same 0 for amounts that are not numeric.
				If Trim(Text877.Text) <> "" Then
					Rs2.Fields("TERMS").Value = Text877.Text 
					ExpTableStru.MTERM = Text877.Text
				Else
					Rs2.Fields("TERMS").Value = "" 
					ExpTableStru.MTERM = ""
				End If
				If Trim(Text878.Text) <> "" Then
					Rs2.Fields("PTERM").Value = Text878.Text 
					ExpTableStru.MPTERM = Text878.Text
				Else
					Rs2.Fields("PTERM").Value = "" 
					ExpTableStru.MPTERM = ""
				End If
				If Trim(Text879.Text) <> "" Then
					Rs2.Fields("UDLR").Value = Text879.Text 
				Else
					Rs2.Fields("UDLR").Value = "" 
				End If
				If Trim(Text880.Text) <> "" Then
					Rs2.Fields("LSTRM").Value = Text880.Text 
				Else
					Rs2.Fields("LSTRM").Value = "" 
				End If
				If Trim(Text881.Text) <> "" Then
					Rs2.Fields("OTPI1").Value = Text881.Text 
				Else
					Rs2.Fields("OTPI1").Value = "" 
				End If
				If IsNumeric(Text882.Text) Then
					Rs2.Fields("OTPIA1").Value = CDbl(Text882.Text) 
				Else
					Rs2.Fields("OTPIA1").Value = 0 
				End If
				If Trim(Text883.Text) <> "" Then
					Rs2.Fields("OTPI2").Value = Text883.Text 
				Else
					Rs2.Fields("OTPI2").Value = "" 
				End If
				If IsNumeric(Text884.Text) Then
					Rs2.Fields("OTPIA2").Value = CDbl(Text884.Text) 
				Else
					Rs2.Fields("OTPIA2").Value = 0 
				End If
				If Trim(Text885.Text) <> "" Then
					Rs2.Fields("OTPI3").Value = Text885.Text 
				Else
					Rs2.Fields("OTPI3").Value = "" 
				End If
				If IsNumeric(Text886.Text) Then
					Rs2.Fields("OTPIA3").Value = CDbl(Text886.Text) 
				Else
					Rs2.Fields("OTPIA3").Value = 0 
				End If
				If Trim(Text887.Text) <> "" Then
					Rs2.Fields("OTPI4").Value = Text887.Text 
				Else
					Rs2.Fields("OTPI4").Value = "" 
				End If
				If IsNumeric(Text888.Text) Then
					Rs2.Fields("OTPIA4").Value = CDbl(Text888.Text) 
				Else
					Rs2.Fields("OTPIA4").Value = 0 
				End If
				If Trim(Text889.Text) <> "" Then
					Rs2.Fields("OTPI5").Value = Text889.Text 
				Else
					Rs2.Fields("OTPI5").Value = "" 
				End If
				If IsNumeric(Text890.Text) Then
					Rs2.Fields("OTPIA5").Value = CDbl(Text890.Text) 
				Else
					Rs2.Fields("OTPIA5").Value = 0 
				End If
				If Trim(Text891.Text) <> "" Then
					Rs2.Fields("OTPI6").Value = Text891.Text 
				Else
					Rs2.Fields("OTPI6").Value = "" 
				End If
				If IsNumeric(Text892.Text) Then
					Rs2.Fields("OTPIA6").Value = CDbl(Text892.Text) 
				Else
					Rs2.Fields("OTPIA6").Value = 0 
				End If
				
				If Trim(Text893.Text) <> "" Then
					Rs2.Fields("OTDI1").Value = Text893.Text 
				Else
					Rs2.Fields("OTDI1").Value = "" 
				End If
				If IsNumeric(Text894.Text) Then
					Rs2.Fields("OTDIA1").Value = CDbl(Text894.Text) 
				Else
					Rs2.Fields("OTDIA1").Value = 0 
				End If
				If Trim(Text895.Text) <> "" Then
					Rs2.Fields("OTDI2").Value = Text895.Text 
				Else
					Rs2.Fields("OTDI2").Value = "" 
				End If
				If IsNumeric(Text896.Text) Then
					Rs2.Fields("OTDIA2").Value = CDbl(Text896.Text) 
				Else
					Rs2.Fields("OTDIA2").Value = 0 
				End If
				If Trim(Text897.Text) <> "" Then
					Rs2.Fields("OTDI3").Value = Text897.Text 
				Else
					Rs2.Fields("OTDI3").Value = "" 
				End If
				If IsNumeric(Text898.Text) Then
					Rs2.Fields("OTDIA3").Value = CDbl(Text898.Text) 
				Else
					Rs2.Fields("OTDIA3").Value = 0 
				End If
				If Trim(Text899.Text) <> "" Then
					Rs2.Fields("OTDI4").Value = Text899.Text 
				Else
					Rs2.Fields("OTDI4").Value = "" 
				End If
				If IsNumeric(Text8100.Text) Then
					Rs2.Fields("OTDIA4").Value = CDbl(Text8100.Text) 
				Else
					Rs2.Fields("OTDIA4").Value = 0 
				End If
				If Trim(Text8101.Text) <> "" Then
					Rs2.Fields("OTDI5").Value = Text8101.Text 
				Else
					Rs2.Fields("OTDI5").Value = "" 
				End If
				If IsNumeric(Text8102.Text) Then
					Rs2.Fields("OTDIA5").Value = CDbl(Text8102.Text) 
				Else
					Rs2.Fields("OTDIA5").Value = 0 
				End If
				If Trim(Text8103.Text) <> "" Then
					Rs2.Fields("OTDI6").Value = Text8103.Text 
				Else
					Rs2.Fields("OTDI6").Value = "" 
				End If
				If IsNumeric(Text8104.Text) Then
					Rs2.Fields("OTDIA6").Value = CDbl(Text8104.Text) 
				Else
					Rs2.Fields("OTDIA6").Value = 0 
				End If
				' If any assignment above throws, this Update is not reached, and the handler ends
				' with the edits unsaved and Rs2 still open.
				Rs2.Update()
				' These are the same totals as in the bank-collection branch, read after Update
				' from the stored amounts.
				OTAMT = Rs2.Fields("OTPIA1").Value + Rs2.Fields("OTPIA2").Value + Rs2.Fields("OTPIA3").Value + Rs2.Fields("OTPIA4").Value + Rs2.Fields("OTPIA5").Value + Rs2.Fields("OTPIA6").Value - (Rs2.Fields("OTDIA1").Value + Rs2.Fields("OTDIA2").Value + Rs2.Fields("OTDIA3").Value + Rs2.Fields("OTDIA4").Value + Rs2.Fields("OTDIA5").Value + Rs2.Fields("OTDIA6").Value)
				If Rs2.Fields("OTPIA1").Value <> 0 Or Rs2.Fields("OTPIA2").Value <> 0 Or Rs2.Fields("OTPIA3").Value <> 0 Or Rs2.Fields("OTPIA4").Value <> 0 Or Rs2.Fields("OTPIA5").Value <> 0 Or Rs2.Fields("OTPIA6").Value <> 0 Or Rs2.Fields("OTDIA1").Value <> 0 Or Rs2.Fields("OTDIA2").Value <> 0 Or Rs2.Fields("OTDIA3").Value <> 0 Or Rs2.Fields("OTDIA4").Value <> 0 Or Rs2.Fields("OTDIA5").Value <> 0 Or Rs2.Fields("OTDIA6").Value <> 0 Then
					OTEXPN = "Y"
				Else
					OTEXPN = "N"
				End If
			End If
			' The record set is closed only after OTAMT and OTEXPN have been read, since both come
			' from Rs2 fields. No Rs2 field can be read from here on.
			Rs2.Close()
			Conn2.Close()
			' RsOp2 is set to "N" only once both Close calls have returned. If either throws,
			' RsOp2 keeps its earlier value.
			RsOp2 = "N"
			' OurNameChk is called with Rs2 and Conn2 already closed. At that point, the values
			' this save produced are held only in ExpTableStru.MTERM, ExpTableStru.MPTERM, OTAMT
			' and OTEXPN.
			Call OurNameChk()
		End If
		
		' Shipping-order fields are stored trimmed, with no blank check, so an empty box stores
		' "". Text80 to Text82 are not read here.
		If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
			' CNSG1 to CNSG6 take Text83 to Text88, and NOTY1 to NOTY5 take Text89 to Text813. In
			' the Rs2 block the same boxes fill SHMK4 to SHMK10 and SDMK1 to SDMK4.
			Rs20.Fields("CNSG1").Value = Trim(Text83.Text) 
			Rs20.Fields("CNSG2").Value = Trim(Text84.Text) 
			Rs20.Fields("CNSG3").Value = Trim(Text85.Text) 
			Rs20.Fields("CNSG4").Value = Trim(Text86.Text) 
			Rs20.Fields("CNSG5").Value = Trim(Text87.Text) 
			Rs20.Fields("CNSG6").Value = Trim(Text88.Text) 
			Rs20.Fields("NOTY1").Value = Trim(Text89.Text) 
			Rs20.Fields("NOTY2").Value = Trim(Text810.Text) 
			Rs20.Fields("NOTY3").Value = Trim(Text811.Text) 
			Rs20.Fields("NOTY4").Value = Trim(Text812.Text) 
			Rs20.Fields("NOTY5").Value = Trim(Text813.Text) 
			' VESSEL and SHPRT come from Text814 and Text815 here. The origin forms take them from
			' Text825 and Text827 into Rs2, and insurance takes them from Text85 and Text86.
			Rs20.Fields("VESSEL").Value = Trim(Text814.Text) 
			Rs20.Fields("SHPRT").Value = Trim(Text815.Text) 
			Rs20.Fields("DSTNBL").Value = Trim(Text816.Text) 
			Rs20.Fields("TRSPT").Value = Trim(Text817.Text) 
			Rs20.Fields("DESA").Value = Trim(Text818.Text) 
			Rs20.Fields("DESB").Value = Trim(Text819.Text) 
			Rs20.Fields("DESC").Value = Trim(Text820.Text) 
			Rs20.Fields("DESD").Value = Trim(Text821.Text) 
			' LCNO is filled from Text822 here, from Text823 in the bank-collection branch and
			' from Text811 in the insurance block.
			Rs20.Fields("LCNO").Value = Trim(Text822.Text) 
			' A count, weight or measure that is not numeric is stored as 0, with no message to
			' the user.
			If IsNumeric(Text823.Text) Then
				' PKCTN, TGW and TMEA are the only numeric conversions in this block. Each is
				' followed by a text column, PKINV, WTINV or MEINV, read from the next box.
				Rs20.Fields("PKCTN").Value = CDbl(Text823.Text) 
			Else
				Rs20.Fields("PKCTN").Value = 0 
			End If
			Rs20.Fields("PKINV").Value = Trim(Text824.Text) 
			If IsNumeric(Text825.Text) Then
				Rs20.Fields("TGW").Value = CDbl(Text825.Text) 
			Else
				Rs20.Fields("TGW").Value = 0 
			End If
			Rs20.Fields("WTINV").Value = Trim(Text826.Text) 
			If IsNumeric(Text827.Text) Then
				Rs20.Fields("TMEA").Value = CDbl(Text827.Text) 
			Else
				Rs20.Fields("TMEA").Value = 0 
			End If
			Rs20.Fields("MEINV").Value = Trim(Text828.Text) 
			Rs20.Fields("FRTMRK").Value = Trim(Text829.Text) 
			Rs20.Fields("ACODR").Value = Trim(Text830.Text) 
			' SONO comes from Text831. SHMK1 to SHMK10 then follow from Text832 to Text841, not
			' from Text80 to Text89 as in the Rs2 block.
			Rs20.Fields("SONO").Value = Trim(Text831.Text) 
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
			' BLN11 to BLN35 take Text842 to Text866 with an offset of 831, so Text850, for
			' example, gives BLN19. Text867 onward are not read for the shipping order.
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
			' Rs20 is saved but left open before SoDataP runs, unlike Rs2 in the block above.
			Rs20.Update()
			' SoDataP is called only after Update returns. If Update throws, the handler stops
			' before SoDataP.
			Call SoDataP()
		End If
		
		' Insurance reads Text81 to Text841. Text80 and the boxes from Text842 onward are not
		' read.
		If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
			' CNSG1 to CNSG4 take Text81 to Text84, two boxes earlier than in the shipping-order
			' block, where CNSG1 starts at Text83.
			Rs20.Fields("CNSG1").Value = Trim(Text81.Text) 
			Rs20.Fields("CNSG2").Value = Trim(Text82.Text) 
			Rs20.Fields("CNSG3").Value = Trim(Text83.Text) 
			Rs20.Fields("CNSG4").Value = Trim(Text84.Text) 
			Rs20.Fields("VESSEL").Value = Trim(Text85.Text) 
			Rs20.Fields("SHPRT").Value = Trim(Text86.Text) 
			Rs20.Fields("DESTN").Value = Trim(Text87.Text) 
			Rs20.Fields("TRSPT").Value = Trim(Text88.Text) 
			Rs20.Fields("ACODR").Value = Trim(Text89.Text) 
			' SHDT here is trimmed text from Text810. The origin forms fill a column of the same
			' name in Rs2, untrimmed, from Text823.
			Rs20.Fields("SHDT").Value = Trim(Text810.Text) 
			Rs20.Fields("LCNO").Value = Trim(Text811.Text) 
			Rs20.Fields("ILNO").Value = Trim(Text812.Text) 
			' As in the shipping-order block, an amount that is not numeric is stored as 0, with
			' no message.
			If IsNumeric(Text813.Text) Then
				' INVAMT, INSPLU and PKCTN are the only numeric fields in this block. The rest,
				' PREPAY included, are stored as trimmed text whether blank or not.
				Rs20.Fields("INVAMT").Value = CDbl(Text813.Text) 
			Else
				Rs20.Fields("INVAMT").Value = 0 
			End If
			If IsNumeric(Text814.Text) Then
				Rs20.Fields("INSPLU").Value = CDbl(Text814.Text) 
			Else
				Rs20.Fields("INSPLU").Value = 0 
			End If
			Rs20.Fields("PREPAY").Value = Trim(Text815.Text) 
			If IsNumeric(Text816.Text) Then
				Rs20.Fields("PKCTN").Value = CDbl(Text816.Text) 
			Else
				Rs20.Fields("PKCTN").Value = 0 
			End If
			Rs20.Fields("PKINV").Value = Trim(Text817.Text) 
			Rs20.Fields("DESA").Value = Trim(Text818.Text) 
			Rs20.Fields("DESB").Value = Trim(Text819.Text) 
			Rs20.Fields("DESC").Value = Trim(Text820.Text) 
			Rs20.Fields("DESD").Value = Trim(Text821.Text) 
			' The B4 and AF groups each take five consecutive boxes: B4FROM1 to B4BY read Text822
			' to Text826, and AFFROM1 to AFBY read Text827 to Text831.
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
			' ITRM0 to ITRM9 read Text832 to Text841, so ITRMn comes from Text(832+n). Text835,
			' for example, gives ITRM3. These are the same boxes the shipping order stores as
			' SHMK1 to SHMK10.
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
			' As with the shipping order, Rs20 stays open when InsDataP is called.
			Rs20.Update()
			' InsDataP runs only after Update returns. If Update throws, neither the save nor the
			' call completes.
			Call InsDataP()
		End If
	End Sub
End Class
