' Saves a set of remark texts from the form's Text1 box array into the recordset Rs1, keyed by the
' code typed into Text1(0). The code is looked up with Seek; if no row matches, a new row is added
' and every column is given a type-based default before the texts are written. If a row matches,
' only its null columns get defaults, then its texts are overwritten. Afterwards, Para2 decides
' which follow-up routine of the form runs.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    Public Sub OdrRmkSaveItem()
        ' A blank or all-space code skips saving entirely and shows the message below, but the
        ' Para2 calls at the end still run.
        If Trim(Text1(0).Text) <> "" Then
            ' Seek relies on Rs1 having an ADO index whose key matches this code; EOF afterwards
            ' means no row has it.
            Rs1.Seek(Trim(Text1(0).Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                Rs1.AddNew()
                '將所欄位設定為0或空白
                Dim LngTmp03 As Integer
                ' Every column, index 0 included, gets a default so the new row holds no nulls.
                For LngTmp03 = 0 To Rs1.Fields.Count - 1 Step 1
                    ' Only adVarWChar columns get an empty string; every other type, whatever it
                    ' is, gets 0.
                    If Rs1.Fields(LngTmp03).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(LngTmp03).Value = ""
                    Else
                        Rs1.Fields(LngTmp03).Value = 0
                    End If
                Next
                ' This first Update stores the defaulted row; the texts below are then written to
                ' that stored row and saved by the second Update.
                Rs1.Update()
                ' Text1(0) through Text1(30) map in order to FCTY and RMK01 through RMK30, so box
                ' n feeds RMKnn.
                Rs1.Fields("FCTY").Value = Trim(Text1(0).Text)
                Rs1.Fields("RMK01").Value = Trim(Text1(1).Text)
                Rs1.Fields("RMK02").Value = Trim(Text1(2).Text)
                Rs1.Fields("RMK03").Value = Trim(Text1(3).Text)
                Rs1.Fields("RMK04").Value = Trim(Text1(4).Text)
                Rs1.Fields("RMK05").Value = Trim(Text1(5).Text)
                Rs1.Fields("RMK06").Value = Trim(Text1(6).Text)
                Rs1.Fields("RMK07").Value = Trim(Text1(7).Text)
                Rs1.Fields("RMK08").Value = Trim(Text1(8).Text)
                Rs1.Fields("RMK09").Value = Trim(Text1(9).Text)
                Rs1.Fields("RMK10").Value = Trim(Text1(10).Text)
                Rs1.Fields("RMK11").Value = Trim(Text1(11).Text)
                Rs1.Fields("RMK12").Value = Trim(Text1(12).Text)
                Rs1.Fields("RMK13").Value = Trim(Text1(13).Text)
                Rs1.Fields("RMK14").Value = Trim(Text1(14).Text)
                ' RMK15 and RMK16 are stored as typed, keeping leading and trailing spaces, unlike
                ' the other remark columns.
                Rs1.Fields("RMK15").Value = Text1(15).Text
                Rs1.Fields("RMK16").Value = Text1(16).Text
                Rs1.Fields("RMK17").Value = Trim(Text1(17).Text)
                Rs1.Fields("RMK18").Value = Trim(Text1(18).Text)
                Rs1.Fields("RMK19").Value = Trim(Text1(19).Text)
                Rs1.Fields("RMK20").Value = Trim(Text1(20).Text)
                Rs1.Fields("RMK21").Value = Trim(Text1(21).Text)
                Rs1.Fields("RMK22").Value = Trim(Text1(22).Text)
                Rs1.Fields("RMK23").Value = Trim(Text1(23).Text)
                Rs1.Fields("RMK24").Value = Trim(Text1(24).Text)
                Rs1.Fields("RMK25").Value = Trim(Text1(25).Text)
                Rs1.Fields("RMK26").Value = Trim(Text1(26).Text)
                Rs1.Fields("RMK27").Value = Trim(Text1(27).Text)
                Rs1.Fields("RMK28").Value = Trim(Text1(28).Text)
                Rs1.Fields("RMK29").Value = Trim(Text1(29).Text)
                Rs1.Fields("RMK30").Value = Trim(Text1(30).Text)
                Rs1.Update()
            Else
                Dim LngTmp03 As Integer
                ' Unlike the new-row loop, this starts at index 1, so column 0 keeps its value
                ' even if it is null.
                For LngTmp03 = 1 To Rs1.Fields.Count - 1 Step 1
                    ' Only null columns get defaults; existing values stay until the assignments
                    ' below overwrite FCTY and the remarks.
                    If IsDBNull(Rs1.Fields(LngTmp03).Value) Then
                        If Rs1.Fields(LngTmp03).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(LngTmp03).Value = ""
                        Else
                            Rs1.Fields(LngTmp03).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                ' FCTY is rewritten with the trimmed code, which matched the Seek key, so the
                ' row's key is unchanged.
                Rs1.Fields("FCTY").Value = Trim(Text1(0).Text)
                Rs1.Fields("RMK01").Value = Trim(Text1(1).Text)
                Rs1.Fields("RMK02").Value = Trim(Text1(2).Text)
                Rs1.Fields("RMK03").Value = Trim(Text1(3).Text)
                Rs1.Fields("RMK04").Value = Trim(Text1(4).Text)
                Rs1.Fields("RMK05").Value = Trim(Text1(5).Text)
                Rs1.Fields("RMK06").Value = Trim(Text1(6).Text)
                Rs1.Fields("RMK07").Value = Trim(Text1(7).Text)
                Rs1.Fields("RMK08").Value = Trim(Text1(8).Text)
                Rs1.Fields("RMK09").Value = Trim(Text1(9).Text)
                Rs1.Fields("RMK10").Value = Trim(Text1(10).Text)
                Rs1.Fields("RMK11").Value = Trim(Text1(11).Text)
                Rs1.Fields("RMK12").Value = Trim(Text1(12).Text)
                Rs1.Fields("RMK13").Value = Trim(Text1(13).Text)
                Rs1.Fields("RMK14").Value = Trim(Text1(14).Text)
                Rs1.Fields("RMK15").Value = Text1(15).Text
                Rs1.Fields("RMK16").Value = Text1(16).Text
                Rs1.Fields("RMK17").Value = Trim(Text1(17).Text)
                Rs1.Fields("RMK18").Value = Trim(Text1(18).Text)
                Rs1.Fields("RMK19").Value = Trim(Text1(19).Text)
                Rs1.Fields("RMK20").Value = Trim(Text1(20).Text)
                Rs1.Fields("RMK21").Value = Trim(Text1(21).Text)
                Rs1.Fields("RMK22").Value = Trim(Text1(22).Text)
                Rs1.Fields("RMK23").Value = Trim(Text1(23).Text)
                Rs1.Fields("RMK24").Value = Trim(Text1(24).Text)
                Rs1.Fields("RMK25").Value = Trim(Text1(25).Text)
                Rs1.Fields("RMK26").Value = Trim(Text1(26).Text)
                Rs1.Fields("RMK27").Value = Trim(Text1(27).Text)
                Rs1.Fields("RMK28").Value = Trim(Text1(28).Text)
                Rs1.Fields("RMK29").Value = Trim(Text1(29).Text)
                Rs1.Fields("RMK30").Value = Trim(Text1(30).Text)
                Rs1.Update()
            End If
        Else
            MsgBox("工廠代碼欄不得空白 !!!")
        End If
        ' Para2 is compared to "AM" and "AD" separately; any other value runs neither follow-up,
        ' and both checks run whether or not a save happened.
        If Para2 = "AM" Then
            Call OdrRmkItemShow()
        End If
        If Para2 = "AD" Then
            Call OdrRmkCodeAdd()
        End If
    End Sub
End Class
