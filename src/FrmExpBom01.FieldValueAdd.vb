' Builds a fresh set of seventeen text boxes (Txt0 to Txt16) and fills them from the current row
' of one of several ADODB recordsets. TxtR1Show picks the layout and the recordset. GG decides
' whether the row's values are copied ("1") or every box is left blank ("0"). The result lives
' only in the form-level Txt fields. The caller must have the chosen recordset positioned on a
' valid row before calling this, and must read or place the boxes afterwards, since nothing here
' adds them to a container.
Imports ADODB

Partial Public Class FrmExpBom01
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Each call replaces all seventeen Txt references with new controls, so any box from an earlier
  ''' call is no longer reachable through these fields.
  ''' </summary>
  Sub FieldValueAdd()
    Txt0 = New TextBox
    ' Font size scales with ScrRate2 from a 12-point base, so a ScrRate2 of 1.25 gives 15 points.
    ' The CSng conversion is there because the Font constructor takes a Single.
    Txt0.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    ' Height scales a base of 400 by ScrRate and is rounded by CInt, so a ScrRate of 0.05 gives
    ' 20.
    Txt0.Height = CInt(ScrRate * 400)
    Txt1 = New TextBox
    Txt1.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt1.Height = CInt(ScrRate * 400)
    Txt2 = New TextBox
    Txt2.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt2.Height = CInt(ScrRate * 400)
    Txt3 = New TextBox
    Txt3.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt3.Height = CInt(ScrRate * 400)
    Txt4 = New TextBox
    Txt4.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt4.Height = CInt(ScrRate * 400)
    Txt5 = New TextBox
    Txt5.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt5.Height = CInt(ScrRate * 400)
    Txt6 = New TextBox
    Txt6.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt6.Height = CInt(ScrRate * 400)
    Txt7 = New TextBox
    Txt7.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt7.Height = CInt(ScrRate * 400)
    Txt8 = New TextBox
    Txt8.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt8.Height = CInt(ScrRate * 400)
    Txt9 = New TextBox
    Txt9.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt9.Height = CInt(ScrRate * 400)
    Txt10 = New TextBox
    Txt10.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt10.Height = CInt(ScrRate * 400)
    Txt11 = New TextBox
    Txt11.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt11.Height = CInt(ScrRate * 400)
    Txt12 = New TextBox
    Txt12.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt12.Height = CInt(ScrRate * 400)
    Txt13 = New TextBox
    Txt13.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt13.Height = CInt(ScrRate * 400)
    Txt14 = New TextBox
    Txt14.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt14.Height = CInt(ScrRate * 400)
    Txt15 = New TextBox
    Txt15.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt15.Height = CInt(ScrRate * 400)
    Txt16 = New TextBox
    Txt16.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
    Txt16.Height = CInt(ScrRate * 400)

    ' The mode checks are separate Ifs rather than ElseIf, but TxtR1Show holds one value, so at
    ' most one block runs. For an unlisted mode, the new boxes keep their initial empty text.
    If TxtR1Show = "A000" Then '選擇全資料 
      ' In this mode only the first four boxes carry data, and the rest are cleared.
      If GG = "1" Then
        Txt0.Text = Rs2.Fields("OURNBR").Value
        Txt1.Text = Rs2.Fields("PRONBR").Value
        Txt2.Text = Rs2.Fields("DES1").Value
        ' The five grade columns are trimmed one by one before being joined, so "A " and " B" with
        ' three blank columns produce "AB". Inner padding never survives the join.
        Txt3.Text = Trim(Rs2.Fields("GRDA").Value) + Trim(Rs2.Fields("GRDB").Value) + Trim(Rs2.Fields("GRDC").Value) + Trim(Rs2.Fields("GRDD").Value) + Trim(Rs2.Fields("GRDE").Value)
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

      ' GG "0" blanks every box. Any GG value other than "0" or "1" leaves the boxes with the
      ' empty text they were created with.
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
    End If '選擇全資料 

    ' BOM is the only mode that fills all seventeen boxes, using Rs1 rather than Rs2.
    If TxtR1Show = "BOM" Then '選擇BOM資料 
      If GG = "1" Then
        Txt0.Text = Rs1.Fields("PRONBR").Value
        ' The second box depends on CaseType. "MEGA" joins NBR and PROMDL with a slash (NBR "123",
        ' PROMDL "X5" gives "123/X5"), while any other value shows PRODES alone.
        If CaseType = "MEGA" Then
          Txt1.Text = Rs1.Fields("NBR").Value & "/" & Rs1.Fields("PROMDL").Value
        Else
          Txt1.Text = Rs1.Fields("PRODES").Value
        End If
        Txt2.Text = Rs1.Fields("BOMCHK").Value
        ' The source of the fourth box depends on Para2. "PR" or "EXCEL" show MEMK, and every
        ' other value shows MRP.
        If Para2 = "PR" Or Para2 = "EXCEL" Then
          Txt3.Text = Rs1.Fields("MEMK").Value
        Else
          Txt3.Text = Rs1.Fields("MRP").Value
        End If
        ' Boxes 4 to 16 map in order to the thirteen columns P01NBR through P13NBR, so box n holds
        ' column P(n-3).
        Txt4.Text = Rs1.Fields("P01NBR").Value
        Txt5.Text = Rs1.Fields("P02NBR").Value
        Txt6.Text = Rs1.Fields("P03NBR").Value
        Txt7.Text = Rs1.Fields("P04NBR").Value
        Txt8.Text = Rs1.Fields("P05NBR").Value
        Txt9.Text = Rs1.Fields("P06NBR").Value
        Txt10.Text = Rs1.Fields("P07NBR").Value
        Txt11.Text = Rs1.Fields("P08NBR").Value
        Txt12.Text = Rs1.Fields("P09NBR").Value
        Txt13.Text = Rs1.Fields("P10NBR").Value
        Txt14.Text = Rs1.Fields("P11NBR").Value
        Txt15.Text = Rs1.Fields("P12NBR").Value
        Txt16.Text = Rs1.Fields("P13NBR").Value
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
    End If '選擇BOM資料 

    ' PARTS reads from Rs5 and fills boxes 0 to 6.
    If TxtR1Show = "PARTS" Then '選擇PARTS資料 
      If GG = "1" Then
        Txt0.Text = Rs5.Fields("PNO").Value
        Txt1.Text = Rs5.Fields("MATNBR").Value
        Txt2.Text = Rs5.Fields("MATDES").Value
        Txt3.Text = Rs5.Fields("AQ").Value
        Txt4.Text = Rs5.Fields("CHKOK").Value
        Txt5.Text = Rs5.Fields("PH").Value
        ' Four columns are joined with a slash only after the second, so "F1", "ABC", "USD" and
        ' "2.5" give "F1ABC/USD2.5". The parts are not trimmed.
        Txt6.Text = Rs5.Fields("SFCTY").Value & Rs5.Fields("SIMPNAME").Value & "/" & Rs5.Fields("SCSTDLR").Value & Rs5.Fields("SCST").Value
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
    End If '選擇PARTS資料 

    ' ALL reads from RsAuto, not Rs1, and fills boxes 0 to 5.
    If TxtR1Show = "ALL" Then '選擇ALL資料 
      If GG = "1" Then
        Txt0.Text = RsAuto.Fields("NBR").Value
        Txt1.Text = RsAuto.Fields("OURNBR").Value
        Txt2.Text = RsAuto.Fields("BRAND").Value
        ' Both model columns and the year are trimmed and run together with no separator, so "M1
        ' ", " X" and "2020" give "M1X2020".
        Txt3.Text = Trim(RsAuto.Fields("MODELA").Value) + Trim(RsAuto.Fields("MODELB").Value) + Trim(RsAuto.Fields("YEA").Value)
        Txt4.Text = RsAuto.Fields("UNIT").Value
        Txt5.Text = RsAuto.Fields("DES1").Value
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
    End If '選擇ALL資料 

    ' FCTY reads Rs1 like BOM, but with a different column set. The caller must have Rs1 open on a
    ' query that returns these columns.
    If TxtR1Show = "FCTY" Then '選擇FCTY資料 
      If GG = "1" Then
        Txt0.Text = Rs1.Fields("NBR").Value
        Txt1.Text = Rs1.Fields("OURNBR").Value
        Txt2.Text = Rs1.Fields("FCTYNBR").Value
        Txt3.Text = Rs1.Fields("DES1").Value
        ' Price and date values go straight into Text through an implicit conversion, so their
        ' format follows the string conversion of the field value.
        Txt4.Text = Rs1.Fields("NOWPRC").Value
        Txt5.Text = Rs1.Fields("PDTE").Value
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
    End If '選擇FCTY資料 

    ' SASO fills the first four boxes from Rs1.
    If TxtR1Show = "SASO" Then '選擇SASO資料 
      If GG = "1" Then
        Txt0.Text = Rs1.Fields("SASONBR").Value
        Txt1.Text = Rs1.Fields("FCTY").Value
        Txt2.Text = Rs1.Fields("SDES1").Value
        Txt3.Text = Rs1.Fields("ITMREC").Value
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
    End If '選擇SASO資料 

    ' UNIT fills only the first three boxes, the fewest of any mode.
    If TxtR1Show = "UNIT" Then '選擇UNIT資料 
      If GG = "1" Then
        Txt0.Text = Rs1.Fields("UNIT").Value
        Txt1.Text = Rs1.Fields("CUNIT").Value
        Txt2.Text = Rs1.Fields("ITMREC").Value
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
        ' After this method, every box holds either a value from the chosen recordset or an empty
        ' string, and nothing else is changed on the form.
        Txt16.Text = ""
      End If
    End If '選擇UNIT資料 

  End Sub

End Class
