' Fills one row of the Rs7 recordset from module-level order values. It looks up the display name
' for the code in ACFA through Rs8, then derives the discount and the unit net, tax and invoice
' amounts. CacS2old keeps a column's existing value unless it is null, saves the row and adds its
' unit amounts to the running AllNetAmt, AllTaxAmt and AllTtlAmt totals. CacS3old first resets
' every column, also writes PINUMBER, and leaves the row unsaved and the totals untouched. Both
' round SAMT in place, so callers see the whole-number value afterwards.
Imports ADODB

Partial Public Class ExpAcnt1Rt
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Expects ACFA, SAMT, MODNT, UNIP, PREO and the other order values to be set, and Rs7 to be
	''' positioned on the row to fill.
	''' </summary>
	Sub CacS2old() 'ExpMaterial
		' Requery refreshes Rs8 before the indexed Seek on CODE. When no row matches, EOF is true
		' and the name falls back to blank.
		ProSinMdl01.Rs8.Requery()
		ProSinMdl01.Rs8.Index = "CODE"
		ProSinMdl01.Rs8.Seek(ACFA)
		If Not ProSinMdl01.Rs8.EOF() Then
			MSINM = ProSinMdl01.Rs8.Fields("SNME").Value
		Else
			MSINM = ""
		End If

		' Only null columns are replaced, so values already in the row survive, such as the TFRMRK
		' and UNNETAMT values tested below. Text columns of type adVarWChar get "" and every other
		' type gets 0.
		For IT1 = 0 To ProSinMdl01.Rs7.Fields.Count - 1
			If IsDBNull(ProSinMdl01.Rs7.Fields(IT1).Value) = True Then
				If ProSinMdl01.Rs7.Fields(IT1).Type = ADODB.DataTypeEnum.adVarWChar Then
					ProSinMdl01.Rs7.Fields(IT1).Value = ""
				Else
					ProSinMdl01.Rs7.Fields(IT1).Value = 0
				End If
			End If
		Next

		ProSinMdl01.Rs7.Fields("CODE").Value = ACFA
		ProSinMdl01.Rs7.Fields("SNME").Value = MSINM
		' The format "#########0" has no decimal places, so it rounds to a whole number; 1000.4
		' becomes 1000. SAMT is overwritten with the same rounded value so the discount and unit
		' amounts below start from it.
		ProSinMdl01.Rs7.Fields("PSHAMT").Value = CDbl(Format$(SAMT, "#########0"))
		SAMT = CDbl(Format$(SAMT, "#########0"))
		ProSinMdl01.Rs7.Fields("PKODR").Value = PPINO 'MadaiNo
		ProSinMdl01.Rs7.Fields("PKNO").Value = OPKBT
		ProSinMdl01.Rs7.Fields("ADVAMT").Value = MADV 'MadaiNo
		ProSinMdl01.Rs7.Fields("ADVREST").Value = MADR 'MadaiNo
		ProSinMdl01.Rs7.Fields("ADVUSED").Value = MADU 'MadaiNo
		ProSinMdl01.Rs7.Fields("ODRAMT").Value = MODAM 'MadaiNo
		ProSinMdl01.Rs7.Fields("NETAMT").Value = MODNE 'MadaiNo
		ProSinMdl01.Rs7.Fields("DSCNT").Value = MODNT 'MadaiNo
		ProSinMdl01.Rs7.Fields("DSCNTAMT").Value = MODDA 'MadaiNo
		ProSinMdl01.Rs7.Fields("ODRNBR").Value = MODNB 'MadaiNo
		' The discount is MODNT percent of SAMT, rounded; with SAMT 1000 and MODNT 10 it is 100,
		' also kept in SDiscount for the unit amounts.
		ProSinMdl01.Rs7.Fields("PDCNTAMT").Value = CDbl(Format$((SAMT * MODNT) / 100, "#########0"))
		Dim SDiscount As Object = CDbl(Format$((SAMT * MODNT) / 100, "#########0"))

		' A TFRMRK of exactly "N ", with its trailing space, leaves the unit columns as they are.
		' Otherwise they are computed when UNNETAMT is still null or zero, or recomputed when PREO
		' trims to Y or y.
		If Not IsDBNull(ProSinMdl01.Rs7.Fields("TFRMRK").Value) Then
			If ProSinMdl01.Rs7.Fields("TFRMRK").Value <> "N " Then
				If IsDBNull(ProSinMdl01.Rs7.Fields("UNNETAMT").Value) Or ProSinMdl01.Rs7.Fields("UNNETAMT").Value = 0 Then
					ProSinMdl01.Rs7.Fields("UNPCNT").Value = UNIP 'MadaiNo
					' UNIP is a percentage of the discounted amount, while Mtax is multiplied in
					' directly as a rate. With SAMT 1000, discount 100, UNIP 50 and Mtax 0.1, net
					' is 450, tax 45 and invoice 495, the sum of the two separately rounded
					' figures.
					ProSinMdl01.Rs7.Fields("UNNETAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0"))
					ProSinMdl01.Rs7.Fields("UNTAXAMT").Value = CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
					ProSinMdl01.Rs7.Fields("UNINVAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0")) + CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
				Else
					If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
						ProSinMdl01.Rs7.Fields("UNPCNT").Value = UNIP 'MadaiNo
						ProSinMdl01.Rs7.Fields("UNNETAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0"))
						ProSinMdl01.Rs7.Fields("UNTAXAMT").Value = CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
						ProSinMdl01.Rs7.Fields("UNINVAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0")) + CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
					End If
				End If
			End If
		Else
			ProSinMdl01.Rs7.Fields("TFRMRK").Value = ""
			ProSinMdl01.Rs7.Fields("UNPCNT").Value = UNIP 'MadaiNo
			ProSinMdl01.Rs7.Fields("UNNETAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0"))
			ProSinMdl01.Rs7.Fields("UNTAXAMT").Value = CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
			ProSinMdl01.Rs7.Fields("UNINVAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0")) + CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
		End If

		ProSinMdl01.Rs7.Update()
		' Totals are read from the row after the save, so a row whose unit columns were left
		' unchanged still adds its stored amounts.
		AllNetAmt = AllNetAmt + ProSinMdl01.Rs7.Fields("UNNETAMT").Value
		AllTaxAmt = AllTaxAmt + ProSinMdl01.Rs7.Fields("UNTAXAMT").Value
		AllTtlAmt = AllTtlAmt + ProSinMdl01.Rs7.Fields("UNINVAMT").Value
	End Sub
	''' <summary>
	''' Same calculation as CacS2old, but it ends without Update and without adding to the All
	''' totals, so saving the row is left to the caller.
	''' </summary>
	Sub CacS3old() 'ExpMaterialAcnt
		ProSinMdl01.Rs8.Requery()
		ProSinMdl01.Rs8.Index = "CODE"
		ProSinMdl01.Rs8.Seek(ACFA)
		If Not ProSinMdl01.Rs8.EOF() Then
			MSINM = ProSinMdl01.Rs8.Fields("SNME").Value
		Else
			MSINM = ""
		End If

		' Unlike CacS2old, every column is reset whatever it held, so the TFRMRK and UNNETAMT
		' checks below see reset values rather than stored ones.
		For IT1 = 0 To ProSinMdl01.Rs7.Fields.Count - 1
			If ProSinMdl01.Rs7.Fields(IT1).Type = ADODB.DataTypeEnum.adVarWChar Then
				ProSinMdl01.Rs7.Fields(IT1).Value = ""
			Else
				ProSinMdl01.Rs7.Fields(IT1).Value = 0
			End If
		Next

		' PINUMBER is written only in this method.
		ProSinMdl01.Rs7.Fields("PINUMBER").Value = OPKPI
		ProSinMdl01.Rs7.Fields("CODE").Value = ACFA
		ProSinMdl01.Rs7.Fields("SNME").Value = MSINM
		ProSinMdl01.Rs7.Fields("PSHAMT").Value = CDbl(Format$(SAMT, "#########0"))
		SAMT = CDbl(Format$(SAMT, "#########0"))
		ProSinMdl01.Rs7.Fields("PKODR").Value = PPINO 'MadaiNo
		ProSinMdl01.Rs7.Fields("PKNO").Value = OPKBT
		ProSinMdl01.Rs7.Fields("ADVAMT").Value = MADV 'MadaiNo
		ProSinMdl01.Rs7.Fields("ADVREST").Value = MADR 'MadaiNo
		ProSinMdl01.Rs7.Fields("ADVUSED").Value = MADU 'MadaiNo
		ProSinMdl01.Rs7.Fields("ODRAMT").Value = MODAM 'MadaiNo
		ProSinMdl01.Rs7.Fields("NETAMT").Value = MODNE 'MadaiNo
		ProSinMdl01.Rs7.Fields("DSCNT").Value = MODNT 'MadaiNo
		ProSinMdl01.Rs7.Fields("DSCNTAMT").Value = MODDA 'MadaiNo
		ProSinMdl01.Rs7.Fields("ODRNBR").Value = MODNB 'MadaiNo
		ProSinMdl01.Rs7.Fields("PDCNTAMT").Value = CDbl(Format$((SAMT * MODNT) / 100, "#########0"))
		ProSinMdl01.Rs7.Fields("PDCNTAMT").Value = CDbl(Format$((SAMT * MODNT) / 100, "#########0"))
		Dim SDiscount As Object = CDbl(Format$((SAMT * MODNT) / 100, "#########0"))
		If Not IsDBNull(ProSinMdl01.Rs7.Fields("TFRMRK").Value) Then
			If ProSinMdl01.Rs7.Fields("TFRMRK").Value <> "N " Then
				' UNNETAMT was reset to 0 above, so whenever TFRMRK is not "N " this first branch
				' is taken and the unit amounts are computed as in CacS2old.
				If IsDBNull(ProSinMdl01.Rs7.Fields("UNNETAMT").Value) Or ProSinMdl01.Rs7.Fields("UNNETAMT").Value = 0 Then
					ProSinMdl01.Rs7.Fields("UNPCNT").Value = UNIP 'MadaiNo
					ProSinMdl01.Rs7.Fields("UNNETAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0"))
					ProSinMdl01.Rs7.Fields("UNTAXAMT").Value = CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
					ProSinMdl01.Rs7.Fields("UNINVAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0")) + CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
				Else
					If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
						ProSinMdl01.Rs7.Fields("UNPCNT").Value = UNIP 'MadaiNo
						ProSinMdl01.Rs7.Fields("UNNETAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0"))
						ProSinMdl01.Rs7.Fields("UNTAXAMT").Value = CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
						ProSinMdl01.Rs7.Fields("UNINVAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0")) + CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
					End If
				End If
			End If
		Else
			ProSinMdl01.Rs7.Fields("TFRMRK").Value = ""
			ProSinMdl01.Rs7.Fields("UNPCNT").Value = UNIP 'MadaiNo
			ProSinMdl01.Rs7.Fields("UNNETAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0"))
			ProSinMdl01.Rs7.Fields("UNTAXAMT").Value = CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
			ProSinMdl01.Rs7.Fields("UNINVAMT").Value = CDbl(Format$(((SAMT - SDiscount) * UNIP) / 100, "#########0")) + CDbl(Format$((((SAMT - SDiscount) * UNIP) / 100) * ProSinMdl01.Mtax, "#########0"))
		End If

	End Sub
End Class
