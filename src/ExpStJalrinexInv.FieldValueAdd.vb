' Builds seventeen fresh text boxes, Txt0 to Txt16, and loads one row of data into them for the
' grid layout named by TxtR1Show. The method relies on shared form state: the layout key
' TxtR1Show, the flag GG, the scale factors ScrRate and ScrRate2, the print form
' ExpTableStru.PRTFORM, CaseType, and the recordsets Rs1, Rs2, Rs7, Rs15 and RsQtst. The recordset
' for the chosen layout must already sit on the row to show. Boxes are only assigned to the fields
' here, never added to a Controls collection, so placing them is left to the caller.
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports ADODB
Imports System.Math
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call replaces all seventeen Txt references with new boxes before filling them. The
    ''' TxtR1Show keys are distinct, so at most one branch runs. GG "1" fills the boxes from the
    ''' current row and GG "0" blanks all of them. An unmatched key, or any other GG value, leaves
    ''' every box with the empty text a new TextBox starts with.
    ''' </summary>
    Sub FieldValueAdd()
        ' All boxes use 細明體 at 12 points times ScrRate2 and a height of 400 times ScrRate. For
        ' example, ScrRate2 = 1.25 gives 15 points, and ScrRate = 0.0525 gives a height of 21 once
        ' converted to the integer Height.
        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 12 * ScrRate2)
        Txt16.Height = 400 * ScrRate



        ' The ODQTRCD layout reads Rs2. Only PINUMBER and ODRNBR are checked for DBNull. The other
        ' thirteen columns are assigned straight to Text, so they are expected to hold non-null
        ' values.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' A DBNull column becomes an empty box instead of being converted to String.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then Txt0.Text = Rs2.Fields("PINUMBER").Value Else Txt0.Text = ""
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then Txt1.Text = Rs2.Fields("ODRNBR").Value Else Txt1.Text = ""
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                ' This layout uses fifteen columns, so the last two boxes stay blank.
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            ' GG "0" blanks all seventeen boxes no matter which recordset belongs to the layout.
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If


        ' ODAM and QTAM share one set of mappings, and all three print forms read Rs1.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            ' PRTFORM is consulted only for ODAM and QTAM. INV, JALRINEX and PKAM each map Rs1 columns
            ' to different boxes, and any other form leaves them empty.
            If ExpTableStru.PRTFORM = "INV" Then
                ' The INV form fills Txt0 to Txt7 and blanks the remaining nine boxes. Only ITMREC
                ' and BRCN are guarded against DBNull.
                If GG = "1" Then
                    If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then Txt0.Text = Rs1.Fields("ITMREC").Value Else Txt0.Text = ""
                    If Not IsDBNull(Rs1.Fields("BRCN").Value) Then Txt1.Text = Rs1.Fields("BRCN").Value Else Txt1.Text = ""
                    Txt2.Text = Rs1.Fields("SRCN").Value
                    Txt3.Text = Rs1.Fields("BTL1").Value
                    Txt4.Text = Rs1.Fields("CODENBR").Value
                    Txt5.Text = Rs1.Fields("DESE1").Value
                    Txt6.Text = Rs1.Fields("PSHQTY").Value
                    Txt7.Text = Rs1.Fields("UNIT").Value
                    Txt8.Text = ""
                    Txt9.Text = ""
                    Txt10.Text = ""
                    Txt11.Text = ""
                    Txt12.Text = ""
                    Txt13.Text = ""
                    Txt14.Text = ""
                    Txt15.Text = ""
                    Txt16.Text = ""
                End If
                If GG = "0" Then
                    Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                    Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
                End If
            End If

            ' The JALRINEX form takes one more column than INV, with FCTY in Txt8. It takes SRCN
            ' into Txt1 rather than Txt2, and draws the rest from different columns such as CCDE,
            ' FBND, CBCNBR and DESC1.
            If ExpTableStru.PRTFORM = "JALRINEX" Then
                If GG = "1" Then
                    If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then Txt0.Text = Rs1.Fields("ITMREC").Value Else Txt0.Text = ""
                    If Not IsDBNull(Rs1.Fields("SRCN").Value) Then Txt1.Text = Rs1.Fields("SRCN").Value Else Txt1.Text = ""
                    Txt2.Text = Rs1.Fields("CCDE").Value
                    Txt3.Text = Rs1.Fields("FBND").Value
                    Txt4.Text = Rs1.Fields("CBCNBR").Value
                    Txt5.Text = Rs1.Fields("DESC1").Value
                    Txt6.Text = Rs1.Fields("PSHQTY").Value
                    Txt7.Text = Rs1.Fields("UNIT").Value
                    Txt8.Text = Rs1.Fields("FCTY").Value
                    Txt9.Text = ""
                    Txt10.Text = ""
                    Txt11.Text = ""
                    Txt12.Text = ""
                    Txt13.Text = ""
                    Txt14.Text = ""
                    Txt15.Text = ""
                    Txt16.Text = ""
                End If
                If GG = "0" Then
                    Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                    Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
                End If
            End If

            ' The PKAM form has no DBNull guards. Many numeric columns are compared with 0 so that
            ' a zero shows as an empty box instead of "0".
            If ExpTableStru.PRTFORM = "PKAM" Then
                If GG = "1" Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                    Txt1.Text = Rs1.Fields("OTR1").Value
                    Txt2.Text = Rs1.Fields("PIODNB").Value
                    ' CaseType "RT" takes the box count in Txt3 from CSREC. Every other CaseType
                    ' takes it from RCN.
                    If CaseType = "RT" Then
                        If Rs1.Fields("CSREC").Value <> 0 Then Txt3.Text = Rs1.Fields("CSREC").Value Else Txt3.Text = ""
                    Else
                        If Rs1.Fields("RCN").Value <> 0 Then Txt3.Text = Rs1.Fields("RCN").Value Else Txt3.Text = ""
                    End If
                    ' Both package quantities share the unit suffix in PKTL. For example, PK1 = 12
                    ' and PKTL = "PCS" give "12PCS", while PK1 = 0 gives an empty box and the
                    ' suffix is dropped.
                    If Rs1.Fields("PK1").Value <> 0 Then Txt4.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value Else Txt4.Text = ""
                    If Rs1.Fields("PK2").Value <> 0 Then Txt5.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value Else Txt5.Text = ""
                    ' The "######" pattern has no decimal point, so CTN1 is rounded to a whole
                    ' number and zero prints as nothing. For example, 12.6 gives "13" and 0 gives
                    ' "".
                    Txt6.Text = Format(Rs1.Fields("CTN1").Value, "######")
                    ' SQ is copied as is, so a zero shows as "0", unlike the weights and measure
                    ' below.
                    Txt7.Text = Rs1.Fields("SQ").Value
                    ' NW, GW and MEA follow the same rule: a zero becomes an empty box.
                    If Rs1.Fields("NW").Value <> 0 Then Txt8.Text = Rs1.Fields("NW").Value Else Txt8.Text = ""
                    If Rs1.Fields("GW").Value <> 0 Then Txt9.Text = Rs1.Fields("GW").Value Else Txt9.Text = ""
                    If Rs1.Fields("MEA").Value <> 0 Then Txt10.Text = Rs1.Fields("MEA").Value Else Txt10.Text = ""
                    ' NBR and DES1 are copied without checks, and Txt13 to Txt16 are blanked.
                    Txt11.Text = Rs1.Fields("NBR").Value
                    Txt12.Text = Rs1.Fields("DES1").Value
                    Txt13.Text = ""
                    Txt14.Text = ""
                    Txt15.Text = ""
                    Txt16.Text = ""
                End If
                If GG = "0" Then
                    Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                    Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
                End If
            End If
        End If

        ' The QTSTATU layout reads RsQtst into Txt0 to Txt13 with no DBNull or zero checks. Txt14
        ' to Txt16 stay blank.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If

        ' The CMBRCRD layout reads Rs7 as five numbered groups of PI, BTH and DPT columns, three
        ' boxes per group. Group n lands in Txt(3n−3) to Txt(3n−1). For example, group 04 fills
        ' Txt9, Txt10 and Txt11, and the five groups use Txt0 to Txt14.
        If TxtR1Show = "CMBRCRD" Then
            If GG = "1" Then
                ' Only the first group's PI01 and BTH01 are guarded against DBNull. The later
                ' groups are assigned directly.
                If Not IsDBNull(Rs7.Fields("PI01").Value) Then Txt0.Text = Rs7.Fields("PI01").Value Else Txt0.Text = ""
                If Not IsDBNull(Rs7.Fields("BTH01").Value) Then Txt1.Text = Rs7.Fields("BTH01").Value Else Txt1.Text = ""
                Txt2.Text = Rs7.Fields("DPT01").Value
                Txt3.Text = Rs7.Fields("PI02").Value
                Txt4.Text = Rs7.Fields("BTH02").Value
                Txt5.Text = Rs7.Fields("DPT02").Value
                Txt6.Text = Rs7.Fields("PI03").Value
                Txt7.Text = Rs7.Fields("BTH03").Value
                Txt8.Text = Rs7.Fields("DPT03").Value
                Txt9.Text = Rs7.Fields("PI04").Value
                Txt10.Text = Rs7.Fields("BTH04").Value
                Txt11.Text = Rs7.Fields("DPT04").Value
                Txt12.Text = Rs7.Fields("PI05").Value
                Txt13.Text = Rs7.Fields("BTH05").Value
                Txt14.Text = Rs7.Fields("DPT05").Value
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If

        ' The PKMEA layout reads Rs15. FCTY, SNME and PIODNB are copied directly. The six sub and
        ' rest values go into Txt3 to Txt8, each blanked when zero.
        If TxtR1Show = "PKMEA" Then
            If GG = "1" Then
                Txt0.Text = Rs15.Fields("FCTY").Value
                Txt1.Text = Rs15.Fields("SNME").Value
                Txt2.Text = Rs15.Fields("PIODNB").Value
                If Rs15.Fields("SUBPKG").Value <> 0 Then Txt3.Text = Rs15.Fields("SUBPKG").Value Else Txt3.Text = ""
                If Rs15.Fields("SUBMEA").Value <> 0 Then Txt4.Text = Rs15.Fields("SUBMEA").Value Else Txt4.Text = ""
                If Rs15.Fields("SUBAMT").Value <> 0 Then Txt5.Text = Rs15.Fields("SUBAMT").Value Else Txt5.Text = ""
                If Rs15.Fields("RESMEA").Value <> 0 Then Txt6.Text = Rs15.Fields("RESMEA").Value Else Txt6.Text = ""
                If Rs15.Fields("RESAMT").Value <> 0 Then Txt7.Text = Rs15.Fields("RESAMT").Value Else Txt7.Text = ""
                If Rs15.Fields("SUBTGW").Value <> 0 Then Txt8.Text = Rs15.Fields("SUBTGW").Value Else Txt8.Text = ""
                ' Txt9 onward have no column in this layout and are left empty.
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' As in every layout, GG "0" blanks all seventeen boxes without touching Rs15.
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = "" : Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = "" : Txt8.Text = ""
                Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = "" : Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
        End If
    End Sub
End Class
