' FieldValueAdd rebuilds the seventeen text boxes Txt0 to Txt16 with a font and height scaled by
' ScrRate2 and ScrRate. It then fills them from the current row of a recordset chosen by
' TxtR1Show. GG decides the action: "1" copies that row's columns into the boxes, and "0" blanks
' every box. Each TxtR1Show value uses its own recordset (Rs1, Rs2, Rs7, Rs15 or RsQtst) and its
' own column layout, and boxes past a layout's last column are set to "". The method never moves a
' recordset, so the caller must position the right one on a row before calling with GG = "1".
Imports System.Data.Odbc
Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports ADOX
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is only the form-level Txt0 to Txt16 references and their Text values. Nothing
    ''' here adds the boxes to a container, so the caller must place them if they are to be seen. If
    ''' TxtR1Show matches none of the seven names, or GG is neither "1" nor "0", no branch runs and
    ''' every box keeps the empty Text of a new TextBox.
    ''' </summary>
    Public Sub FieldValueAdd()
        ' Each call makes new TextBox objects and drops the old references. Any box from an
        ' earlier call that a caller placed on the form is not updated by this method.
        Txt0 = New TextBox
        ' The font size is 12 points times ScrRate2, so a ScrRate2 of 1.25 gives 15 points. All
        ' seventeen boxes use the same size.
        Txt0.Font = New Font("細明體", ScrRate2 * 12.0!)
        ' The height is 400 times ScrRate, so a ScrRate of 0.05 gives a height of 20.
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt7.Height = ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt9.Height = ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt13.Height = ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt15.Height = ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ScrRate2 * 12.0!)
        Txt16.Height = ScrRate * 400

        ' The ODQTRCD layout reads Rs2 and maps fifteen columns to Txt0 to Txt14 in order.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' The first two fields are tested for DBNull here. The rest are joined to "", which
                ' shows a null field as a blank box.
                If IsDBNull(Rs2.Fields("PINUMBER").Value) = False Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If IsDBNull(Rs2.Fields("ODRNBR").Value) = False Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = "" & Rs2.Fields("DATE").Value
                Txt3.Text = "" & Rs2.Fields("TLE").Value
                Txt4.Text = "" & Rs2.Fields("COUNTRY").Value
                Txt5.Text = "" & Rs2.Fields("TERMS").Value
                Txt6.Text = "" & Rs2.Fields("QDLR").Value
                Txt7.Text = "" & Rs2.Fields("QRAT").Value
                Txt8.Text = "" & Rs2.Fields("QCAC").Value
                Txt9.Text = "" & Rs2.Fields("AM").Value
                Txt10.Text = "" & Rs2.Fields("PUMRK").Value
                Txt11.Text = "" & Rs2.Fields("CUSTOMER").Value
                Txt12.Text = "" & Rs2.Fields("ADDRESS").Value
                Txt13.Text = "" & Rs2.Fields("CITY").Value
                Txt14.Text = "" & Rs2.Fields("ODRDTE").Value
                ' Txt15 and Txt16 get "" in the load path of every layout, so they never hold
                ' recordset data.
                Txt15.Text = ""
                Txt16.Text = ""

            End If
            ' GG = "0" blanks all seventeen boxes, not only the ones the layout fills. Stale text
            ' from a layout with more columns therefore cannot remain.
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If
        ' The CMBRCRD layout reads Rs7 as five numbered groups of PI, BTH and DPT columns, each
        ' taking three boxes in order. For example, group 03 goes to Txt6, Txt7 and Txt8, and
        ' group 05 goes to Txt12, Txt13 and Txt14.
        If TxtR1Show = "CMBRCRD" Then
            If GG = "1" Then
                If IsDBNull(Rs7.Fields("PI01").Value) = False Then
                    Txt0.Text = Rs7.Fields("PI01").Value
                Else
                    Txt0.Text = ""
                End If
                If IsDBNull(Rs7.Fields("BTH01").Value) = False Then
                    Txt1.Text = Rs7.Fields("BTH01").Value
                Else
                    Txt1.Text = ""
                End If
                ' Only PI01 and BTH01 are tested for DBNull. The remaining thirteen Rs7 columns
                ' are assigned directly to Text, so the current row must hold a value in each of
                ' them.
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
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If

        ' The ADVISE layout reads Rs1 and fills Txt0 to Txt7. Only PINUMBER and ODRNBR are tested
        ' for DBNull.
        If TxtR1Show = "ADVISE" Then

            If GG = "1" Then
                If IsDBNull(Rs1.Fields("PINUMBER").Value) = False Then
                    Txt0.Text = Rs1.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If IsDBNull(Rs1.Fields("ODRNBR").Value) = False Then
                    Txt1.Text = Rs1.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If
                ' From here on, the columns are assigned without a DBNull test, so the current Rs1
                ' row must hold values for them.
                Txt2.Text = Rs1.Fields("FCTY").Value
                Txt3.Text = Rs1.Fields("FCTYSNME").Value
                Txt4.Text = Rs1.Fields("DELDTE").Value
                Txt5.Text = Rs1.Fields("WSSNME").Value
                Txt6.Text = Rs1.Fields("WSCODE").Value
                ' This reads the same FCTY column as Txt2, so Txt2 and Txt7 show the same value.
                Txt7.Text = Rs1.Fields("FCTY").Value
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
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If


        ' ODAM and QTAM share one layout over Rs1. ITMREC and CSREC are blanked when they are
        ' DBNull.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
                If IsDBNull(Rs1.Fields("ITMREC").Value) = False Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If

                If IsDBNull(Rs1.Fields("CSREC").Value) = False Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If

                ' NBR and the columns that follow are assigned without a DBNull test. The current
                ' Rs1 row must hold values for them.
                Txt2.Text = Rs1.Fields("NBR").Value
                ' Only a CaseType of exactly "ST" reads DESP1. Any other CaseType, including an
                ' empty one, reads DES1, so the Rs1 row must carry whichever column the CaseType
                ' picks.
                If CaseType = "ST" Then
                    Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = Rs1.Fields("DES1").Value
                End If

                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("UNIT").Value
                Txt6.Text = Rs1.Fields("QUP").Value
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value

                ' Txt9 comes from the form value OPFT, not from the recordset. It is the one box
                ' in this layout that does not follow the current row.
                Txt9.Text = OPFT
                Txt10.Text = Rs1.Fields("CST").Value
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If
        ' The QTSTATU layout reads RsQtst into Txt0 to Txt13. No column is tested for DBNull, so
        ' each of the fourteen must hold a value on the current row.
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
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If

        ' The PKAM layout reads Rs1. In most of its numeric columns, a zero is shown as a blank
        ' box rather than "0".
        If TxtR1Show = "PKAM" Then
            If GG = "1" Then
                ' ITMREC and PIODNB are assigned without a DBNull or zero test.
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("PIODNB").Value
                ' A CaseType of exactly "RT" shows CSREC in Txt2. Every other CaseType shows RCN
                ' instead. In both cases a zero gives a blank box.
                If CaseType = "RT" Then
                    ' The <> 0 test compares the field value with zero, so the column must hold a
                    ' value that can be compared numerically.
                    If Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = Rs1.Fields("CSREC").Value
                    Else
                        Txt2.Text = ""
                    End If

                Else
                    If Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = Rs1.Fields("RCN").Value
                    Else
                        Txt2.Text = ""
                    End If
                End If
                If Rs1.Fields("PK1").Value <> 0 Then
                    ' The package count is joined directly to PKTL with no separator. For example,
                    ' PK1 = 12 and PKTL = "X" give "12X". PK2 below follows the same rule.
                    Txt3.Text = Rs1.Fields("PK1").Value & Rs1.Fields("PKTL").Value
                Else
                    Txt3.Text = ""
                End If
                If Rs1.Fields("PK2").Value <> 0 Then
                    Txt4.Text = Rs1.Fields("PK2").Value & Rs1.Fields("PKTL").Value
                Else
                    Txt4.Text = ""
                End If
                ' The "######" format blanks a zero and rounds fractions to whole digits. For
                ' example, CTN1 = 12.6 gives "13", and CTN1 = 0 gives "". This is the same
                ' zero-to-blank result as the If tests around it, reached through the format
                ' instead.
                Txt5.Text = Format(Rs1.Fields("CTN1").Value, "######")
                ' SQ has no zero test, so a zero is shown as "0".
                Txt6.Text = Rs1.Fields("SQ").Value
                ' NW, GW and MEA each blank on zero, so a box shows a value only when its
                ' measurement is non-zero.
                If Rs1.Fields("NW").Value <> 0 Then
                    Txt7.Text = Rs1.Fields("NW").Value 'NW
                Else
                    Txt7.Text = ""
                End If
                If Rs1.Fields("GW").Value <> 0 Then
                    Txt8.Text = Rs1.Fields("GW").Value 'GW
                Else
                    Txt8.Text = ""
                End If
                If Rs1.Fields("MEA").Value <> 0 Then
                    Txt9.Text = Rs1.Fields("MEA").Value
                Else
                    Txt9.Text = ""
                End If
                ' NBR, DES1 and DESP1 have no zero handling. A null one is shown as a blank box.
                Txt10.Text = "" & Rs1.Fields("NBR").Value

                Txt11.Text = "" & Rs1.Fields("DES1").Value
                Txt12.Text = "" & Rs1.Fields("DESP1").Value
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If


            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If
        ' The PKMEA layout reads Rs15 into Txt0 to Txt8. FCTY, SNME and PIODNB are copied as they
        ' are, while the six numeric columns after them show a blank box when they are zero.
        If TxtR1Show = "PKMEA" Then
            If GG = "1" Then

                Txt0.Text = Rs15.Fields("FCTY").Value
                Txt1.Text = Rs15.Fields("SNME").Value
                Txt2.Text = Rs15.Fields("PIODNB").Value
                ' Each numeric Rs15 column is tested with <> 0 before display, so it must hold a
                ' value that can be compared with zero.
                If Rs15.Fields("SUBPKG").Value <> 0 Then
                    Txt3.Text = Rs15.Fields("SUBPKG").Value
                Else
                    Txt3.Text = ""
                End If
                If Rs15.Fields("SUBMEA").Value <> 0 Then
                    Txt4.Text = Rs15.Fields("SUBMEA").Value
                Else
                    Txt4.Text = ""
                End If
                If Rs15.Fields("SUBAMT").Value <> 0 Then
                    Txt5.Text = Rs15.Fields("SUBAMT").Value
                Else
                    Txt5.Text = ""
                End If
                If Rs15.Fields("RESMEA").Value <> 0 Then
                    Txt6.Text = Rs15.Fields("RESMEA").Value
                Else
                    Txt6.Text = ""
                End If
                If Rs15.Fields("RESAMT").Value <> 0 Then
                    Txt7.Text = Rs15.Fields("RESAMT").Value
                Else
                    Txt7.Text = ""
                End If
                If Rs15.Fields("SUBTGW").Value <> 0 Then
                    Txt8.Text = Rs15.Fields("SUBTGW").Value
                Else
                    Txt8.Text = ""
                End If

                ' This layout fills only Txt0 to Txt8, so Txt9 to Txt16 are cleared.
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
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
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
        End If


    End Sub

End Class
