' Fills seventeen text boxes from one of three record sets, picking the source by the mode string
' TxtR1Show and the GG flag. FieldValueAdd first recreates every box with the same font, sized by
' ScrRate2, and a height scaled by ScrRate. It then copies named fields of Rs2, Rs1 or Rs3 into
' the boxes in a fixed order for the modes "ODQTRCD", "ALL" and "EACH" respectively. GG "1" fills
' from the record set's current row and blanks the unused trailing boxes, while GG "0" blanks
' every box, so the wanted row must be current before the call.
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Display boxes whose meaning depends on the mode: Txt0 shows PINUMBER in "ODQTRCD" mode but
    ''' NBR in "ALL" and "EACH", and Txt5 shows TERMS, a profit ratio or CST respectively.
    ''' </summary>
    Private Txt0 As System.Windows.Forms.TextBox
    Private Txt1 As System.Windows.Forms.TextBox
    Private Txt2 As System.Windows.Forms.TextBox
    Private Txt3 As System.Windows.Forms.TextBox
    Private Txt4 As System.Windows.Forms.TextBox
    Private Txt5 As System.Windows.Forms.TextBox
    Private Txt6 As System.Windows.Forms.TextBox
    Private Txt7 As System.Windows.Forms.TextBox
    Private Txt8 As System.Windows.Forms.TextBox
    Private Txt9 As System.Windows.Forms.TextBox
    Private Txt10 As System.Windows.Forms.TextBox
    Private Txt11 As System.Windows.Forms.TextBox
    Private Txt12 As System.Windows.Forms.TextBox
    Private Txt13 As System.Windows.Forms.TextBox
    Private Txt14 As System.Windows.Forms.TextBox
    Private Txt15 As System.Windows.Forms.TextBox
    Private Txt16 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Compared exactly against "ODQTRCD", "ALL" and "EACH"; any other value, Nothing included,
    ''' matches no branch and leaves every new box with a fresh TextBox's empty text.
    ''' </summary>
    Private TxtR1Show As String

    ''' <summary>
    ''' The three mode blocks are separate If statements, but the values tested are distinct
    ''' strings, so at most one block runs per call.
    ''' </summary>
    Sub FieldValueAdd()

        ' Each call builds new TextBox objects and assigns them to the fields, replacing any boxes
        ' from an earlier call; nothing here adds them to the form's Controls collection.
        Txt0 = New System.Windows.Forms.TextBox()
        Txt0.Font = New Font("細明體", 12 * ScrRate2)
        Txt0.Height = 400 * ScrRate
        Txt1 = New System.Windows.Forms.TextBox()
        Txt1.Font = New Font("細明體", 12 * ScrRate2)
        Txt1.Height = 400 * ScrRate
        Txt2 = New System.Windows.Forms.TextBox()
        Txt2.Font = New Font("細明體", 12 * ScrRate2)
        Txt2.Height = 400 * ScrRate
        Txt3 = New System.Windows.Forms.TextBox()
        Txt3.Font = New Font("細明體", 12 * ScrRate2)
        Txt3.Height = 400 * ScrRate
        Txt4 = New System.Windows.Forms.TextBox()
        Txt4.Font = New Font("細明體", 12 * ScrRate2)
        Txt4.Height = 400 * ScrRate
        Txt5 = New System.Windows.Forms.TextBox()
        Txt5.Font = New Font("細明體", 12 * ScrRate2)
        Txt5.Height = 400 * ScrRate
        Txt6 = New System.Windows.Forms.TextBox()
        Txt6.Font = New Font("細明體", 12 * ScrRate2)
        Txt6.Height = 400 * ScrRate
        Txt7 = New System.Windows.Forms.TextBox()
        Txt7.Font = New Font("細明體", 12 * ScrRate2)
        Txt7.Height = 400 * ScrRate
        Txt8 = New System.Windows.Forms.TextBox()
        Txt8.Font = New Font("細明體", 12 * ScrRate2)
        Txt8.Height = 400 * ScrRate
        Txt9 = New System.Windows.Forms.TextBox()
        Txt9.Font = New Font("細明體", 12 * ScrRate2)
        Txt9.Height = 400 * ScrRate
        Txt10 = New System.Windows.Forms.TextBox()
        Txt10.Font = New Font("細明體", 12 * ScrRate2)
        Txt10.Height = 400 * ScrRate
        Txt11 = New System.Windows.Forms.TextBox()
        Txt11.Font = New Font("細明體", 12 * ScrRate2)
        Txt11.Height = 400 * ScrRate
        Txt12 = New System.Windows.Forms.TextBox()
        Txt12.Font = New Font("細明體", 12 * ScrRate2)
        Txt12.Height = 400 * ScrRate
        Txt13 = New System.Windows.Forms.TextBox()
        Txt13.Font = New Font("細明體", 12 * ScrRate2)
        Txt13.Height = 400 * ScrRate
        Txt14 = New System.Windows.Forms.TextBox()
        Txt14.Font = New Font("細明體", 12 * ScrRate2)
        Txt14.Height = 400 * ScrRate
        Txt15 = New System.Windows.Forms.TextBox()
        Txt15.Font = New Font("細明體", 12 * ScrRate2)
        Txt15.Height = 400 * ScrRate
        Txt16 = New System.Windows.Forms.TextBox()
        Txt16.Font = New Font("細明體", 12 * ScrRate2)
        Txt16.Height = 400 * ScrRate

        ' This mode reads the order header from Rs2 and fills boxes Txt0 through Txt14.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are tested for DBNull and fall back to an empty string.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = CType(Rs2.Fields("PINUMBER").Value, String)
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = CType(Rs2.Fields("ODRNBR").Value, String)
                Else
                    Txt1.Text = ""
                End If
                ' These fields are converted without a DBNull test, so they must hold values;
                ' CType of DBNull.Value to String raises InvalidCastException.
                Txt2.Text = CType(Rs2.Fields("DATE").Value, String)
                Txt3.Text = CType(Rs2.Fields("TLE").Value, String)
                Txt4.Text = CType(Rs2.Fields("COUNTRY").Value, String)
                Txt5.Text = CType(Rs2.Fields("TERMS").Value, String)
                Txt6.Text = CType(Rs2.Fields("QDLR").Value, String)
                Txt7.Text = CType(Rs2.Fields("QRAT").Value, String)
                Txt8.Text = CType(Rs2.Fields("QCAC").Value, String)
                Txt9.Text = CType(Rs2.Fields("AM").Value, String)
                Txt10.Text = CType(Rs2.Fields("PUMRK").Value, String)
                Txt11.Text = CType(Rs2.Fields("CUSTOMER").Value, String)
                Txt12.Text = CType(Rs2.Fields("ADDRESS").Value, String)
                Txt13.Text = CType(Rs2.Fields("CITY").Value, String)
                Txt14.Text = CType(Rs2.Fields("ODRDTE").Value, String)
                ' Rs2 supplies fifteen fields, so the last two boxes are always blanked in this
                ' mode.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' Because the boxes were just created empty, the blanking here yields the same text as
            ' a GG value that is neither "0" nor "1".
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

        ' This mode reads totals from Rs1 into Txt0 through Txt8 and blanks Txt9 through Txt16.
        If TxtR1Show = "ALL" Then
            If GG = "1" Then
                Txt0.Text = CType(Rs1.Fields("NBR").Value, String)
                Txt1.Text = CType(Rs1.Fields("TBUYAMT").Value, String)
                Txt2.Text = CType(Rs1.Fields("TQTY").Value, String)
                Txt3.Text = CType(Rs1.Fields("QUP").Value, String)
                Txt4.Text = CType(Rs1.Fields("TCOST").Value, String)
                ' The ratio is profit amount over buy amount, formatted with optional digits, so
                ' 250 / 1000 = 0.25 shows as ".25" with no leading zero, and 1234.567 / 10 =
                ' 123.4567 rounds to "123.46".
                Txt5.Text = Format(Rs1.Fields("TPFTAMT").Value / Rs1.Fields("TBUYAMT").Value, "###.##")
                Txt6.Text = CType(Rs1.Fields("DES1").Value, String)
                Txt7.Text = CType(Rs1.Fields("TSHQTY").Value, String)
                Txt8.Text = CType(Rs1.Fields("TSHIPAMT").Value, String)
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

        ' This mode reads per-item rows from Rs3 into Txt0 through Txt10 and blanks Txt11 through
        ' Txt16.
        If TxtR1Show = "EACH" Then
            If GG = "1" Then
                Txt0.Text = CType(Rs3.Fields("NBR").Value, String)
                Txt1.Text = CType(Rs3.Fields("TBUYAMT").Value, String)
                Txt2.Text = CType(Rs3.Fields("TQTY").Value, String)
                Txt3.Text = CType(Rs3.Fields("QUP").Value, String)
                Txt4.Text = CType(Rs3.Fields("FCTY").Value, String)
                Txt5.Text = CType(Rs3.Fields("CST").Value, String)
                ' The ratio uses the item-level ITMPFTAMT and ITMBUYAMT, not TBUYAMT shown in
                ' Txt1, so the two can disagree; with ITMPFTAMT 30 and ITMBUYAMT 200 the box shows
                ' ".15".
                Txt6.Text = Format(Rs3.Fields("ITMPFTAMT").Value / Rs3.Fields("ITMBUYAMT").Value, "###.##")
                Txt7.Text = CType(Rs3.Fields("PINUMBER").Value, String)
                Txt8.Text = CType(Rs3.Fields("DES1").Value, String)
                Txt9.Text = CType(Rs3.Fields("TSHQTY").Value, String)
                Txt10.Text = CType(Rs3.Fields("TSHIPAMT").Value, String)
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' Clears all seventeen boxes exactly as the other two modes do for GG "0".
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
