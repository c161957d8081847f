' Reverses the stock postings an order made, walking its item rows in Rs1, finding each row's
' material record in Rs4 by MATNBR and undoing every quantity the row had posted before zeroing
' those row fields. A first pass over Rs1 only scans for scrap or less-order quantities so the
' user can be warned that those postings will be undone and must be repeated. The second pass,
' ordered by the ITMREC index, does all the writes, each material change saved with Rs4.Update
' before the row's fields are cleared with Rs1.Update. It relies on Rs1 and Rs4 already being
' open, and it leaves MfaBom.MATN, MfaBom.MPRN and MlowNbr holding the last row's values.
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Sub DoNoMrpMatodrReturnToMatlist()
        Dim MRPCLOSEBEODRQn, BQTYn, PRDQTYn, RTNQTYn, BADQTYn, MOREQn, USEDQn, SCRAPn, LESSODRn As Double
        Dim WSCRAPY, WLESSODR As String
        ' Both flags start at "N" and become "Y" if any row has a positive LESSODRQ or SCRAP; they
        ' only decide whether the warning below is shown.
        WSCRAPY = "N"
        WLESSODR = "N"
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Every quantity here goes through Format "####0.####" and back to a number, so
            ' comparisons and arithmetic use values rounded to four decimals; for example 1.23456
            ' becomes 1.2346.
            If CDbl(VB.Format(Rs1.Fields("LESSODRQ").Value, "####0.####")) > CDbl(VB.Format(0, "####0.####")) Then WLESSODR = "Y"
            If CDbl(VB.Format(Rs1.Fields("SCRAP").Value, "####0.####")) > CDbl(VB.Format(0, "####0.####")) Then WSCRAPY = "Y"
            Rs1.MoveNext()
        Loop
        If WSCRAPY = "Y" Or WLESSODR = "Y" Then
            ' The warning says scrap and less-order postings will be undone and must be redone;
            ' the routine continues whatever the user answers.
            MsgBox("此張訂單有 [銷廢料] 或 [銷在途] 的項目 !! 重做時會還原 !! 銷廢料或銷在途的動作要再重做一次, 請注意 !!")
        End If
        ' Requery refreshes and repositions Rs1 after the scan, and the ITMREC index sets the
        ' order in which the rows are reversed.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' These shared values are overwritten on each row, so after the loop they hold the
            ' last row's material and LOWNBR.
            MfaBom.MATN = Rs1.Fields("MATNBR").Value
            MfaBom.MPRN = Rs1.Fields("MATNBR").Value
            MlowNbr = Rs1.Fields("LOWNBR").Value
            ' The close quantity comes from MRPCLOSEBEODRQ when positive, otherwise from
            ' MRPCLOSEPACQ when positive, otherwise zero; with 0 and 3.5 it is 3.5, and both
            ' fields are cleared once it has been taken off ODRQ.
            If CDbl(VB.Format(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####")) > CDbl(VB.Format(0, "####0.####")) Then
                MRPCLOSEBEODRQn = VB.Format(Rs1.Fields("MRPCLOSEBEODRQ").Value, "####0.####")
            Else
                If CDbl(VB.Format(Rs1.Fields("MRPCLOSEPACQ").Value, "####0.####")) > CDbl(VB.Format(0, "####0.####")) Then
                    MRPCLOSEBEODRQn = VB.Format(Rs1.Fields("MRPCLOSEPACQ").Value, "####0.####")
                Else
                    MRPCLOSEBEODRQn = 0
                End If
            End If
            ' Each total adds the five slot fields of one kind; BQ01 to BQ05 of 2, 0, 1.5, 0, 0
            ' give 3.5.
            BQTYn = CDbl(VB.Format(Rs1.Fields("BQ01").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BQ02").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BQ03").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BQ04").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BQ05").Value, "####0.####"))
            PRDQTYn = CDbl(VB.Format(Rs1.Fields("PRDQ01").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("PRDQ02").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("PRDQ03").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("PRDQ04").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("PRDQ05").Value, "####0.####"))
            RTNQTYn = CDbl(VB.Format(Rs1.Fields("RTNQ01").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("RTNQ02").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("RTNQ03").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("RTNQ04").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("RTNQ05").Value, "####0.####"))
            BADQTYn = CDbl(VB.Format(Rs1.Fields("BADQ01").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BADQ02").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BADQ03").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BADQ04").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("BADQ05").Value, "####0.####"))
            MOREQn = CDbl(VB.Format(Rs1.Fields("MOREQ1").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("MOREQ2").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("MOREQ3").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("MOREQ4").Value, "####0.####")) + CDbl(VB.Format(Rs1.Fields("MOREQ5").Value, "####0.####"))
            USEDQn = VB.Format(Rs1.Fields("USEDQ").Value, "####0.####")
            SCRAPn = VB.Format(Rs1.Fields("SCRAP").Value, "####0.####")
            LESSODRn = VB.Format(Rs1.Fields("LESSODRQ").Value, "####0.####")
            ' Rs4 is requeried and given the MATNBR index before every Seek, because Seek looks
            ' the material up through the current index.
            Rs4.Requery()
            Rs4.Index = "MATNBR"
            Rs4.Seek(MfaBom.MATN, SeekEnum.adSeekFirstEQ)
            ' If the material is not found, no stock changes and the row's quantity fields keep
            ' their values, though the MAMK step below still runs.
            If Not Rs4.EOF Then
                ' Each block reverses one kind of posting and then zeroes its row fields, so a
                ' zero or negative total skips the block and a later run finds nothing left to
                ' reverse for fields already cleared.
                If MRPCLOSEBEODRQn > 0 Then
                    Rs4.Fields("ODRQ").Value = VB.Format(Rs4.Fields("ODRQ").Value, "####0.####") - VB.Format(MRPCLOSEBEODRQn, "####0.####")
                    Rs4.Update()
                    Rs1.Fields("MRPCLOSEBEODRQ").Value = 0
                    Rs1.Fields("MRPCLOSEPACQ").Value = 0
                    Rs1.Update()
                End If
                ' Issued quantity goes back from stock to open order: with 3.5, STKQ drops by 3.5
                ' and ODRQ rises by 3.5.
                If BQTYn > 0 Then
                    Rs4.Fields("STKQ").Value = VB.Format(Rs4.Fields("STKQ").Value, "####0.####") - VB.Format(BQTYn, "####0.####")
                    Rs4.Fields("ODRQ").Value = CDbl(VB.Format(Rs4.Fields("ODRQ").Value, "####0.####")) + CDbl(VB.Format(BQTYn, "####0.####"))
                    Rs4.Update()
                    Rs1.Fields("BQ01").Value = 0
                    Rs1.Fields("BQ02").Value = 0
                    Rs1.Fields("BQ03").Value = 0
                    Rs1.Fields("BQ04").Value = 0
                    Rs1.Fields("BQ05").Value = 0
                    Rs1.Update()
                End If
                ' Return and bad quantities are added back to STKQ and taken off the material's
                ' own RTNQ and BADQ totals.
                If RTNQTYn > 0 Then
                    Rs4.Fields("RTNQ").Value = VB.Format(Rs4.Fields("RTNQ").Value, "####0.####") - VB.Format(RTNQTYn, "####0.####")
                    Rs4.Fields("STKQ").Value = CDbl(VB.Format(Rs4.Fields("STKQ").Value, "####0.####")) + CDbl(VB.Format(RTNQTYn, "####0.####"))
                    Rs4.Update()
                    Rs1.Fields("RTNQ01").Value = 0
                    Rs1.Fields("RTNQ02").Value = 0
                    Rs1.Fields("RTNQ03").Value = 0
                    Rs1.Fields("RTNQ04").Value = 0
                    Rs1.Fields("RTNQ05").Value = 0
                    Rs1.Update()
                End If
                If BADQTYn > 0 Then
                    Rs4.Fields("BADQ").Value = VB.Format(Rs4.Fields("BADQ").Value, "####0.####") - VB.Format(BADQTYn, "####0.####")
                    Rs4.Fields("STKQ").Value = CDbl(VB.Format(Rs4.Fields("STKQ").Value, "####0.####")) + CDbl(VB.Format(BADQTYn, "####0.####"))
                    Rs4.Update()
                    Rs1.Fields("BADQ01").Value = 0
                    Rs1.Fields("BADQ02").Value = 0
                    Rs1.Fields("BADQ03").Value = 0
                    Rs1.Fields("BADQ04").Value = 0
                    Rs1.Fields("BADQ05").Value = 0
                    Rs1.Update()
                End If
                ' The MOREQ total is removed from both the material's MOREQ and STKQ.
                If MOREQn > 0 Then
                    Rs4.Fields("MOREQ").Value = VB.Format(Rs4.Fields("MOREQ").Value, "####0.####") - VB.Format(MOREQn, "####0.####")
                    Rs4.Fields("STKQ").Value = VB.Format(Rs4.Fields("STKQ").Value, "####0.####") - VB.Format(MOREQn, "####0.####")
                    Rs4.Update()
                    Rs1.Fields("MOREQ1").Value = 0
                    Rs1.Fields("MOREQ2").Value = 0
                    Rs1.Fields("MOREQ3").Value = 0
                    Rs1.Fields("MOREQ4").Value = 0
                    Rs1.Fields("MOREQ5").Value = 0
                    Rs1.Update()
                End If
                ' Used and produced quantities are only added back to STKQ; no other material
                ' total changes for them.
                If USEDQn > 0 Then
                    Rs4.Fields("STKQ").Value = CDbl(VB.Format(Rs4.Fields("STKQ").Value, "####0.####")) + CDbl(VB.Format(USEDQn, "####0.####"))
                    Rs4.Update()
                    Rs1.Fields("USEDQ").Value = 0
                    Rs1.Update()
                End If
                If PRDQTYn > 0 Then
                    Rs4.Fields("STKQ").Value = CDbl(VB.Format(Rs4.Fields("STKQ").Value, "####0.####")) + CDbl(VB.Format(PRDQTYn, "####0.####"))
                    Rs4.Update()
                    Rs1.Fields("PRDQ01").Value = 0
                    Rs1.Fields("PRDQ02").Value = 0
                    Rs1.Fields("PRDQ03").Value = 0
                    Rs1.Fields("PRDQ04").Value = 0
                    Rs1.Fields("PRDQ05").Value = 0
                    Rs1.Update()
                End If
                ' Scrap returns to stock and is taken off the material's SCRAP total; this and the
                ' less-order block are the postings the earlier warning covers.
                If SCRAPn > 0 Then
                    Rs4.Fields("STKQ").Value = CDbl(VB.Format(Rs4.Fields("STKQ").Value, "####0.####")) + CDbl(VB.Format(SCRAPn, "####0.####"))
                    Rs4.Fields("SCRAP").Value = VB.Format(Rs4.Fields("SCRAP").Value, "####0.####") - VB.Format(SCRAPn, "####0.####")
                    Rs4.Update()
                    Rs1.Fields("SCRAP").Value = 0
                    Rs1.Update()
                End If
                ' The less-order quantity goes back onto ODRQ and is taken off the material's
                ' LESSODRQ.
                If LESSODRn > 0 Then
                    Rs4.Fields("ODRQ").Value = CDbl(VB.Format(Rs4.Fields("ODRQ").Value, "####0.####")) + CDbl(VB.Format(LESSODRn, "####0.####"))
                    Rs4.Fields("LESSODRQ").Value = VB.Format(Rs4.Fields("LESSODRQ").Value, "####0.####") - VB.Format(LESSODRn, "####0.####")
                    Rs4.Update()
                    Rs1.Fields("LESSODRQ").Value = 0
                    Rs1.Update()
                End If
            End If

            ' For rows marked MAMK "Y", BEODRQ is reset to BEODRQ1ST, whether or not the material
            ' was found; Trim lets padded values match.
            If Trim(Rs1.Fields("MAMK").Value) = "Y" Then
                Rs1.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ1ST").Value
                Rs1.Update()
            End If
            Rs1.MoveNext()
        Loop
        If Para <> "CANCEL" Then
        End If
    End Sub

End Class
