' Shows one material entry in the form's Text1 boxes 0 to 31, taking the material details from the
' Rs4 recordset when the MfaBom.MATN key is found there and from the current row of Rs1 otherwise.
' A first keyed Seek on Rs4 sets the form-level flag CHK to "PNHAVE" or "NOHAVE" and keeps the
' matched key in MNBR. A second lookup with MNBR then decides, field by field, which recordset
' fills the boxes. Every path records BEODRQ and BEODRQ1ST from Rs1 in OldBeodrq and OldBeodrq1st
' and ends by calling LodQtTextAdd. Option Strict Off lets the Object values of Fields(...).Value
' go straight into the String Text properties.
Option Strict Off
Option Explicit On
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form
	
	
    ''' <summary>
    ''' Needs Rs1 positioned on a current row, because each branch reads Rs1 fields without checking
    ''' for BOF or EOF. Needs Rs4 to be an indexed recordset that has a "MATNBR" index, because it
    ''' is searched with Seek. Boxes 0 and 1 and the two Old* fields always come from Rs1. Boxes 2
    ''' to 31 come from Rs4 only when both lookups succeed.
    ''' </summary>
    Public Sub ModAmdReChkMatList()
        ' A MATN that is blank or all spaces is treated like a key that is not found, so no Seek
        ' is done with an empty key.
        If Trim(MfaBom.MATN) <> "" Then
            ' Requery refreshes Rs4 before the lookup so the Seek works on the recordset's current
            ' contents. Index is then set, because Seek searches by whatever index is current.
            Rs4.Requery()
            Rs4.Index = "MATNBR"
            ' Seek with option 1 positions Rs4 on a row whose MATNBR equals MATN. EOF right after
            ' it is how a miss shows up.
            Rs4.Seek(MfaBom.MATN, 1)
            If Rs4.EOF() = False Then
                CHK = "PNHAVE"
                ' Keeps the key as stored in Rs4, not the MfaBom value, and the second lookup
                ' below seeks with it.
                MNBR = Rs4.Fields("MATNBR").Value
            Else
                ' No match for a non-blank key gives the same result as a blank key: all boxes are
                ' filled from Rs1.
                CHK = "NOHAVE"
            End If
        Else
            CHK = "NOHAVE"
        End If
        ' Each branch above sets CHK, so it holds only "PNHAVE" or "NOHAVE" here, and this test is
        ' the same as testing for a match.
        If CHK <> "NOHAVE" Then
            ' Only the found path rewrites these two labels. They tell the user the record already
            ' exists, its data came from the material master, and PAGEDOWN saves it. On the
            ' "NOHAVE" path the labels keep whatever text they already had.
            LblExp(0).Text = "這筆資料已經建檔, 基本資料由物料總檔調出, 可於此修改 ! "
            LblExp(1).Text = "資料輸好後請按 PAGEDOWN 鍵存檔 !! "
            ' Repeats the requery, index and seek with the stored MNBR key before reading Rs4's
            ' fields, so the values shown come from a freshly positioned row.
            Rs4.Requery()
            Rs4.Index = "MATNBR"
            Rs4.Seek(MNBR, 1)
            ' If this second seek misses, the Else below falls back to Rs1 for every box, just as
            ' the "NOHAVE" path does, but the label text set above stays.
            If Rs4.EOF() = False Then
                ' Even on the Rs4 path the two order quantities are read from Rs1. They are kept
                ' in form-level fields before the user can edit Text1(0).
                OldBeodrq = Rs1.Fields("BEODRQ").Value
                OldBeodrq1st = Rs1.Fields("BEODRQ1ST").Value
                ' Boxes 0 and 1 are copied from Rs1 and box 2 from Rs4 as they are, with no
                ' IsDBNull or IsNumeric test like the one used for the later boxes.
                Text1(0).Text = Rs1.Fields("BEODRQ").Value
                Text1(1).Text = Rs1.Fields("SFCTY").Value
                Text1(2).Text = Rs4.Fields("SFN").Value
                ' IsNumeric is False for DBNull and for non-numeric text. So an SCST of "12.5" is
                ' shown as 12.5, while "abc" or a null gives an empty box.
                If IsNumeric(Rs4.Fields("SCST").Value) = True Then
                    Text1(3).Text = Rs4.Fields("SCST").Value
                Else
                    Text1(3).Text = ""
                End If
                ' Every box from 4 to 30 follows the same rule: a DBNull field becomes "" and any
                ' other value is shown as it is.
                If IsDBNull(Rs4.Fields("PUNIT").Value) = False Then
                    Text1(4).Text = Rs4.Fields("PUNIT").Value
                Else
                    Text1(4).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNBR").Value) = False Then
                    Text1(5).Text = Rs4.Fields("MATNBR").Value
                Else
                    Text1(5).Text = ""
                End If
                If IsDBNull(Rs4.Fields("OURNBR").Value) = False Then
                    Text1(6).Text = Rs4.Fields("OURNBR").Value
                Else
                    Text1(6).Text = ""
                End If
                ' The 22 name fields map in order to boxes 7 to 28, so MATNMEnn goes to Text1(nn +
                ' 6). For example, MATNME10 fills Text1(16) and MATNME22 fills Text1(28).
                If IsDBNull(Rs4.Fields("MATNME01").Value) = False Then
                    Text1(7).Text = Rs4.Fields("MATNME01").Value
                Else
                    Text1(7).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME02").Value) = False Then
                    Text1(8).Text = Rs4.Fields("MATNME02").Value
                Else
                    Text1(8).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME03").Value) = False Then
                    Text1(9).Text = Rs4.Fields("MATNME03").Value
                Else
                    Text1(9).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME04").Value) = False Then
                    Text1(10).Text = Rs4.Fields("MATNME04").Value
                Else
                    Text1(10).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME05").Value) = False Then
                    Text1(11).Text = Rs4.Fields("MATNME05").Value
                Else
                    Text1(11).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME06").Value) = False Then
                    Text1(12).Text = Rs4.Fields("MATNME06").Value
                Else
                    Text1(12).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME07").Value) = False Then
                    Text1(13).Text = Rs4.Fields("MATNME07").Value
                Else
                    Text1(13).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME08").Value) = False Then
                    Text1(14).Text = Rs4.Fields("MATNME08").Value
                Else
                    Text1(14).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME09").Value) = False Then
                    Text1(15).Text = Rs4.Fields("MATNME09").Value
                Else
                    Text1(15).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME10").Value) = False Then
                    Text1(16).Text = Rs4.Fields("MATNME10").Value
                Else
                    Text1(16).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME11").Value) = False Then
                    Text1(17).Text = Rs4.Fields("MATNME11").Value
                Else
                    Text1(17).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME12").Value) = False Then
                    Text1(18).Text = Rs4.Fields("MATNME12").Value
                Else
                    Text1(18).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME13").Value) = False Then
                    Text1(19).Text = Rs4.Fields("MATNME13").Value
                Else
                    Text1(19).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME14").Value) = False Then
                    Text1(20).Text = Rs4.Fields("MATNME14").Value
                Else
                    Text1(20).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME15").Value) = False Then
                    Text1(21).Text = Rs4.Fields("MATNME15").Value
                Else
                    Text1(21).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME16").Value) = False Then
                    Text1(22).Text = Rs4.Fields("MATNME16").Value
                Else
                    Text1(22).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME17").Value) = False Then
                    Text1(23).Text = Rs4.Fields("MATNME17").Value
                Else
                    Text1(23).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME18").Value) = False Then
                    Text1(24).Text = Rs4.Fields("MATNME18").Value
                Else
                    Text1(24).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME19").Value) = False Then
                    Text1(25).Text = Rs4.Fields("MATNME19").Value
                Else
                    Text1(25).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME20").Value) = False Then
                    Text1(26).Text = Rs4.Fields("MATNME20").Value
                Else
                    Text1(26).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME21").Value) = False Then
                    Text1(27).Text = Rs4.Fields("MATNME21").Value
                Else
                    Text1(27).Text = ""
                End If
                If IsDBNull(Rs4.Fields("MATNME22").Value) = False Then
                    Text1(28).Text = Rs4.Fields("MATNME22").Value
                Else
                    Text1(28).Text = ""
                End If
                ' Box 29 shows MSTEP1 itself, and the same field also decides box 31 below.
                If IsDBNull(Rs4.Fields("MSTEP1").Value) = False Then
                    Text1(29).Text = Rs4.Fields("MSTEP1").Value
                Else
                    Text1(29).Text = ""
                End If
                If IsDBNull(Rs4.Fields("GMAKENBR").Value) = False Then
                    Text1(30).Text = Rs4.Fields("GMAKENBR").Value
                Else
                    Text1(30).Text = ""
                End If
                ' In this Rs4 branch an MSTEP1 of "S" wins over SFTMRK. With SFTMRK "A" and MSTEP1
                ' "S", box 31 shows M1. With MSTEP1 "P" it shows A. With SFTMRK null and MSTEP1
                ' not "S", it shows "".
                If IsDBNull(Rs4.Fields("SFTMRK").Value) = False Then
                    ' Convert.ToString turns a DBNull MSTEP1 into an empty string, so a null step
                    ' never equals "S" and this test cannot fail on DBNull. Trim means " S " also
                    ' counts as "S".
                    If Trim(Convert.ToString(Rs4.Fields("MSTEP1").Value)) = "S" Then
                        Text1(31).Text = "M1"
                    Else
                        Text1(31).Text = Rs4.Fields("SFTMRK").Value
                    End If
                Else
                    ' With SFTMRK null, the result still depends only on MSTEP1: "S" gives M1, and
                    ' anything else, including null, gives "".
                    If Trim(Convert.ToString(Rs4.Fields("MSTEP1").Value)) = "S" Then
                        Text1(31).Text = "M1"
                    Else
                        Text1(31).Text = ""
                    End If
                End If
            Else
                ' Reached when CHK was "PNHAVE" but the second seek on MNBR found no row. From
                ' here every box is filled from Rs1, including SFN, which the found branch reads
                ' from Rs4.
                OldBeodrq = Rs1.Fields("BEODRQ").Value
                OldBeodrq1st = Rs1.Fields("BEODRQ1ST").Value
                Text1(0).Text = Rs1.Fields("BEODRQ").Value
                Text1(1).Text = Rs1.Fields("SFCTY").Value
                ' Rs1 supplies SFN here, and the fields that follow use the same null rules and
                ' box numbers as the Rs4 branch.
                Text1(2).Text = Rs1.Fields("SFN").Value
                ' Same numeric test as for Rs4: a non-numeric or null SCST in Rs1 leaves box 3
                ' empty.
                If IsNumeric(Rs1.Fields("SCST").Value) = True Then
                    Text1(3).Text = Rs1.Fields("SCST").Value
                Else
                    Text1(3).Text = ""
                End If
                If IsDBNull(Rs1.Fields("PUNIT").Value) = False Then
                    Text1(4).Text = Rs1.Fields("PUNIT").Value
                Else
                    Text1(4).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNBR").Value) = False Then
                    Text1(5).Text = Rs1.Fields("MATNBR").Value
                Else
                    Text1(5).Text = ""
                End If
                If IsDBNull(Rs1.Fields("OURNBR").Value) = False Then
                    Text1(6).Text = Rs1.Fields("OURNBR").Value
                Else
                    Text1(6).Text = ""
                End If
                ' Same mapping as above, MATNMEnn to Text1(nn + 6), now read from Rs1.
                If IsDBNull(Rs1.Fields("MATNME01").Value) = False Then
                    Text1(7).Text = Rs1.Fields("MATNME01").Value
                Else
                    Text1(7).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME02").Value) = False Then
                    Text1(8).Text = Rs1.Fields("MATNME02").Value
                Else
                    Text1(8).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME03").Value) = False Then
                    Text1(9).Text = Rs1.Fields("MATNME03").Value
                Else
                    Text1(9).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME04").Value) = False Then
                    Text1(10).Text = Rs1.Fields("MATNME04").Value
                Else
                    Text1(10).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME05").Value) = False Then
                    Text1(11).Text = Rs1.Fields("MATNME05").Value
                Else
                    Text1(11).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME06").Value) = False Then
                    Text1(12).Text = Rs1.Fields("MATNME06").Value
                Else
                    Text1(12).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME07").Value) = False Then
                    Text1(13).Text = Rs1.Fields("MATNME07").Value
                Else
                    Text1(13).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME08").Value) = False Then
                    Text1(14).Text = Rs1.Fields("MATNME08").Value
                Else
                    Text1(14).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME09").Value) = False Then
                    Text1(15).Text = Rs1.Fields("MATNME09").Value
                Else
                    Text1(15).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME10").Value) = False Then
                    Text1(16).Text = Rs1.Fields("MATNME10").Value
                Else
                    Text1(16).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME11").Value) = False Then
                    Text1(17).Text = Rs1.Fields("MATNME11").Value
                Else
                    Text1(17).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME12").Value) = False Then
                    Text1(18).Text = Rs1.Fields("MATNME12").Value
                Else
                    Text1(18).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME13").Value) = False Then
                    Text1(19).Text = Rs1.Fields("MATNME13").Value
                Else
                    Text1(19).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME14").Value) = False Then
                    Text1(20).Text = Rs1.Fields("MATNME14").Value
                Else
                    Text1(20).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME15").Value) = False Then
                    Text1(21).Text = Rs1.Fields("MATNME15").Value
                Else
                    Text1(21).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME16").Value) = False Then
                    Text1(22).Text = Rs1.Fields("MATNME16").Value
                Else
                    Text1(22).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME17").Value) = False Then
                    Text1(23).Text = Rs1.Fields("MATNME17").Value
                Else
                    Text1(23).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME18").Value) = False Then
                    Text1(24).Text = Rs1.Fields("MATNME18").Value
                Else
                    Text1(24).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME19").Value) = False Then
                    Text1(25).Text = Rs1.Fields("MATNME19").Value
                Else
                    Text1(25).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME20").Value) = False Then
                    Text1(26).Text = Rs1.Fields("MATNME20").Value
                Else
                    Text1(26).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME21").Value) = False Then
                    Text1(27).Text = Rs1.Fields("MATNME21").Value
                Else
                    Text1(27).Text = ""
                End If
                If IsDBNull(Rs1.Fields("MATNME22").Value) = False Then
                    Text1(28).Text = Rs1.Fields("MATNME22").Value
                Else
                    Text1(28).Text = ""
                End If
                ' MSTEP1 from Rs1 fills box 29 and is read again below, only when SFTMRK is null.
                If IsDBNull(Rs1.Fields("MSTEP1").Value) = False Then
                    Text1(29).Text = Rs1.Fields("MSTEP1").Value
                Else
                    Text1(29).Text = ""
                End If
                If IsDBNull(Rs1.Fields("GMAKENBR").Value) = False Then
                    Text1(30).Text = Rs1.Fields("GMAKENBR").Value
                Else
                    Text1(30).Text = ""
                End If
                ' The rule here differs from the Rs4 branch: a non-null SFTMRK is shown even when
                ' MSTEP1 is "S". With SFTMRK "A" and MSTEP1 "S", this branch shows A where the Rs4
                ' branch shows M1.
                If IsDBNull(Rs1.Fields("SFTMRK").Value) = False Then
                    Text1(31).Text = Rs1.Fields("SFTMRK").Value
                Else
                    ' M1 appears only when SFTMRK is null and the trimmed MSTEP1 is "S". A null
                    ' MSTEP1 becomes "" through Convert.ToString and leaves box 31 empty.
                    If Trim(Convert.ToString(Rs1.Fields("MSTEP1").Value)) = "S" Then
                        Text1(31).Text = "M1"
                    Else
                        Text1(31).Text = ""
                    End If
                End If
            End If
        Else
            ' "NOHAVE" path, for a blank MATN or one not found in Rs4. Every box comes from Rs1,
            ' and LblExp is left unchanged.
            OldBeodrq = Rs1.Fields("BEODRQ").Value
            OldBeodrq1st = Rs1.Fields("BEODRQ1ST").Value
            Text1(0).Text = Rs1.Fields("BEODRQ").Value
            Text1(1).Text = Rs1.Fields("SFCTY").Value
            Text1(2).Text = Rs1.Fields("SFN").Value
            ' Box 3 takes SCST from Rs1 only when IsNumeric accepts it. A null gives "".
            If IsNumeric(Rs1.Fields("SCST").Value) = True Then
                Text1(3).Text = Rs1.Fields("SCST").Value
            Else
                Text1(3).Text = ""
            End If
            If IsDBNull(Rs1.Fields("PUNIT").Value) = False Then
                Text1(4).Text = Rs1.Fields("PUNIT").Value
            Else
                Text1(4).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNBR").Value) = False Then
                Text1(5).Text = Rs1.Fields("MATNBR").Value
            Else
                Text1(5).Text = ""
            End If
            If IsDBNull(Rs1.Fields("OURNBR").Value) = False Then
                Text1(6).Text = Rs1.Fields("OURNBR").Value
            Else
                Text1(6).Text = ""
            End If
            ' Names 01 to 22 go to boxes 7 to 28 in order, for example MATNME01 to Text1(7).
            If IsDBNull(Rs1.Fields("MATNME01").Value) = False Then
                Text1(7).Text = Rs1.Fields("MATNME01").Value
            Else
                Text1(7).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME02").Value) = False Then
                Text1(8).Text = Rs1.Fields("MATNME02").Value
            Else
                Text1(8).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME03").Value) = False Then
                Text1(9).Text = Rs1.Fields("MATNME03").Value
            Else
                Text1(9).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME04").Value) = False Then
                Text1(10).Text = Rs1.Fields("MATNME04").Value
            Else
                Text1(10).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME05").Value) = False Then
                Text1(11).Text = Rs1.Fields("MATNME05").Value
            Else
                Text1(11).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME06").Value) = False Then
                Text1(12).Text = Rs1.Fields("MATNME06").Value
            Else
                Text1(12).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME07").Value) = False Then
                Text1(13).Text = Rs1.Fields("MATNME07").Value
            Else
                Text1(13).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME08").Value) = False Then
                Text1(14).Text = Rs1.Fields("MATNME08").Value
            Else
                Text1(14).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME09").Value) = False Then
                Text1(15).Text = Rs1.Fields("MATNME09").Value
            Else
                Text1(15).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME10").Value) = False Then
                Text1(16).Text = Rs1.Fields("MATNME10").Value
            Else
                Text1(16).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME11").Value) = False Then
                Text1(17).Text = Rs1.Fields("MATNME11").Value
            Else
                Text1(17).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME12").Value) = False Then
                Text1(18).Text = Rs1.Fields("MATNME12").Value
            Else
                Text1(18).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME13").Value) = False Then
                Text1(19).Text = Rs1.Fields("MATNME13").Value
            Else
                Text1(19).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME14").Value) = False Then
                Text1(20).Text = Rs1.Fields("MATNME14").Value
            Else
                Text1(20).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME15").Value) = False Then
                Text1(21).Text = Rs1.Fields("MATNME15").Value
            Else
                Text1(21).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME16").Value) = False Then
                Text1(22).Text = Rs1.Fields("MATNME16").Value
            Else
                Text1(22).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME17").Value) = False Then
                Text1(23).Text = Rs1.Fields("MATNME17").Value
            Else
                Text1(23).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME18").Value) = False Then
                Text1(24).Text = Rs1.Fields("MATNME18").Value
            Else
                Text1(24).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME19").Value) = False Then
                Text1(25).Text = Rs1.Fields("MATNME19").Value
            Else
                Text1(25).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME20").Value) = False Then
                Text1(26).Text = Rs1.Fields("MATNME20").Value
            Else
                Text1(26).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME21").Value) = False Then
                Text1(27).Text = Rs1.Fields("MATNME21").Value
            Else
                Text1(27).Text = ""
            End If
            If IsDBNull(Rs1.Fields("MATNME22").Value) = False Then
                Text1(28).Text = Rs1.Fields("MATNME22").Value
            Else
                Text1(28).Text = ""
            End If
            ' Box 29 takes MSTEP1 from Rs1 as the other branches do, with "" for null.
            If IsDBNull(Rs1.Fields("MSTEP1").Value) = False Then
                Text1(29).Text = Rs1.Fields("MSTEP1").Value
            Else
                Text1(29).Text = ""
            End If
            If IsDBNull(Rs1.Fields("GMAKENBR").Value) = False Then
                Text1(30).Text = Rs1.Fields("GMAKENBR").Value
            Else
                Text1(30).Text = ""
            End If
            ' Same order of precedence as the other Rs1 branch: SFTMRK first, then M1 for an
            ' MSTEP1 of "S", otherwise "".
            If IsDBNull(Rs1.Fields("SFTMRK").Value) = False Then
                Text1(31).Text = Rs1.Fields("SFTMRK").Value
            Else
                If Trim(Convert.ToString(Rs1.Fields("MSTEP1").Value)) = "S" Then
                    Text1(31).Text = "M1"
                Else
                    Text1(31).Text = ""
                End If
            End If
        End If
        ' Runs after all 32 boxes are filled, on every path, whichever recordset supplied them.
        Call LodQtTextAdd()
    End Sub


    
	
End Class
