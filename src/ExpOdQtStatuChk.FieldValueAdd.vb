' Builds seventeen text boxes held in the form's fields Txt0 through Txt16 and fills them from
' shared state in ProSinMdl01. ScrRate2 scales the font size and ScrRate scales the height.
' CaseType picks which columns of the current Rs1 record feed the boxes, and GG decides whether
' they are filled or blanked. Every call replaces these fields with new instances, so code that
' reads or places Txt0 to Txt16 must run after this method.
Partial Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    Public Sub FieldValueAdd()
        ' Every box gets the same font and height. With a ScrRate2 of 1.5 the font is 1.5 * 12 =
        ' 18 points, and with a ScrRate of 0.05 the height is 0.05 * 400 = 20. Earlier instances
        ' are no longer reachable through these fields.
        Txt0 = New TextBox() : Txt0.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt0.Height = ProSinMdl01.ScrRate * 400
        Txt1 = New TextBox() : Txt1.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt1.Height = ProSinMdl01.ScrRate * 400
        Txt2 = New TextBox() : Txt2.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt2.Height = ProSinMdl01.ScrRate * 400
        Txt3 = New TextBox() : Txt3.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt3.Height = ProSinMdl01.ScrRate * 400
        Txt4 = New TextBox() : Txt4.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt4.Height = ProSinMdl01.ScrRate * 400
        Txt5 = New TextBox() : Txt5.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt5.Height = ProSinMdl01.ScrRate * 400
        Txt6 = New TextBox() : Txt6.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt6.Height = ProSinMdl01.ScrRate * 400
        Txt7 = New TextBox() : Txt7.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt7.Height = ProSinMdl01.ScrRate * 400
        Txt8 = New TextBox() : Txt8.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt8.Height = ProSinMdl01.ScrRate * 400
        Txt9 = New TextBox() : Txt9.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt9.Height = ProSinMdl01.ScrRate * 400
        Txt10 = New TextBox() : Txt10.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt10.Height = ProSinMdl01.ScrRate * 400
        Txt11 = New TextBox() : Txt11.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt11.Height = ProSinMdl01.ScrRate * 400
        Txt12 = New TextBox() : Txt12.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt12.Height = ProSinMdl01.ScrRate * 400
        Txt13 = New TextBox() : Txt13.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt13.Height = ProSinMdl01.ScrRate * 400
        Txt14 = New TextBox() : Txt14.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt14.Height = ProSinMdl01.ScrRate * 400
        Txt15 = New TextBox() : Txt15.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt15.Height = ProSinMdl01.ScrRate * 400
        Txt16 = New TextBox() : Txt16.Font = New System.Drawing.Font("細明體", ProSinMdl01.ScrRate2 * 12) : Txt16.Height = ProSinMdl01.ScrRate * 400

        ' CaseType "RT" and every other value differ in only three boxes. Here Txt7, Txt8 and Txt9
        ' take QRAT, QNTY and PACK, but in the Else branch they take CSTM, QRAT and COUNTRY. The
        ' other boxes read the same columns in both branches.
        If ProSinMdl01.CaseType = "RT" Then
            ' A GG of "1" copies the current Rs1 record, so Rs1 must be open and positioned on a
            ' row that has all fifteen named columns. If GG is neither "1" nor "0", neither block
            ' runs, and the boxes keep the empty text of a new TextBox.
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.Rs1.Fields("OURNBR").Value
                Txt1.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                Txt2.Text = ProSinMdl01.Rs1.Fields("PINUMBER").Value
                Txt3.Text = ProSinMdl01.Rs1.Fields("ORCN").Value
                Txt4.Text = ProSinMdl01.Rs1.Fields("NODRDTE").Value
                Txt5.Text = ProSinMdl01.Rs1.Fields("QTY").Value
                Txt6.Text = ProSinMdl01.Rs1.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.Rs1.Fields("QRAT").Value
                Txt8.Text = ProSinMdl01.Rs1.Fields("QNTY").Value
                Txt9.Text = ProSinMdl01.Rs1.Fields("PACK").Value
                Txt10.Text = ProSinMdl01.Rs1.Fields("FCTY").Value
                Txt11.Text = ProSinMdl01.Rs1.Fields("CST").Value
                Txt12.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                Txt13.Text = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                Txt14.Text = ProSinMdl01.Rs1.Fields("PINBR").Value
                ' Txt15 and Txt16 are given no column in any branch, so they stay blank.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' A GG of "0" blanks all seventeen boxes explicitly, which looks the same as a freshly
            ' created TextBox.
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
        Else
            ' This mapping matches the RT branch except for Txt7 to Txt9, so a renamed column must
            ' be changed in both branches.
            If ProSinMdl01.GG = "1" Then
                Txt0.Text = ProSinMdl01.Rs1.Fields("OURNBR").Value
                Txt1.Text = ProSinMdl01.Rs1.Fields("NBR").Value
                Txt2.Text = ProSinMdl01.Rs1.Fields("PINUMBER").Value
                Txt3.Text = ProSinMdl01.Rs1.Fields("ORCN").Value
                Txt4.Text = ProSinMdl01.Rs1.Fields("NODRDTE").Value
                Txt5.Text = ProSinMdl01.Rs1.Fields("QTY").Value
                Txt6.Text = ProSinMdl01.Rs1.Fields("QUP").Value
                Txt7.Text = ProSinMdl01.Rs1.Fields("CSTM").Value
                ' QRAT sits in Txt7 in the RT branch but in Txt8 here, so what Txt8 holds depends
                ' on CaseType.
                Txt8.Text = ProSinMdl01.Rs1.Fields("QRAT").Value
                Txt9.Text = ProSinMdl01.Rs1.Fields("COUNTRY").Value
                Txt10.Text = ProSinMdl01.Rs1.Fields("FCTY").Value
                Txt11.Text = ProSinMdl01.Rs1.Fields("CST").Value
                Txt12.Text = ProSinMdl01.Rs1.Fields("DES1").Value
                Txt13.Text = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                Txt14.Text = ProSinMdl01.Rs1.Fields("PINBR").Value
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' This clearing block is the same as the RT one, repeated because each GG check sits
            ' inside the outer CaseType test.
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
