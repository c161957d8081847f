' Fills the form's Text1 boxes and several form-level fields from the current row of Rs1. It first
' replaces each null field in that row with an empty string or zero and saves those defaults with
' Rs1.Update. It then copies the fields into the boxes and cleans the PSTA and PRO* values. Next
' it looks up a cost in Rs5 by the row's NBR value, and finally hands off to LodQtTextAdd.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    Public Sub LodQtItemToText1()
        Dim I As Integer
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                ' Only adVarWChar fields get an empty string; every other type, including other
                ' text types, gets 0.
                If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
            End If
        Next
        ' Update writes the substituted defaults back to the data source, so the stored row
        ' changes as well as the displayed one.
        Rs1.Update()
        REC = Rs1.Fields("ITMREC").Value
        Text1(0).Text = Rs1.Fields("BEODRQ").Value
        Text1(1).Text = Rs1.Fields("SFCTY").Value
        Text1(2).Text = Rs1.Fields("SFN").Value
        Text1(3).Text = Rs1.Fields("SCST").Value
        Text1(4).Text = Rs1.Fields("PUNIT").Value
        Text1(6).Text = Rs1.Fields("NBR").Value
        MNBR = Rs1.Fields("NBR").Value
        Text1(7).Text = Rs1.Fields("OURNBR").Value
        Text1(8).Text = Rs1.Fields("FCTYNBR").Value
        Text1(9).Text = Rs1.Fields("OURNB2").Value
        Text1(10).Text = Rs1.Fields("BRAND").Value
        Text1(11).Text = Rs1.Fields("MODELA").Value
        Text1(12).Text = Rs1.Fields("MODELB").Value
        Text1(13).Text = Rs1.Fields("YEA").Value
        Text1(14).Text = Rs1.Fields("QNTY").Value
        Text1(15).Text = Rs1.Fields("PACK").Value
        Text1(16).Text = Rs1.Fields("NW").Value
        Text1(17).Text = Rs1.Fields("GW").Value
        Text1(18).Text = Rs1.Fields("DES1").Value
        Text1(19).Text = Rs1.Fields("DES2").Value
        Text1(20).Text = Rs1.Fields("DES3").Value
        Text1(21).Text = Rs1.Fields("DES4").Value
        Text1(22).Text = Rs1.Fields("DES5").Value
        Text1(23).Text = Rs1.Fields("DES6").Value
        Text1(24).Text = Rs1.Fields("DES7").Value
        Text1(25).Text = Rs1.Fields("DES8").Value
        Text1(26).Text = Rs1.Fields("DES9").Value
        Text1(27).Text = Rs1.Fields("DES10").Value
        Text1(28).Text = Rs1.Fields("PINBR").Value
        Text1(29).Text = Rs1.Fields("DESP1").Value
        Text1(30).Text = Rs1.Fields("DESP2").Value
        Text1(31).Text = Rs1.Fields("DESP3").Value
        Text1(32).Text = Rs1.Fields("DESP4").Value
        Text1(33).Text = Rs1.Fields("DESP5").Value
        Text1(34).Text = Rs1.Fields("DESP6").Value
        Text1(35).Text = Rs1.Fields("DESP7").Value
        Text1(36).Text = Rs1.Fields("DESP8").Value
        Text1(37).Text = Rs1.Fields("DESP9").Value
        Text1(38).Text = Rs1.Fields("DESP10").Value
        ' PSTA is shown only when it trims to "*"; any other value, including blank, clears
        ' Text1(39).
        If Trim(Rs1.Fields("PSTA").Value) <> "*" Then
            Text1(39).Text = ""
        Else
            Text1(39).Text = Rs1.Fields("PSTA").Value
        End If
        If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
            Text1(40).Text = Rs1.Fields("CSREC").Value
        Else
            Text1(40).Text = ""
        End If
        If IsDBNull(Rs1.Fields("PROTYPE").Value) Then
            Text1(41).Text = ""
        Else
            Text1(41).Text = Rs1.Fields("PROTYPE").Value
        End If
        ' A PRONBR holding the text "True" or "False" is treated as no value, and OURNB2 is used
        ' instead. For example, "False" gives MPRON the row's OURNB2.
        If Trim(Rs1.Fields("PRONBR").Value) = "False" Or Trim(Rs1.Fields("PRONBR").Value) = "True" Then
            MPRON = Rs1.Fields("OURNB2").Value
        Else
            MPRON = Rs1.Fields("PRONBR").Value
        End If
        ' The same True/False rule applies here and to PRODES below, except the fallback is an
        ' empty string.
        If Trim(Rs1.Fields("PROMDL").Value) = "False" Or Trim(Rs1.Fields("PROMDL").Value) = "True" Then
            MPRMDL = ""
        Else
            MPRMDL = Rs1.Fields("PROMDL").Value
        End If
        If Trim(Rs1.Fields("PRODES").Value) = "False" Or Trim(Rs1.Fields("PRODES").Value) = "True" Then
            MPROD = ""
        Else
            MPROD = Rs1.Fields("PRODES").Value
        End If
        ' Requery refreshes Rs5 before Seek on the MATNBR index with the NBR text from Text1(6).
        ' When there is no match, EOF is true and the cost box shows 0.
        Rs5.Requery()
        Rs5.Index = "MATNBR"
        Rs5.Seek(Text1(6).Text)
        If Not Rs5.EOF Then
            Text1(5).Text = Rs5.Fields("CST").Value
        Else
            Text1(5).Text = 0
        End If
        ' Runs only after every box, including the cost in Text1(5), has been filled.
        LodQtTextAdd()
    End Sub
End Class
