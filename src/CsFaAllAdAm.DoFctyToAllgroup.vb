' Loads the product record whose NBR matches ExpTableStru.MNBR from ProSinMdl01.Rs1 into the
' shared ExpTableStru fields, adds two Y/N flags taken from checkboxes, and then calls
' ExpOdrToHistory.PiToMdb. When ProSinMdl01.CaseType is "HKS", it also writes the same values into
' Rs9, keyed by product number and factory, either inserting a row or overwriting the one it
' finds. Data passes between steps only through ExpTableStru and the form-level WksRec counter.
' The caller must put the lookup number in ExpTableStru.MNBR first, and it is replaced partway
' through.
#Region "Imports"
Imports ADODB
#End Region
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

#Region "VariableTimething"
    ''' <summary>
    ''' Each insert into Rs9 writes WksRec + 1 as ITMREC and then increments the counter, so
    ''' starting from 0 the inserted rows get 1, 2, 3 and so on within this form instance, whatever
    ''' ITMREC values Rs9 already holds.
    ''' </summary>
    Dim WksRec As Double
    Sub DoFctyToAllgroup()
        ' An anonymous object holds the two shared recordsets so the With block can refer to them
        ' as .Rs1 and .Rs9.
        With New With {.Rs1 = ProSinMdl01.Rs1, .Rs9 = ProSinMdl01.Rs9}
            ' Rs1 is requeried so the seek sees current rows, and the NBR index is selected
            ' because Seek searches on whichever index is active.
            .Rs1.Requery()
            .Rs1.Index = "NBR"
            .Rs1.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            ' If no row matches, Seek leaves Rs1 at EOF and the method writes nothing at all.
            If .Rs1.EOF = False Then
                ExpTableStru.MNBR = .Rs1.Fields("NBR").Value
                ExpTableStru.MON = .Rs1.Fields("OURNBR").Value
                ExpTableStru.FNBR = .Rs1.Fields("FCTYNBR").Value
                ExpTableStru.MBND = .Rs1.Fields("BRAND").Value
                ExpTableStru.MDLA = .Rs1.Fields("MODELA").Value
                ExpTableStru.MDLB = .Rs1.Fields("MODELB").Value
                ExpTableStru.MYE = .Rs1.Fields("YEA").Value
                ExpTableStru.MDS1 = .Rs1.Fields("DES1").Value
                ExpTableStru.MDS2 = .Rs1.Fields("DES2").Value
                ExpTableStru.MDS3 = .Rs1.Fields("DES3").Value
                ExpTableStru.MDS4 = .Rs1.Fields("DES4").Value
                ExpTableStru.MDS5 = .Rs1.Fields("DES5").Value
                ExpTableStru.MDS6 = .Rs1.Fields("DES6").Value
                ExpTableStru.MDS7 = .Rs1.Fields("DES7").Value
                ExpTableStru.MDS8 = .Rs1.Fields("DES8").Value
                ExpTableStru.MDS9 = .Rs1.Fields("DES9").Value
                ExpTableStru.MDS10 = .Rs1.Fields("DES10").Value
                ' Quantity and the two price-per-quantity fields are reset to 0 rather than
                ' copied, while MC, MNOW and MPIC all take the same NOWPRC value.
                ExpTableStru.MQ = 0
                ExpTableStru.MU = .Rs1.Fields("UNIT").Value
                ExpTableStru.MQUP = 0
                ExpTableStru.MUP = 0
                ExpTableStru.MFA = .Rs1.Fields("FCTY").Value
                ExpTableStru.MC = .Rs1.Fields("NOWPRC").Value
                ExpTableStru.MNOW = .Rs1.Fields("NOWPRC").Value
                ExpTableStru.MPIC = .Rs1.Fields("NOWPRC").Value
                ExpTableStru.MMEA = .Rs1.Fields("MEA").Value
                ExpTableStru.MPQ = .Rs1.Fields("QNTY").Value
                ExpTableStru.MCFT = .Rs1.Fields("PACK").Value
                ExpTableStru.MNW = .Rs1.Fields("NW").Value
                ExpTableStru.MGW = .Rs1.Fields("GW").Value
                ' Each checkbox state is stored as the string "Y" or "N" rather than as a Boolean.
                If ChkToDes.Checked = True Then
                    ExpTableStru.TODES = "Y"
                Else
                    ExpTableStru.TODES = "N"
                End If
                If ChkToDbs.Checked = False Then
                    ExpTableStru.TODBS = "N"
                Else
                    ExpTableStru.TODBS = "Y"
                End If
                ' MNBR is overwritten with the trimmed text of ExpModule1.Text1(0), so the number
                ' passed on to PiToMdb and Rs9 can differ from the one used to find the Rs1 row.
                ExpTableStru.MNBR = Trim$(ExpModule1.Text1(0).Text)
                ExpTableStru.MON = ExpTableStru.MON
                ' PiToMdb runs before the Rs9 step and sees the ExpTableStru values exactly as
                ' filled above.
                ExpOdrToHistory.PiToMdb()
                '--- if the file product find not the product file add to product file
                If ProSinMdl01.CaseType = "HKS" Then
                    .Rs9.Requery()
                    ' NBRFCTY is a two-part index, so Seek receives an array holding the number
                    ' and the factory, and a row matches only when both values are equal.
                    .Rs9.Index = "NBRFCTY"
                    .Rs9.Seek(New Object() {ExpTableStru.MNBR, ExpTableStru.MFA}, SeekEnum.adSeekFirstEQ)
                    If .Rs9.EOF = True Then
                        ' The new row is first given "" in every adVarWChar field and 0 in every
                        ' other field, then saved, so no column is left empty before the real
                        ' values are written.
                        .Rs9.AddNew()
                        For I = 0 To .Rs9.Fields.Count - 1
                            If .Rs9.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                                .Rs9.Fields(I).Value = ""
                            Else
                                .Rs9.Fields(I).Value = 0
                            End If
                        Next
                        .Rs9.Update()
                        '--- fill field
                        .Rs9.Fields("ITMREC").Value = WksRec + 1
                        WksRec = WksRec + 1
                        .Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        .Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        .Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        .Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        .Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        .Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        .Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        .Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        .Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        .Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        .Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        .Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        .Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        .Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        .Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        .Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        .Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        .Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        .Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        .Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        .Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        .Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        .Rs9.Fields("NW").Value = ExpTableStru.MNW
                        .Rs9.Fields("GW").Value = ExpTableStru.MGW
                        ' PDTE is read directly from the current Rs1 row because ExpTableStru has
                        ' no field for it.
                        .Rs9.Fields("PDTE").Value = .Rs1.Fields("PDTE").Value
                        .Rs9.Update()
                    Else
                        ' A matching row is overwritten in place with the same field set as a new
                        ' row, so the two branches must be kept in step when fields are added.
                        .Rs9.Fields("NBR").Value = ExpTableStru.MNBR
                        .Rs9.Fields("OURNBR").Value = ExpTableStru.MON
                        .Rs9.Fields("FCTYNBR").Value = ExpTableStru.FNBR
                        .Rs9.Fields("BRAND").Value = ExpTableStru.MBND
                        .Rs9.Fields("MODELA").Value = ExpTableStru.MDLA
                        .Rs9.Fields("MODELB").Value = ExpTableStru.MDLB
                        .Rs9.Fields("YEA").Value = ExpTableStru.MYE
                        .Rs9.Fields("UNIT").Value = ExpTableStru.MU
                        .Rs9.Fields("DES1").Value = ExpTableStru.MDS1
                        .Rs9.Fields("DES2").Value = ExpTableStru.MDS2
                        .Rs9.Fields("DES3").Value = ExpTableStru.MDS3
                        .Rs9.Fields("DES4").Value = ExpTableStru.MDS4
                        .Rs9.Fields("DES5").Value = ExpTableStru.MDS5
                        .Rs9.Fields("DES6").Value = ExpTableStru.MDS6
                        .Rs9.Fields("DES7").Value = ExpTableStru.MDS7
                        .Rs9.Fields("DES8").Value = ExpTableStru.MDS8
                        .Rs9.Fields("DES9").Value = ExpTableStru.MDS9
                        .Rs9.Fields("DES10").Value = ExpTableStru.MDS10
                        .Rs9.Fields("NOWPRC").Value = ExpTableStru.MC
                        .Rs9.Fields("FCTY").Value = ExpTableStru.MFA
                        .Rs9.Fields("QNTY").Value = ExpTableStru.MPQ
                        .Rs9.Fields("PACK").Value = ExpTableStru.MCFT
                        .Rs9.Fields("NW").Value = ExpTableStru.MNW
                        .Rs9.Fields("GW").Value = ExpTableStru.MGW
                        .Rs9.Fields("PDTE").Value = .Rs1.Fields("PDTE").Value
                        .Rs9.Update()
                    End If
                End If
            End If
        End With
    End Sub

#End Region
End Class
