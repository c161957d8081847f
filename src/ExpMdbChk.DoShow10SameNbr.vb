' Looks up every record in RsAuto whose OURNBR equals MON, keeps up to ten of their NBR values,
' and lays out a five-row grid of labels that shows those numbers beside captions and the current
' item's brand, model, description and PIN. DoShow10SameNbr does the lookup first and the layout
' second, with positions scaled by ScrRate vertically and ScrRate2 horizontally. FieldValueAdd
' builds the form's text boxes and fills them from RsAuto's current record when GG is "1" or
' blanks them when GG is "0". A click on DGd1 takes NBR and OURNBR from the selected row into MNBR
' and MON, copies the trimmed filter boxes, and calls AllCsCnFaItemSeek.
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels are found by name through Controls("Label2" &amp; n) and Controls("Label3"
    ''' &amp; n), so renaming any of them breaks the layout loops in DoShow10SameNbr.
    ''' </summary>
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label

    Dim txt17 As TextBox
    ''' <summary>
    ''' Holds the 1-based slot (1 to 10) that the next matching NBR is written into.
    ''' </summary>
    Dim Mtrn As Double
    ''' <summary>
    ''' MON01 to MON10 receive the matched NBR values in recordset order. MBND, MDLA, MDLB, MYE,
    ''' MDS1 and MDS2 are only read here, to fill Label210 to Label213.
    ''' </summary>
    Dim MON01, MON02, MON03, MON04, MON05, MON06, MON07, MON08, MON09, MON10, MBND, MDLA, MDLB, MYE, MDS1, MDS2 As String
    Dim CPQ, CCFT, CGW As String

    Sub DoShow10SameNbr()
        ' These three strings are cleared at the start of every call.
        CPQ = ""
        CCFT = ""
        CGW = ""
        'LABEL30~LABEL39
        RsAuto.Requery()
        ' Seek uses the OURNBR index set on the line above, so the index must be switched before
        ' seeking on MON.
        RsAuto.Index = "OURNBR"
        RsAuto.Seek(MON)

        ' Only the EOF case is treated as "no match"; the else branch then blanks all ten slots.
        If Not RsAuto.EOF Then
            ' All slots are reset before the loop, so with three matching rows MON01 to MON03 are
            ' filled and MON04 to MON10 stay empty.
            MON01 = ""
            MON02 = ""
            MON03 = ""
            MON04 = ""
            MON05 = ""
            MON06 = ""
            MON07 = ""
            MON08 = ""
            MON09 = ""
            MON10 = ""
            Mtrn = 1
            ' The loop stops at the first row whose OURNBR differs from MON, or after the tenth
            ' slot. This relies on the OURNBR index keeping equal keys together.
            Do While RsAuto.Fields.Item("OURNBR").Value = MON And Mtrn <= 10
                If RsAuto.Fields.Item("OURNBR").Value = MON Then
                    If Mtrn = 1 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON01 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON01 = ""
                        End If
                    End If
                    If Mtrn = 2 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON02 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON02 = ""
                        End If
                    End If
                    If Mtrn = 3 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON03 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON03 = ""
                        End If
                    End If
                    If Mtrn = 4 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON04 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON04 = ""
                        End If
                    End If
                    If Mtrn = 5 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON05 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON05 = ""
                        End If
                    End If
                    If Mtrn = 6 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON06 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON06 = ""
                        End If
                    End If
                    If Mtrn = 7 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON07 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON07 = ""
                        End If
                    End If
                    If Mtrn = 8 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON08 = RsAuto.Fields.Item("NBR").Value
                        Else
                            MON08 = ""
                        End If
                    End If
                    If Mtrn = 9 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON09 = RsAuto.Fields.Item("NBR").Value

                        End If
                    End If
                    If Mtrn = 10 Then
                        If RsAuto.Fields.Item("OURNBR").Value = MON Then
                            MON10 = RsAuto.Fields.Item("NBR").Value

                        End If
                    End If
                    ' Once the last row has been read, the EOF check below ends the loop before
                    ' the next OURNBR comparison is made.
                    RsAuto.MoveNext()
                    Mtrn = Mtrn + 1
                    If RsAuto.EOF Then
                        Mtrn = 11
                        Exit Do
                    End If
                Else
                    Mtrn = 11
                    Exit Do
                End If
            Loop
        Else
            MON01 = ""
            MON02 = ""
            MON03 = ""
            MON04 = ""
            MON05 = ""
            MON06 = ""
            MON07 = ""
            MON08 = ""
            MON09 = ""
            MON10 = ""
        End If
        Dim dsld As Integer
        ' The loop covers Label30 to Label34, the leftmost column. Row i sits at ScrRate*(5750 +
        ' 280*i), so row 2 has a Top of ScrRate*6310.
        For dsld = 0 To 4
            Controls("Label3" & dsld).Visible = True
            Controls("Label3" & dsld).Top = ScrRate * 5750 + ScrRate * dsld * 280
            Controls("Label3" & dsld).Left = ScrRate2 * 50
            Controls("Label3" & dsld).Height = ScrRate * 280
            Controls("Label3" & dsld).Width = ScrRate2 * 300

        Next
        Label30.Text = "相"
        Label31.Text = "同"
        Label32.Text = "產"
        Label33.Text = "品"
        Label34.Text = "號"
        Dim dsldTa As Integer
        For dsldTa = 0 To 4
            Controls("Label2" & dsldTa).Visible = True
            Controls("Label2" & dsldTa).Top = ScrRate * 5750 + ScrRate * dsldTa * 280
            Controls("Label2" & dsldTa).Left = ScrRate2 * 350
            Controls("Label2" & dsldTa).Height = ScrRate * 280
            Controls("Label2" & dsldTa).Width = ScrRate2 * 2000
        Next
        Label20.Text = MON01
        Label21.Text = MON02
        Label22.Text = MON03
        Label23.Text = MON04
        Label24.Text = MON05
        Dim dslkTa As Integer
        For dslkTa = 0 To 4
            ' Because + binds tighter than &, this builds "Label2" & 5 to 9, giving Label25 to
            ' Label29. That column starts at 2350, where the 350 + 2000 column before it ends.
            Controls("Label2" & dslkTa + 5).Visible = True
            Controls("Label2" & dslkTa + 5).Top = ScrRate * 5750 + ScrRate * dslkTa * 280
            Controls("Label2" & dslkTa + 5).Left = ScrRate2 * 2350
            Controls("Label2" & dslkTa + 5).Height = ScrRate * 280
            Controls("Label2" & dslkTa + 5).Width = ScrRate2 * 2000
        Next
        Label25.Text = MON06
        Label26.Text = MON07
        Label27.Text = MON08
        Label28.Text = MON09
        Label29.Text = MON10
        Dim dsldTa5 As Integer
        For dsldTa5 = 0 To 4
            ' Gives Label35 to Label39, a 500-wide caption column at 4450, so each caption sits on
            ' the same row as the Label210 to Label214 value beside it.
            Controls("Label3" & dsldTa5 + 5).Visible = True
            Controls("Label3" & dsldTa5 + 5).Top = ScrRate * 5750 + ScrRate * dsldTa5 * 280
            Controls("Label3" & dsldTa5 + 5).Left = ScrRate2 * 4450
            Controls("Label3" & dsldTa5 + 5).Height = ScrRate * 280
            Controls("Label3" & dsldTa5 + 5).Width = ScrRate2 * 500
        Next
        Label35.Text = "廠牌"
        Label36.Text = "型年"
        Label37.Text = "品名"
        ' Row 3's caption stays blank beside Label213, which shows the second description.
        Label38.Text = ""
        Label39.Text = "客戶編號:"

        Dim CP7dsldTa5 As Integer
        For CP7dsldTa5 = 0 To 4
            ' "Label2" & (0 + 10) is "Label210", so this loop reaches Label210 to Label214 at
            ' 5000, which is where the caption column ends (4450 + 500).
            Controls("Label2" & CP7dsldTa5 + 10).Visible = True
            Controls("Label2" & CP7dsldTa5 + 10).Top = ScrRate * 5750 + ScrRate * CP7dsldTa5 * 280
            Controls("Label2" & CP7dsldTa5 + 10).Left = ScrRate2 * 5000
            Controls("Label2" & CP7dsldTa5 + 10).Height = ScrRate * 280
            Controls("Label2" & CP7dsldTa5 + 10).Width = ScrRate2 * 3000

        Next

        ' Only the first part is trimmed. For example, MBND "ABC  " and MDLA "X1" give "ABC X1".
        Label210.Text = Trim(MBND) & " " & MDLA
        Label211.Text = Trim(MDLB) & " " & MYE
        Label212.Text = Trim(MDS1)
        Label213.Text = Trim(MDS2)

        ' PIN appears in row 4, beside the caption that Label39 shows.
        Label214.Text = PIN
    End Sub
    Sub FieldValueAdd()

        ' Each box gets a fresh font sized ScrRate2 * 12 and a height of ScrRate * 400, so the
        ' boxes scale with the same factors as the labels.
        Txt0 = New TextBox()
        Txt0.Font = New Font("細明體", ScrRate2 * 12)
        Txt0.Height = ScrRate * 400

        Txt1 = New TextBox()
        Txt1.Font = New Font("細明體", ScrRate2 * 12)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox()
        Txt2.Font = New Font("細明體", ScrRate2 * 12)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox()
        Txt3.Font = New Font("細明體", ScrRate2 * 12)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox()
        Txt4.Font = New Font("細明體", ScrRate2 * 12)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox()
        Txt5.Font = New Font("細明體", ScrRate2 * 12)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox()
        Txt6.Font = New Font("細明體", ScrRate2 * 12)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox()
        Txt7.Font = New Font("細明體", ScrRate2 * 12)
        Txt7.Height = ScrRate * 400
        txt8 = New TextBox()
        txt8.Font = New Font("細明體", ScrRate2 * 12)
        txt8.Height = ScrRate * 400
        txt9 = New TextBox()
        txt9.Font = New Font("細明體", ScrRate2 * 12)
        txt9.Height = ScrRate * 400
        txt10 = New TextBox()
        txt10.Font = New Font("細明體", ScrRate2 * 12)
        txt10.Height = ScrRate * 400
        txt11 = New TextBox()
        txt11.Font = New Font("細明體", ScrRate2 * 12)
        txt11.Height = ScrRate * 400
        txt12 = New TextBox()
        txt12.Font = New Font("細明體", ScrRate2 * 12)
        txt12.Height = ScrRate * 400
        txt13 = New TextBox()
        txt13.Font = New Font("細明體", ScrRate2 * 12)
        txt13.Height = ScrRate * 400
        txt14 = New TextBox()
        txt14.Font = New Font("細明體", ScrRate2 * 12)
        txt14.Height = ScrRate * 400
        txt15 = New TextBox()
        txt15.Font = New Font("細明體", ScrRate2 * 12)
        txt15.Height = ScrRate * 400
        txt16 = New TextBox()
        txt16.Font = New Font("細明體", ScrRate2 * 12)
        txt16.Height = ScrRate * 400
        ' txt17 is created without the font or height given to the others and is not filled below.
        txt17 = New TextBox()

        ' Values come from whatever row RsAuto points at when this runs. DoShow10SameNbr moves
        ' that cursor while it collects matches.
        If GG = "1" Then
            Txt0.Text = RsAuto.Fields.Item("NBR").Value
            Txt1.Text = RsAuto.Fields.Item("OURNBR").Value
            Txt2.Text = RsAuto.Fields.Item("BRAND").Value
            ' The three trimmed parts are joined with no separator, so "AB", "CD" and "99" become
            ' "ABCD99".
            Txt3.Text = (Trim(RsAuto.Fields.Item("MODELA").Value) & Trim(RsAuto.Fields.Item("MODELB").Value) & Trim(RsAuto.Fields.Item("YEA").Value))
            Txt4.Text = RsAuto.Fields.Item("UNIT").Value
            Txt5.Text = RsAuto.Fields.Item("DES1").Value
            Txt6.Text = ""
            Txt7.Text = ""
            txt8.Text = ""
            txt9.Text = ""
            txt10.Text = ""
            txt11.Text = ""
            txt12.Text = ""
            txt13.Text = ""
            txt14.Text = ""
            txt15.Text = ""
            txt16.Text = ""

        End If
        ' If GG is neither "1" nor "0", the boxes keep the empty text of a new TextBox.
        If GG = "0" Then

            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            txt8.Text = ""
            txt9.Text = ""
            txt10.Text = ""
            txt11.Text = ""
            txt12.Text = ""
            txt13.Text = ""
            txt14.Text = ""
            txt15.Text = ""
            txt16.Text = ""
        End If

    End Sub
    Private Sub DGd1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' Column 0 is read as NBR and column 1 as OURNBR. MON is the key that DoShow10SameNbr
        ' seeks on.
        MNBR = DGd1.Item(0, DGd1.CurrentRow.Index).Value
        MON = DGd1.Item(1, DGd1.CurrentRow.Index).Value

        ' The filter boxes are trimmed and copied before the call below, so AllCsCnFaItemSeek sees
        ' their current text.
        OCNTY = Trim(TxtCnty.Text)
        OCSTM = Trim(TxtCstm.Text)
        OMFA = Trim(TxtFcty.Text)
        AllCsCnFaItemSeek()
    End Sub
End Class
