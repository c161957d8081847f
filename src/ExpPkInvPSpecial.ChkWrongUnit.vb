' Checks the unit text on the current record of ProSinMdl01.Rs3 against a fixed list of accepted
' spellings and warns the user when it matches none. WrongUnitMrk starts as "Y" and any match
' turns it to "N". No test ever sets it back to "Y", so the order of the checks does not matter.
' The caller must place Rs3 on the record and set ExpTableStru.PINO and PiRec before the call,
' because the warning uses all three. WrongUnitMrk keeps its result after the call returns.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvPSpecial
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns nothing. Its result is the shared field WrongUnitMrk plus an optional message box,
	''' so calling it twice on the same record shows the warning twice.
	''' </summary>
	Public Sub ChkWrongUnit()
		
		' Starts the record as wrong, so an empty or all-space unit, which trims to "" and matches
		' nothing, ends as "Y".
		WrongUnitMrk = "Y"
		' Trim strips only leading and trailing spaces, so "PCS  " is accepted as "PCS". A unit
		' with inner spacing or punctuation outside the listed variants, such as "P C S", is still
		' flagged.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PC" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PCS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PCE" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PIEZA" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PZA" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PZAS" Then WrongUnitMrk = "N"
		' Dotted forms like "JGO." are listed separately because Trim does not remove the period.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "SETS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "SET" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "JGO" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "JUEGO" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "JGO." Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "JGOS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "JGOS." Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "KIT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "KITS" Then WrongUnitMrk = "N"
		' This test and the "UDS" branch below only ever set "N". Together they act as one list of
		' accepted spellings.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNITS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNIT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNTS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNTS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNID" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNIDS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNDS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UND" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNI" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UND" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UNIS" Then 
			WrongUnitMrk = "N"
		ElseIf Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "UDS" Then
			WrongUnitMrk = "N"
		End If 
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "ROLL" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "ROLLS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "ROL" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "ROLS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "ROLS." Then WrongUnitMrk = "N"
		' Each If reads and trims the field again rather than once. Every test sees the same
		' value, because nothing in between moves the recordset.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "METER" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "METRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "METR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "MTRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "MTR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "MTR." Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "MTRS." Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "KGS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "KG" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "KGM" Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GROSS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GRO" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GROS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GRO." Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "GROS." Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DOZEN" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DOZ" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DZN" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DZNS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DOZS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DOZN" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DOZNS" Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BOX" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BOXS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BOXES" Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BAG" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BAGS" Then WrongUnitMrk = "N"
		' "NPRS" and "NPR" are accepted here alongside the plain pair spellings.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PAIR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PAIRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PAR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PARS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "NPRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "NPR" Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CARD" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CARDS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CAD" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CADS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CRD" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CRDS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "CRD." Then WrongUnitMrk = "N"
		' A unit such as "EA" matches this and every other list, so the mark stays "Y" through to
		' the final check.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FEET" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FOOT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FET" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FETS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FTS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FT." Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FTS." Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FOT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "FOTS" Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "POUND" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "PNDS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "LBR" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "LBRS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "LBS" Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BOT" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "BOT." Then WrongUnitMrk = "N"
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "NOS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "NOS." Then WrongUnitMrk = "N"
		' This is the last accepted group. Any spelling not found in these lists counts as a wrong
		' unit.
		If Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DRUM" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DRU" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DRUMS" Or Trim(ProSinMdl01.Rs3.Fields("UNIT").Value) = "DRUS" Then WrongUnitMrk = "N"
		' The message names the P/I number and the record index PiRec. It tells the user to note
		' the record, because its quantity will not be calculated until the unit is corrected.
		If WrongUnitMrk = "Y" Then MsgBox(" P/I " & ExpTableStru.PINO & " 第 " & PiRec & " 筆資料單位錯誤 !! 請記下來 ! 必須要更正才會計算數量 !! ")
	End Sub
End Class
