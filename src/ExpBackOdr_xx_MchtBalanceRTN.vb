' Clears shipped quantities in Rs3 for the current packing number and recomputes each record's
' total. Rs3RodrBqtyToZero walks every Rs3 record. It calls ChkPknoInPi for each record, which
' runs ChkPknoInPi1TO3 and then ChkPknoInPi4TO15. It then zeroes each BQ slot whose paired PK slot
' matches ExpTableStru.PKNO and rewrites TSHQTY. Rs3 and ExpTableStru are state shared with the
' rest of the class.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    Sub Rs3LodrBqtyToZero() 'Rs3給回Rs2調XLS,Rs3[OD00,SR00]=0
        ' Rewinding first makes the scan cover the whole recordset, wherever earlier code left the
        ' cursor.
        Rs3.MoveFirst()   'ADDED=2006/07/22
        While Rs3.EOF = False
            ' The caption shows the current PINO and PKNO as progress text while the loop runs.
            Me.Text = " *********  檢查 " & ExpTableStru.PINO & "  在  " & ExpTableStru.PKNO & " 中的數量 ************"
            ' This is called for every record before the match test, so the test uses
            ' ExpTableStru.PKNO as it stands after this call.
            ChkPknoInPi()
            ' Both sides are trimmed so that padding spaces do not block a match. Records with no
            ' matching slot skip both Update calls and are left unchanged.
            If Trim(Rs3.Fields("PK01").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK02").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK03").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK04").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK05").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK06").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK07").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK08").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK09").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK10").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK11").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK12").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK13").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK14").Value) = Trim(ExpTableStru.PKNO) Or
                        Trim(Rs3.Fields("PK15").Value) = Trim(ExpTableStru.PKNO) Then
                ' Each slot is tested on its own, so a record where PK03 and PK07 both equal PKNO
                ' has both BQ03 and BQ07 zeroed.
                If Trim(Rs3.Fields("PK01").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ01").Value = 0
                If Trim(Rs3.Fields("PK02").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ02").Value = 0
                If Trim(Rs3.Fields("PK03").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ03").Value = 0
                If Trim(Rs3.Fields("PK04").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ04").Value = 0
                If Trim(Rs3.Fields("PK05").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ05").Value = 0
                If Trim(Rs3.Fields("PK06").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ06").Value = 0
                If Trim(Rs3.Fields("PK07").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ07").Value = 0
                If Trim(Rs3.Fields("PK08").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ08").Value = 0
                If Trim(Rs3.Fields("PK09").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ09").Value = 0
                If Trim(Rs3.Fields("PK10").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ10").Value = 0
                If Trim(Rs3.Fields("PK11").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ11").Value = 0
                If Trim(Rs3.Fields("PK12").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ12").Value = 0
                If Trim(Rs3.Fields("PK13").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ13").Value = 0
                If Trim(Rs3.Fields("PK14").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ14").Value = 0
                If Trim(Rs3.Fields("PK15").Value) = Trim(ExpTableStru.PKNO) Then Rs3.Fields("BQ15").Value = 0
                ' The zeroed quantities are saved before the total is recomputed from them.
                Rs3.Update()
                ' The total is summed from all fifteen slots after zeroing. For example, if BQ01=5
                ' and BQ02=3 and PK02 matched, the other slots being 0, TSHQTY becomes 5.
                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value +
                                                Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value +
                                                Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value +
                                                Rs3.Fields("BQ10").Value + Rs3.Fields("BQ11").Value + Rs3.Fields("BQ12").Value +
                                                Rs3.Fields("BQ13").Value + Rs3.Fields("BQ14").Value + Rs3.Fields("BQ15").Value
                Rs3.Update()
            End If
            ' Without this step EOF never turns true and the loop never ends.
            Rs3.MoveNext()
        End While
    End Sub
    ''' <summary>
    ''' The two checks always run in this fixed order: slots 1 to 3 first, then 4 to 15.
    ''' </summary>
    Sub ChkPknoInPi()
        'GO TO FIND THE SAME PKNO TO OUTPUT
        ChkPknoInPi1TO3()
        ChkPknoInPi4TO15()
    End Sub
End Class
