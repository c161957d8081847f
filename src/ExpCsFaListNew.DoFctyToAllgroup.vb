' Loads the item found by MNBR from Rs1 into form-level variables, sets the TODES and TODBS flags
' from two checkboxes, swaps in the number typed in Text10 and then calls PiToMdb. When CaseType
' is "HKS", it also writes those values to the Rs9 row keyed by number and factory, adding that
' row if it is missing. WksRec numbers each row it adds.
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts at 0 and persists across calls, so the first added row gets ITMREC 1, the next 2.
    ''' </summary>
    Dim WksRec As Double
#Region "DoFctyToAllgroup"
    Sub DoFctyToAllgroup()
        ' When Seek finds no match, EOF is True and the whole routine does nothing.
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.Seek(MNBR)
        If Rs1.EOF = False Then
            MNBR = Rs1!NBR : MON = Rs1!OURNBR : FNBR = Rs1!FCTYNBR
            MBND = Rs1!BRAND
            MDLA = Rs1!MODELA : MDLB = Rs1!MODELB : MYE = Rs1!YEA
            MDS1 = Rs1!DES1 : MDS2 = Rs1!DES2 : MDS3 = Rs1!DES3 : MDS4 = Rs1!DES4
            MDS5 = Rs1!DES5 : MDS6 = Rs1!DES6 : MDS7 = Rs1!DES7 : MDS8 = Rs1!DES8
            ' Quantity and price variables are zeroed, while MC, MNOW and MPIC all take NOWPRC.
            MDS9 = Rs1!DES9 : MDS10 = Rs1!DES10 : MQ = 0 : MU = Rs1!UNIT : MQUP = 0 : MUP = 0
            MFA = Rs1!FCTY : MC = Rs1!NOWPRC : MNOW = Rs1!NOWPRC : MPIC = Rs1!NOWPRC
            MMEA = Rs1!MEA : MPQ = Rs1!QNTY
            MCFT = Rs1!PACK : MNW = Rs1!NW : MGW = Rs1!GW
            If ChkToDes.Checked = True Then
                TODES = "Y"
            Else
                TODES = "N"
            End If
            If ChkToDbs.Checked = True Then
                TODBS = "Y"
            Else
                TODBS = "N"
            End If
            ' MNBR is replaced only after the lookup, so PiToMdb and the Rs9 key use the typed
            ' number while every other value comes from the found record.
            MNBR = Trim(Text10.Text) : MON = MON
            Call PiToMdb()
            If CaseType = "HKS" Then
                Rs9.Requery()
                Rs9.Index = "NBRFCTY"
                Rs9.Seek(New Object() {MNBR, MFA})
                If Rs9.EOF = True Then
                    Rs9.AddNew()
                    ' Every field gets a value before the first Update: text fields (ADO type 202)
                    ' get empty strings and all others get 0.
                    For iResp As Integer = 0 To Rs9.Fields.Count - 1
                        If Rs9(iResp).Type = 202 Then
                            Rs9(iResp).Value = ""
                        Else
                            Rs9(iResp).Value = 0
                        End If
                    Next iResp
                    Rs9.Update()
                    ' The new row stays current after Update, so these assignments are saved by
                    ' the Update at the end of the fourth line below.
                    Rs9!ITMREC = WksRec + 1 : WksRec = WksRec + 1
                    Rs9!NBR = MNBR : Rs9!OURNBR = MON : Rs9!FCTYNBR = FNBR : Rs9!BRAND = MBND : Rs9!MODELA = MDLA : Rs9!MODELB = MDLB
                    Rs9!YEA = MYE : Rs9!UNIT = MU : Rs9!DES1 = MDS1 : Rs9!DES2 = MDS2 : Rs9!DES3 = MDS3 : Rs9!DES4 = MDS4 : Rs9!DES5 = MDS5
                    Rs9!DES6 = MDS6 : Rs9!DES7 = MDS7 : Rs9!DES8 = MDS8 : Rs9!DES9 = MDS9 : Rs9!DES10 = MDS10 : Rs9!NOWPRC = MC : Rs9!FCTY = MFA
                    Rs9!QNTY = MPQ : Rs9!PACK = MCFT : Rs9!NW = MNW : Rs9!GW = MGW : Rs9!PDTE = Rs1!PDTE : Rs9.Update()
                Else
                    ' An existing row is overwritten, keeping its ITMREC and leaving WksRec
                    ' unchanged.
                    Rs9!NBR = MNBR : Rs9!OURNBR = MON : Rs9!FCTYNBR = FNBR : Rs9!BRAND = MBND : Rs9!MODELA = MDLA : Rs9!MODELB = MDLB
                    Rs9!YEA = MYE : Rs9!UNIT = MU : Rs9!DES1 = MDS1 : Rs9!DES2 = MDS2 : Rs9!DES3 = MDS3 : Rs9!DES4 = MDS4 : Rs9!DES5 = MDS5
                    Rs9!DES6 = MDS6 : Rs9!DES7 = MDS7 : Rs9!DES8 = MDS8 : Rs9!DES9 = MDS9 : Rs9!DES10 = MDS10 : Rs9!NOWPRC = MC : Rs9!FCTY = MFA
                    Rs9!QNTY = MPQ : Rs9!PACK = MCFT : Rs9!NW = MNW : Rs9!GW = MGW : Rs9!PDTE = Rs1!PDTE : Rs9.Update()
                End If
            End If
        End If
    End Sub
#End Region

End Class
