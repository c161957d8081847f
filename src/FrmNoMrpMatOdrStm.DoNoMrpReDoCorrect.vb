' Updates each row of Rs1, taken in MATNBR order, from the Rs11 row with the same material number,
' then marks that Rs11 row with CHO2 = "*". After the loop, the close quantity and five-slot group
' totals are worked out from wherever Rs11 was left. DGd1_MouseClick takes the key in the clicked
' grid row and puts it into TxtNbr(0). Which column it reads and which seek routine runs next
' depend on the form-level TxtR1Show and Para2.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form
    Sub DoNoMrpReDoCorrect()
        ' Setting Index to MATNBR before MoveFirst makes the loop walk the rows in material-number
        ' order.
        Rs1.Requery()
        Rs1.Index = "MATNBR"
        Rs1.MoveFirst()
        Do Until Rs1.EOF = True
            MATN = Rs1.Fields("MATNBR").Value
            ' Rs11 is requeried on every pass, so each lookup sees the updates and CHO2 marks
            ' written earlier in the loop.
            Rs11.Requery()
            Rs11.Index = "MATNBR"
            ' adSeekFirstEQ positions the cursor on the first Rs11 row whose MATNBR equals MATN.
            ' When there is no match the cursor lands on EOF and this Rs1 row is left as it was.
            Rs11.Seek(MATN, SeekEnum.adSeekFirstEQ)
            If Rs11.EOF = False Then
                ' Both sides are rounded to four decimals through Format and CDbl, so 0.00004
                ' becomes 0 and does not count as positive. MRPCLOSEBEODRQ wins when positive,
                ' otherwise MRPCLOSEPACQ is used when positive. If neither is positive, Rs1 keeps
                ' its current close quantity.
                If CDbl(Format(Rs11.Fields("MRPCLOSEBEODRQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Then
                    Rs1.Fields("MRPCLOSEBEODRQ").Value = Rs11.Fields("MRPCLOSEBEODRQ").Value
                ElseIf CDbl(Format(Rs11.Fields("MRPCLOSEPACQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Then
                    Rs1.Fields("MRPCLOSEBEODRQ").Value = Rs11.Fields("MRPCLOSEPACQ").Value
                End If
                ' The fields from here on are copied unconditionally, overwriting Rs1's values
                ' whether or not Rs11 holds zeros.
                Rs1.Fields("BQ01").Value = Rs11.Fields("BQ01").Value : Rs1.Fields("BQ02").Value = Rs11.Fields("BQ02").Value
                Rs1.Fields("BQ03").Value = Rs11.Fields("BQ03").Value : Rs1.Fields("BQ04").Value = Rs11.Fields("BQ04").Value
                Rs1.Fields("BQ05").Value = Rs11.Fields("BQ05").Value
                Rs1.Fields("DT01").Value = Rs11.Fields("DT01").Value : Rs1.Fields("DT02").Value = Rs11.Fields("DT02").Value
                Rs1.Fields("DT03").Value = Rs11.Fields("DT03").Value : Rs1.Fields("DT04").Value = Rs11.Fields("DT04").Value
                Rs1.Fields("DT05").Value = Rs11.Fields("DT05").Value
                Rs1.Fields("RTNQ01").Value = Rs11.Fields("RTNQ01").Value : Rs1.Fields("RTNQ02").Value = Rs11.Fields("RTNQ02").Value
                Rs1.Fields("RTNQ03").Value = Rs11.Fields("RTNQ03").Value : Rs1.Fields("RTNQ04").Value = Rs11.Fields("RTNQ04").Value
                Rs1.Fields("RTNQ05").Value = Rs11.Fields("RTNQ05").Value
                Rs1.Fields("BADQ01").Value = Rs11.Fields("BADQ01").Value : Rs1.Fields("BADQ02").Value = Rs11.Fields("BADQ02").Value
                Rs1.Fields("BADQ03").Value = Rs11.Fields("BADQ03").Value : Rs1.Fields("BADQ04").Value = Rs11.Fields("BADQ04").Value
                Rs1.Fields("BADQ05").Value = Rs11.Fields("BADQ05").Value
                Rs1.Fields("PRDQ01").Value = Rs11.Fields("PRDQ01").Value : Rs1.Fields("PRDQ02").Value = Rs11.Fields("PRDQ02").Value
                Rs1.Fields("PRDQ03").Value = Rs11.Fields("PRDQ03").Value : Rs1.Fields("PRDQ04").Value = Rs11.Fields("PRDQ04").Value
                Rs1.Fields("PRDQ05").Value = Rs11.Fields("PRDQ05").Value
                Rs1.Fields("MOREQ1").Value = Rs11.Fields("MOREQ1").Value : Rs1.Fields("MOREQ2").Value = Rs11.Fields("MOREQ2").Value
                Rs1.Fields("MOREQ3").Value = Rs11.Fields("MOREQ3").Value : Rs1.Fields("MOREQ4").Value = Rs11.Fields("MOREQ4").Value
                Rs1.Fields("MOREQ5").Value = Rs11.Fields("MOREQ0").Value : Rs1.Fields("USEDQ").Value = Rs11.Fields("USEDQ").Value
                Rs1.Fields("SCRAP").Value = Rs11.Fields("SCRAP").Value : Rs1.Fields("LESSODRQ").Value = Rs11.Fields("LESSODRQ").Value
                ' Rs1 is saved before the Rs11 row is flagged, so a row is marked only after its
                ' target has been written.
                Rs1.Update()
                Rs11.Fields("CHO2").Value = "*" : Rs11.Update()
            End If
            ' MoveNext runs whether or not Seek found a match.
            Rs1.MoveNext()
        Loop
        ' Rs11 is still positioned by the last Seek, so this block works on the row matching the
        ' last Rs1 material, or exits if that seek missed.
        If Rs11.EOF = True Then Exit Sub
        Dim B As Double
        ' B follows the same choice as inside the loop and falls back to 0 when neither quantity
        ' is positive.
        If CDbl(Format(Rs11.Fields("MRPCLOSEBEODRQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Then
            B = Format(Rs11.Fields("MRPCLOSEBEODRQ").Value, "####0.####")
        ElseIf CDbl(Format(Rs11.Fields("MRPCLOSEPACQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Then
            B = Format(Rs11.Fields("MRPCLOSEPACQ").Value, "####0.####")
        Else
            B = 0
        End If
        ' Each total adds the five slots of one group after rounding each slot to four decimals.
        ' For example, BQ01 to BQ05 of 1.5, 2, 0, 0 and 0.25 give BQ = 3.75.
        Dim BQ As Double = CDbl(Format(Rs11.Fields("BQ01").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BQ02").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BQ03").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BQ04").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BQ05").Value, "####0.####"))
        Dim PD As Double = CDbl(Format(Rs11.Fields("PRDQ01").Value, "####0.####")) + CDbl(Format(Rs11.Fields("PRDQ02").Value, "####0.####")) + CDbl(Format(Rs11.Fields("PRDQ03").Value, "####0.####")) + CDbl(Format(Rs11.Fields("PRDQ04").Value, "####0.####")) + CDbl(Format(Rs11.Fields("PRDQ05").Value, "####0.####"))
        Dim RT As Double = CDbl(Format(Rs11.Fields("RTNQ01").Value, "####0.####")) + CDbl(Format(Rs11.Fields("RTNQ02").Value, "####0.####")) + CDbl(Format(Rs11.Fields("RTNQ03").Value, "####0.####")) + CDbl(Format(Rs11.Fields("RTNQ04").Value, "####0.####")) + CDbl(Format(Rs11.Fields("RTNQ05").Value, "####0.####"))
        Dim BD As Double = CDbl(Format(Rs11.Fields("BADQ01").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BADQ02").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BADQ03").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BADQ04").Value, "####0.####")) + CDbl(Format(Rs11.Fields("BADQ05").Value, "####0.####"))
        Dim MOR As Double = CDbl(Format(Rs11.Fields("MOREQ1").Value, "####0.####")) + CDbl(Format(Rs11.Fields("MOREQ2").Value, "####0.####")) + CDbl(Format(Rs11.Fields("MOREQ3").Value, "####0.####")) + CDbl(Format(Rs11.Fields("MOREQ4").Value, "####0.####")) + CDbl(Format(Rs11.Fields("MOREQ5").Value, "####0.####"))
        ' Format returns a string, which is converted implicitly to Double after the four-decimal
        ' rounding.
        Dim A As Double = Format(Rs11.Fields("USEDQ").Value, "####0.####")
        Dim SC As Double = Format(Rs11.Fields("SCRAP").Value, "####0.####")
        Dim C As Double = Format(Rs11.Fields("LESSODRQ").Value, "####0.####")
    End Sub
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        ' In ODQTRCD mode, TxtNbr(0) is filled only when Para2 is ODQTRCD or MRPRCD, but
        ' LodQtRcdSeek is called either way.
        If TxtR1Show = "ODQTRCD" Then
            If Para2 = "ODQTRCD" Then TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Para2 = "MRPRCD" Then TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            Call LodQtRcdSeek()
        ElseIf TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            TxtShowItem.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            Call LodQtItemSeek()
        End If
        ' This check stands apart from the If above. These three modes read column 1 instead of
        ' column 0 and call no seek routine.
        If TxtR1Show = "MATODR" Or TxtR1Show = "PLODR" Or TxtR1Show = "PMODR" Then
            TxtNbr(0).Text = DGd1(1, DGd1.CurrentRow.Index).Value
            Exit Sub
        End If
    End Sub
End Class
