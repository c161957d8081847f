' Builds seventeen detail text boxes and fills them from the current row of one of several ADODB
' recordsets held in ProSinMdl01. TxtR1Show decides which recordset is read and how its columns
' map onto Txt0 through Txt16. Inside every block, GG of "1" copies record fields into the boxes
' and GG of "0" blanks all of them. The wanted row must already be current in that recordset, and
' GG and CaseType must be set, before FieldValueAdd runs. Boxes a mapping does not use are set to
' an empty string explicitly.
Imports ADODB
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the Txt0–Txt16 fields with new TextBox objects on every call and then populates
    ''' them, so a box created by an earlier call is no longer the one the field refers to. The
    ''' blocks below are separate If statements rather than ElseIf, but TxtR1Show can equal only one
    ''' tested string, so at most one block runs. If TxtR1Show matches none of them, or GG is
    ''' neither "0" nor "1", the new boxes keep their default empty text.
    ''' </summary>
    Sub FieldValueAdd()

#Region "新增明細欄位"

        ' Every box gets the same font and height, scaled by two ProSinMdl01 factors: ScrRate2
        ' multiplies the 12-point font size and ScrRate multiplies the 400 base height, so a
        ' ScrRate2 of 1.5 gives an 18-point font. Nothing in this method adds the boxes to a
        ' Controls collection or sets their position.
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt0.Height = ProSinMdl01.ScrRate * 400


        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt1.Height = ProSinMdl01.ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt2.Height = ProSinMdl01.ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt3.Height = ProSinMdl01.ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt4.Height = ProSinMdl01.ScrRate * 400

        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt5.Height = ProSinMdl01.ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt6.Height = ProSinMdl01.ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt7.Height = ProSinMdl01.ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt8.Height = ProSinMdl01.ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt9.Height = ProSinMdl01.ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt10.Height = ProSinMdl01.ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt11.Height = ProSinMdl01.ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt12.Height = ProSinMdl01.ScrRate * 400

        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt13.Height = ProSinMdl01.ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt14.Height = ProSinMdl01.ScrRate * 400

        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt15.Height = ProSinMdl01.ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ProSinMdl01.ScrRate2 * 12)
        Txt16.Height = ProSinMdl01.ScrRate * 400
#End Region

        '----顯示主檔欄位值------訂單--------------

        If TxtR1Show = "ODQTRCD" Then '訂單主檔

            ' With GG equal to "1", the order header values from the current Rs2 row go into
            ' Txt0–Txt14, and the last two boxes stay blank.
            If ProSinMdl01.GG = "1" Then
                If Not IsDBNull(ProSinMdl01.Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = ProSinMdl01.Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If

                If Not IsDBNull(ProSinMdl01.Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = ProSinMdl01.Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If

                ' Only PINUMBER and ODRNBR are checked for DBNull above. Every field from here on
                ' is joined with an empty string, so a DBNull value shows as an empty field.
                Txt2.Text = ProSinMdl01.Rs2.Fields("DATE").Value & ""
                Txt3.Text = ProSinMdl01.Rs2.Fields("TLE").Value & ""
                Txt4.Text = ProSinMdl01.Rs2.Fields("COUNTRY").Value & ""
                Txt5.Text = ProSinMdl01.Rs2.Fields("TERMS").Value & ""
                Txt6.Text = ProSinMdl01.Rs2.Fields("QDLR").Value & ""
                Txt7.Text = ProSinMdl01.Rs2.Fields("QRAT").Value & ""
                Txt8.Text = ProSinMdl01.Rs2.Fields("QCAC").Value & ""
                Txt9.Text = ProSinMdl01.Rs2.Fields("AM").Value & ""
                Txt10.Text = ProSinMdl01.Rs2.Fields("PUMRK").Value & ""
                Txt11.Text = ProSinMdl01.Rs2.Fields("CUSTOMER").Value & ""
                Txt12.Text = ProSinMdl01.Rs2.Fields("ADDRESS").Value & ""
                Txt13.Text = ProSinMdl01.Rs2.Fields("CITY").Value & ""
                Txt14.Text = ProSinMdl01.Rs2.Fields("ODRDTE").Value & ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            ' GG "0" blanks all seventeen boxes, leaving an empty detail area for this record
            ' type.
            If ProSinMdl01.GG = "0" Then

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

        ' Order detail and quote detail share one mapping, because both values read the same
        ' column names from Rs1.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then '訂單明細  報價明細

            If ProSinMdl01.GG = "1" Then

                ' Only ITMREC and CSREC are tested with IsDBNull here. The other Rs1 fields below
                ' are assigned without a guard and without the & "" joining used in the order
                ' header block, so they expect non-null values.
                If Not IsDBNull(ProSinMdl01.Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If

                If Not IsDBNull(ProSinMdl01.Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If


                Txt2.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                ' CaseType "ST" takes the description from DESP1. Any other CaseType, including an
                ' empty one, takes DES1.
                If ProSinMdl01.CaseType = "ST" Then
                    Txt3.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                End If

                Txt4.Text = ProSinMdl01.Rs1.Fields("QTY").Value
                Txt5.Text = ProSinMdl01.Rs1.Fields("UNIT").Value
                Txt6.Text = ProSinMdl01.Rs1.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.Rs1.Fields("FCTY").Value
                Txt8.Text = ProSinMdl01.Rs1.Fields("PICST").Value
                ' Txt9 is the one box in this block not read from the recordset. It shows
                ' ExpTableStru.OPFT as it stands when FieldValueAdd runs, not a column of the
                ' current row.
                Txt9.Text = ExpTableStru.OPFT
                Txt10.Text = ProSinMdl01.Rs1.Fields("CST").Value
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            If ProSinMdl01.GG = "0" Then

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

        ' This block reads RsQtst rather than Rs1 or Rs2. It fills Txt0–Txt13 straight from the
        ' current row with no DBNull or zero checks.
        If TxtR1Show = "QTSTATU" Then '出貨通知

            If ProSinMdl01.GG = "1" Then

                Txt0.Text = ProSinMdl01.RsQtst.Fields("OURNBR").Value
                Txt1.Text = ProSinMdl01.RsQtst.Fields("NBR").Value
                Txt2.Text = ProSinMdl01.RsQtst.Fields("PINUMBER").Value
                Txt3.Text = ProSinMdl01.RsQtst.Fields("ORCN").Value
                Txt4.Text = ProSinMdl01.RsQtst.Fields("NODRDTE").Value
                Txt5.Text = ProSinMdl01.RsQtst.Fields("QTY").Value
                Txt6.Text = ProSinMdl01.RsQtst.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.RsQtst.Fields("CSTM").Value
                Txt8.Text = ProSinMdl01.RsQtst.Fields("QRAT").Value
                Txt9.Text = ProSinMdl01.RsQtst.Fields("COUNTRY").Value
                Txt10.Text = ProSinMdl01.RsQtst.Fields("FCTY").Value
                Txt11.Text = ProSinMdl01.RsQtst.Fields("CST").Value
                Txt12.Text = ProSinMdl01.RsQtst.Fields("DES1").Value
                Txt13.Text = ProSinMdl01.RsQtst.Fields("PICST").Value
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            If ProSinMdl01.GG = "0" Then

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

        ' Packing detail reads Rs1 like the order-detail block but uses a different column set. It
        ' shows most zero numeric values as blanks, so unfilled measurements do not display as
        ' "0".
        If TxtR1Show = "PKAM" Then '出貨明細

            If ProSinMdl01.GG = "1" Then

                Txt0.Text = ProSinMdl01.Rs1.Fields("ITMREC").Value
                Txt1.Text = ProSinMdl01.Rs1.Fields("PIODNB").Value

                ' CaseType "RT" shows CSREC in Txt2, and every other CaseType shows RCN. Either
                ' way, a value of 0 leaves the box empty.
                If ProSinMdl01.CaseType = "RT" Then
                    If ProSinMdl01.Rs1.Fields("CSREC").Value <> 0 Then
                        Txt2.Text = ProSinMdl01.Rs1.Fields("CSREC").Value
                    Else
                        Txt2.Text = ""
                    End If
                Else
                    If ProSinMdl01.Rs1.Fields("RCN").Value <> 0 Then
                        Txt2.Text = ProSinMdl01.Rs1.Fields("RCN").Value
                    Else
                        Txt2.Text = ""
                    End If
                End If

                ' PK1 and PK2 are each followed by the same PKTL text. For example, a PK1 of 12
                ' with a PKTL of "AB" displays "12AB", and a PK2 of 0 leaves Txt4 empty.
                If ProSinMdl01.Rs1.Fields("PK1").Value <> 0 Then
                    Txt3.Text = ProSinMdl01.Rs1.Fields("PK1").Value & ProSinMdl01.Rs1.Fields("PKTL").Value
                Else
                    Txt3.Text = ""
                End If

                If ProSinMdl01.Rs1.Fields("PK2").Value <> 0 Then
                    Txt4.Text = ProSinMdl01.Rs1.Fields("PK2").Value & ProSinMdl01.Rs1.Fields("PKTL").Value
                Else
                    Txt4.Text = ""
                End If
                ' Format with "######" rounds away the fraction and prints no leading zeros, so a
                ' CTN1 of 12.6 shows "13". A CTN1 of 0 gives an empty string, which matches the
                ' zero-to-blank treatment of the nearby boxes without an explicit test.
                Txt5.Text = Format(ProSinMdl01.Rs1.Fields("CTN1").Value, "######")
                ' SQ has no zero check, so unlike NW, GW and MEA a zero value displays as "0".
                Txt6.Text = ProSinMdl01.Rs1.Fields("SQ").Value

                ' NW, GW and MEA follow the same rule: a zero value becomes an empty box, and any
                ' other value is shown as stored.
                If ProSinMdl01.Rs1.Fields("NW").Value <> 0 Then
                    Txt7.Text = ProSinMdl01.Rs1.Fields("NW").Value
                Else
                    Txt7.Text = ""
                End If

                If ProSinMdl01.Rs1.Fields("GW").Value <> 0 Then
                    Txt8.Text = ProSinMdl01.Rs1.Fields("GW").Value
                Else
                    Txt8.Text = ""
                End If

                If ProSinMdl01.Rs1.Fields("MEA").Value <> 0 Then
                    Txt9.Text = ProSinMdl01.Rs1.Fields("MEA").Value
                Else
                    Txt9.Text = ""
                End If

                ' The item number and both description columns, DES1 and DESP1, are shown side by
                ' side here, whereas the order-detail block picks only one of them by CaseType.
                Txt10.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                Txt11.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                Txt12.Text = ProSinMdl01.Rs1.Fields("DESP1").Value
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            If ProSinMdl01.GG = "0" Then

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

        ' The packing-measure summary reads Rs15. Only Txt0–Txt8 carry data, and Txt9–Txt16 are
        ' left blank.
        If TxtR1Show = "PKMEA" Then '裝箱明細

            If ProSinMdl01.GG = "1" Then

                Txt0.Text = ProSinMdl01.Rs15.Fields("FCTY").Value
                Txt1.Text = ProSinMdl01.Rs15.Fields("SNME").Value
                Txt2.Text = ProSinMdl01.Rs15.Fields("PIODNB").Value

                ' The six numeric columns from SUBPKG through SUBTGW each use the zero-to-blank
                ' rule. For example, a row with SUBMEA of 0 and SUBAMT of 35 shows an empty Txt4
                ' and "35" in Txt5.
                If ProSinMdl01.Rs15.Fields("SUBPKG").Value <> 0 Then
                    Txt3.Text = ProSinMdl01.Rs15.Fields("SUBPKG").Value
                Else
                    Txt3.Text = ""
                End If

                If ProSinMdl01.Rs15.Fields("SUBMEA").Value <> 0 Then
                    Txt4.Text = ProSinMdl01.Rs15.Fields("SUBMEA").Value
                Else
                    Txt4.Text = ""
                End If

                If ProSinMdl01.Rs15.Fields("SUBAMT").Value <> 0 Then
                    Txt5.Text = ProSinMdl01.Rs15.Fields("SUBAMT").Value
                Else
                    Txt5.Text = ""
                End If

                If ProSinMdl01.Rs15.Fields("RESMEA").Value <> 0 Then
                    Txt6.Text = ProSinMdl01.Rs15.Fields("RESMEA").Value
                Else
                    Txt6.Text = ""
                End If

                If ProSinMdl01.Rs15.Fields("RESAMT").Value <> 0 Then
                    Txt7.Text = ProSinMdl01.Rs15.Fields("RESAMT").Value
                Else
                    Txt7.Text = ""
                End If
                If ProSinMdl01.Rs15.Fields("SUBTGW").Value <> 0 Then
                    Txt8.Text = ProSinMdl01.Rs15.Fields("SUBTGW").Value
                Else
                    Txt8.Text = ""
                End If

                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            ' GG "0" clears every box for this record type, the same as in the other blocks.
            If ProSinMdl01.GG = "0" Then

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
