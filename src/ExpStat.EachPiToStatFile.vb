' Takes the item row Rs11 is positioned on and records it in two statistics tables. It first
' totals the row's ten BQ quantities into TSHQTY. Rs3 gets one row per PINO and item record pair,
' added only when no such row exists. Rs1 keeps one row per NBR: it is created on first sight, and
' later calls add to its running totals. Header values such as PINO, MQRAT, MFRT, MINS and the two
' dates come from shared variables, which must be set before each call.
Imports ADODB
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form
#Region " EACH PI ADD TO STATIC TABLE"
    Sub EachPiToStatFile()
        ' Example: BQ01 = 5, BQ02 = 3 and the rest 0 gives TSHQTY 8. It is saved first because
        ' both tables copy TSHQTY and multiply by it below.
        Rs11!TSHQTY = Rs11!BQ01 + Rs11!BQ02 + Rs11!BQ03 + Rs11!BQ04 + Rs11!BQ05 + Rs11!BQ06 + Rs11!BQ07 + Rs11!BQ08 + Rs11!BQ09 + Rs11!BQ10
        Rs11.Update()
        ' Caches unit price, cost and measure for the profit formula before the other recordsets
        ' are repositioned.
        MNBR = Rs11!NBR : MQUP = Rs11!QUP : MNOW = Rs11!CST : MMEA = Rs11!MEA
        ' Requery makes rows added by earlier calls visible to Seek. The seek matches on both PINO
        ' and the item record, and EOF afterwards means no row exists.
        Rs3.Requery() : Rs3.Index = "PINUMBER" : Rs3.Seek(New Object() {PINO, Rs11!ITMREC}, SeekEnum.adSeekFirstEQ)
        If Rs3.EOF = True Then
            Rs3.AddNew()
            For T = 0 To Rs3.Fields.Count - 1
                ' Type 202 is adVarWChar, so text fields start as "" and all others as 0, keeping
                ' the later arithmetic off Null values.
                If Rs3.Fields(T).Type = 202 Then Rs3.Fields(T).Value = "" Else Rs3.Fields(T).Value = 0
            Next
            ' Commits the blanked row so the field assignments below edit an existing record.
            Rs3.Update()
            'ADD SOME ITEMS
            Rs3!PINUMBER = PINO : Rs3!CSTMODR = MCSODR : Rs3!CSTM = OCSTM : Rs3!COUNTRY = MCNTY : Rs3!COUNTRY = MCNTY : Rs3!QRAT = MQRAT : Rs3!QDLR = MQDLR
            Rs3!FREIGHT = MFRT : Rs3!INSUR = MINS
            If IsDate(MODDT) Then Rs3!NODRDTE = MODDT
            If IsDate(MDLDT) Then Rs3!NDELDTE = MDLDT
            Rs3!NBR = Rs11!NBR : Rs3!OURNBR = Rs11!OURNBR : Rs3!PINBR = Rs11!PINBR : Rs3!BRAND = Rs11!BRAND : Rs3!MODELA = Rs11!MODELA : Rs3!MODELB = Rs11!MODELB : Rs3!YEA = Rs11!YEA
            Rs3!DES1 = Rs11!DES1 : Rs3!DES2 = Rs11!DES2 : Rs3!ORCN = Rs11!ITMREC : Rs3!QTY = Rs11!QTY : Rs3!UNIT = Rs11!UNIT : Rs3!QUP = Rs11!QUP : Rs3!UP = Rs11!UP
            Rs3!CST = Rs11!CST : Rs3!FCTY = Rs11!FCTY : Rs3!FCTYNBR = Rs11!FCTYNBR : Rs3!MEA = Rs11!MEA : Rs3!QNTY = Rs11!QNTY : Rs3!PACK = Rs11!PACK : Rs3!NW = Rs11!NW
            Rs3!GW = Rs11!GW : Rs3!TSHQTY = Rs11!TSHQTY : Rs3!TQTY = Rs11!QTY
            ' This row is new and belongs to a single PI item, so its item and total columns
            ' receive identical amounts.
            Rs3!ITMCOST = Rs11!CST * Rs11!QTY : Rs3!ITMBUYAMT = Rs11!QUP * Rs11!QTY
            Rs3!TCOST = Rs11!CST * Rs11!QTY : Rs3!TBUYAMT = Rs11!QUP * Rs11!QTY
            ' Margin percent times line amount. Example: QUP 10, MINS 0.02, CST 56, MQRAT 7, MFRT
            ' 0.5, MEA 2 gives (9.8 − 9) / 10 × 100 = 8. With QTY 100 the line amount is 1000,
            ' giving 8000. MQUP and MQRAT must be nonzero.
            Rs3!ITMPFTAMT = ((((MQUP * (1 - MINS)) - ((MNOW / MQRAT) + (MFRT * MMEA))) / MQUP) * 100) * (Rs11!QTY * Rs11!QUP)
            Rs3!TPFTAMT = ((((MQUP * (1 - MINS)) - ((MNOW / MQRAT) + (MFRT * MMEA))) / MQUP) * 100) * (Rs11!QTY * Rs11!QUP)
            Rs3!ITMSHIPAMT = Rs11!QUP * Rs11!TSHQTY : Rs3!TSHIPAMT = Rs11!QUP * Rs11!TSHQTY
            Rs3!ITMSHIPCOST = Rs11!CST * Rs11!TSHQTY
            Rs3!TSHIPCOST = Rs11!CST * Rs11!TSHQTY
            Rs3!CRUSD = Rs11!CRUSD : Rs3!CSTDLR = Rs11!CSTDLR : Rs3!CFTCBM = Rs11!CFTCBM
            Rs3.Update()
        End If
        '----------------------------------------------------------------
        Rs1.Requery() : Rs1.Index = "NBRCSTM" : Rs1.Seek(MNBR, SeekEnum.adSeekFirstEQ)
        ' Rs1 is keyed by item number alone, so one row gathers that item across PIs. It is
        ' updated on every call, even when Rs3 already had the row, so repeating a call adds its
        ' amounts again.
        If Rs1.EOF Then
            Rs1.AddNew()
            For T = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(T).Type = 202 Then Rs1.Fields(T).Value = "" Else Rs1.Fields(T).Value = 0
            Next
            Rs1.Update()
            Rs1!PINUMBER = PINO : Rs1!CSTMODR = MCSODR : Rs1!CSTM = OCSTM : Rs1!COUNTRY = MCNTY : Rs1!COUNTRY = MCNTY : Rs1!QRAT = MQRAT : Rs1!QDLR = MQDLR
            Rs1!FREIGHT = MFRT : Rs1!INSUR = MINS
            If IsDate(MODDT) Then Rs1!NODRDTE = MODDT
            If IsDate(MDLDT) Then Rs1!NDELDTE = MDLDT
            Rs1!NBR = Rs11!NBR : Rs1!OURNBR = Rs11!OURNBR : Rs1!PINBR = Rs11!PINBR : Rs1!BRAND = Rs11!BRAND : Rs1!MODELA = Rs11!MODELA : Rs1!MODELB = Rs11!MODELB : Rs1!YEA = Rs11!YEA
            Rs1!DES1 = Rs11!DES1 : Rs1!DES2 = Rs11!DES2 : Rs1!ORCN = Rs11!ITMREC : Rs1!QTY = Rs11!QTY : Rs1!UNIT = Rs11!UNIT : Rs1!QUP = Rs11!QUP : Rs1!UP = Rs11!UP
            Rs1!CST = Rs11!CST : Rs1!FCTY = Rs11!FCTY : Rs1!FCTYNBR = Rs11!FCTYNBR : Rs1!MEA = Rs11!MEA : Rs1!QNTY = Rs11!QNTY : Rs1!PACK = Rs11!PACK : Rs1!NW = Rs11!NW
            ' TQTY starts at the 0 set above, so on a new row it simply equals QTY.
            Rs1!GW = Rs11!GW : Rs1!TQTY = Rs1!TQTY + Rs11!QTY : Rs1!TSHQTY = Rs11!TSHQTY
            Rs1!ITMCOST = Rs11!CST * Rs11!QTY : Rs1!ITMBUYAMT = Rs11!QUP * Rs11!QTY
            Rs1!TCOST = Rs1!TCOST + (Rs11!CST * Rs11!QTY) : Rs1!TBUYAMT = Rs1!TBUYAMT + (Rs11!QUP * Rs11!QTY)
            Rs1!ITMPFTAMT = Rs1!ITMPFTAMT + (((((MQUP * (1 - MINS)) - ((MNOW / MQRAT) + (MFRT * MMEA))) / MQUP) * 100) * (Rs11!QTY * Rs11!QUP))
            Rs1!TPFTAMT = Rs1!TPFTAMT + (((((MQUP * (1 - MINS)) - ((MNOW / MQRAT) + (MFRT * MMEA))) / MQUP) * 100) * (Rs11!QTY * Rs11!QUP))
            Rs1!ITMSHIPAMT = Rs11!QUP * Rs11!TSHQTY : Rs1!TSHIPAMT = Rs1!TSHIPAMT + (Rs11!QUP * Rs11!TSHQTY)
            Rs1!ITMSHIPCOST = Rs11!CST * Rs11!TSHQTY
            Rs1!TSHIPCOST = Rs11!CST * Rs11!TSHQTY
            Rs1!CRUSD = Rs11!CRUSD : Rs1!CSTDLR = Rs11!CSTDLR : Rs1!CFTCBM = Rs11!CFTCBM
            Rs1.Update()
        Else
            ' Existing rows may hold DBNull, which is replaced with "" or 0 so the sums below do
            ' not fail.
            For T = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(T).Value) Then
                    If Rs1.Fields(T).Type = 202 Then Rs1.Fields(T).Value = "" Else Rs1.Fields(T).Value = 0
                End If
            Next
            Rs1.Update()
            ' Header and descriptive fields are overwritten, so they reflect the most recent PI.
            Rs1!PINUMBER = PINO : Rs1!CSTMODR = MCSODR : Rs1!CSTM = OCSTM : Rs1!COUNTRY = MCNTY : Rs1!COUNTRY = MCNTY : Rs1!QRAT = MQRAT : Rs1!QDLR = MQDLR
            Rs1!FREIGHT = MFRT : Rs1!INSUR = MINS
            If IsDate(MODDT) Then Rs1!NODRDTE = MODDT
            If IsDate(MDLDT) Then Rs1!NDELDTE = MDLDT
            Rs1!NBR = Rs11!NBR : Rs1!OURNBR = Rs11!OURNBR : Rs1!PINBR = Rs11!PINBR : Rs1!BRAND = Rs11!BRAND : Rs1!MODELA = Rs11!MODELA : Rs1!MODELB = Rs11!MODELB : Rs1!YEA = Rs11!YEA
            Rs1!DES1 = Rs11!DES1 : Rs1!DES2 = Rs11!DES2 : Rs1!ORCN = Rs11!ITMREC : Rs1!QTY = Rs11!QTY : Rs1!UNIT = Rs11!UNIT : Rs1!QUP = Rs11!QUP : Rs1!UP = Rs11!UP
            Rs1!CST = Rs11!CST : Rs1!FCTY = Rs11!FCTY : Rs1!FCTYNBR = Rs11!FCTYNBR : Rs1!MEA = Rs11!MEA : Rs1!QNTY = Rs11!QNTY : Rs1!PACK = Rs11!PACK : Rs1!NW = Rs11!NW
            ' TQTY, TSHQTY, TCOST, TBUYAMT, both profit columns, TSHIPAMT and TSHIPCOST
            ' accumulate. ITMCOST, ITMBUYAMT, ITMSHIPAMT and ITMSHIPCOST hold only this call's
            ' line.
            Rs1!GW = Rs11!GW : Rs1!TQTY = Rs1!TQTY + Rs11!QTY : Rs1!TSHQTY = Rs1!TSHQTY + Rs11!TSHQTY
            Rs1!ITMCOST = Rs11!CST * Rs11!QTY : Rs1!ITMBUYAMT = Rs11!QUP * Rs11!QTY
            Rs1!TCOST = Rs1!TCOST + (Rs11!CST * Rs11!QTY) : Rs1!TBUYAMT = Rs1!TBUYAMT + (Rs11!QUP * Rs11!QTY)
            Rs1!ITMPFTAMT = Rs1!ITMPFTAMT + (((((MQUP * (1 - MINS)) - ((MNOW / MQRAT) + (MFRT * MMEA))) / MQUP) * 100) * (Rs11!QTY * Rs11!QUP))
            Rs1!TPFTAMT = Rs1!TPFTAMT + (((((MQUP * (1 - MINS)) - ((MNOW / MQRAT) + (MFRT * MMEA))) / MQUP) * 100) * (Rs11!QTY * Rs11!QUP))
            Rs1!ITMSHIPAMT = Rs11!QUP * Rs11!TSHQTY : Rs1!TSHIPAMT = Rs1!TSHIPAMT + (Rs11!QUP * Rs11!TSHQTY)
            Rs1!ITMSHIPCOST = Rs11!CST * Rs11!TSHQTY
            Rs1!TSHIPCOST = Rs1!TSHIPCOST + (Rs11!CST * Rs11!TSHQTY)
            Rs1!CRUSD = Rs11!CRUSD : Rs1!CSTDLR = Rs11!CSTDLR : Rs1!CFTCBM = Rs11!CFTCBM
            Rs1.Update()
        End If
    End Sub
#End Region

End Class
