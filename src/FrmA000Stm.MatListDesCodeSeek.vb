' Looks up the code typed in Text1(7) in the Rs2 recordset and, when a matching record exists,
' fills Text1(8) through Text1(29) with its twenty-two trimmed MATNME fields.
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    Public Sub MatListDesCodeSeek()
        ' Seek matches against the recordset's current index and leaves Rs2 at EOF when no key
        ' equals the trimmed code.
        Rs2.Seek(Trim(Text1(7).Text), ADODB.SeekEnum.adSeekFirstEQ)
        ' When nothing matches, no box is cleared, so they keep whatever they showed before.
        If Rs2.EOF = False Then
            ' Field MATNMEnn lands in Text1(nn + 7), so MATNME01 goes to Text1(8).
            Text1(8).Text = Trim(Rs2.Fields("MATNME01").Value)
            Text1(9).Text = Trim(Rs2.Fields("MATNME02").Value)
            Text1(10).Text = Trim(Rs2.Fields("MATNME03").Value)
            Text1(11).Text = Trim(Rs2.Fields("MATNME04").Value)
            Text1(12).Text = Trim(Rs2.Fields("MATNME05").Value)
            Text1(13).Text = Trim(Rs2.Fields("MATNME06").Value)
            Text1(14).Text = Trim(Rs2.Fields("MATNME07").Value)
            Text1(15).Text = Trim(Rs2.Fields("MATNME08").Value)
            Text1(16).Text = Trim(Rs2.Fields("MATNME09").Value)
            Text1(17).Text = Trim(Rs2.Fields("MATNME10").Value)
            Text1(18).Text = Trim(Rs2.Fields("MATNME11").Value)
            Text1(19).Text = Trim(Rs2.Fields("MATNME12").Value)
            Text1(20).Text = Trim(Rs2.Fields("MATNME13").Value)
            Text1(21).Text = Trim(Rs2.Fields("MATNME14").Value)
            Text1(22).Text = Trim(Rs2.Fields("MATNME15").Value)
            Text1(23).Text = Trim(Rs2.Fields("MATNME16").Value)
            Text1(24).Text = Trim(Rs2.Fields("MATNME17").Value)
            Text1(25).Text = Trim(Rs2.Fields("MATNME18").Value)
            Text1(26).Text = Trim(Rs2.Fields("MATNME19").Value)
            Text1(27).Text = Trim(Rs2.Fields("MATNME20").Value)
            Text1(28).Text = Trim(Rs2.Fields("MATNME21").Value)
            ' MATNME22 is the last field, ending the run at Text1(29).
            Text1(29).Text = Trim(Rs2.Fields("MATNME22").Value)
        End If
    End Sub
End Class
