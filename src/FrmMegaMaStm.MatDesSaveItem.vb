' Loads material name fields from one recordset into the form's text boxes and writes text box
' values back to another recordset keyed by a design code. MatListDesCodeSeek reads Rs2 for the
' code in Text1(7). MatDesSaveItem inserts or updates the Rs1 row for TxtNbr(0), then goes on to
' MatDesItemShow or MatDesCodeAdd depending on Para2.
Imports System.Threading.Thread
Imports PELNEREX.clsmega
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

#Region "  MatList "
    Sub MatListDesCodeSeek()
        ' Seeks the first index entry equal to the trimmed code; if nothing matches, the text
        ' boxes keep their previous contents.
        Rs2.Seek(Trim(Text1(7).Text), SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            ' Twenty-two name columns map in order onto Text1(8) through Text1(29).
            Text1(8).Text = Trim(Rs2("MATNME01").Value) '"MATNME01"
            Text1(9).Text = Trim(Rs2("MATNME02").Value) '"MATNME02"
            Text1(10).Text = Trim(Rs2("MATNME03").Value) '"MATNME03"
            Text1(11).Text = Trim(Rs2("MATNME04").Value) '"MATNME04"
            Text1(12).Text = Trim(Rs2("MATNME05").Value) '"MATNME05"
            Text1(13).Text = Trim(Rs2("MATNME06").Value) '"MATNME06"
            Text1(14).Text = Trim(Rs2("MATNME07").Value) '"MATNME07"
            Text1(15).Text = Trim(Rs2("MATNME08").Value) '"MATNME08"
            Text1(16).Text = Trim(Rs2("MATNME09").Value) '"MATNME09"
            Text1(17).Text = Trim(Rs2("MATNME10").Value) '"MATNME10"
            Text1(18).Text = Trim(Rs2("MATNME11").Value) '"MATNME11"
            Text1(19).Text = Trim(Rs2("MATNME12").Value) '"MATNME12"
            Text1(20).Text = Trim(Rs2("MATNME13").Value) '"MATNME13"
            Text1(21).Text = Trim(Rs2("MATNME14").Value) '"MATNME14"
            Text1(22).Text = Trim(Rs2("MATNME15").Value) '"MATNME15"
            Text1(23).Text = Trim(Rs2("MATNME16").Value) '"MATNME16"
            Text1(24).Text = Trim(Rs2("MATNME17").Value) '"MATNME17"
            Text1(25).Text = Trim(Rs2("MATNME18").Value) '"MATNME18"
            Text1(26).Text = Trim(Rs2("MATNME19").Value) '"MATNME19"
            Text1(27).Text = Trim(Rs2("MATNME20").Value) '"MATNME20"
            Text1(28).Text = Trim(Rs2("MATNME21").Value) '"MATNME21"
            Text1(29).Text = Trim(Rs2("MATNME22").Value) '"MATNME22"
        End If
    End Sub

    Sub MatDesSaveItem()
        ' If Seek finds no row, a new row is added with the code; otherwise the found row is
        ' overwritten in place.
        Rs1.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = True Then
            Rs1.AddNew()
            Rs1("DESCODE").Value = TxtNbr(0).Text
            ' The loop starts at 1, so field 0 is left alone; field i takes Text1(i - 1), so field
            ' 1 gets Text1(0) and field 22 gets Text1(21).
            For i As Integer = 1 To Rs1.Fields.Count - 1
                If i <= 22 Then
                    If i <= 9 Then
                        DD = "0" & Str(i)
                    Else
                        DD = Str(i)
                    End If
                    Rs1(i).Value = Text1(i - 1).Text
                Else
                    ' Fields past the 22nd have no form value and start empty on a new row.
                    Rs1(i).Value = ""
                End If
            Next
            Rs1.Update()
        Else
            For i As Integer = 1 To Rs1.Fields.Count - 1
                If i <= 22 Then
                    If i <= 9 Then
                        DD = "0" & Str(i)
                    Else
                        DD = Str(i)
                    End If
                    Rs1(i).Value = Text1(i - 1).Text
                Else
                    ' On an existing row, later fields keep their stored value; only nulls are
                    ' replaced with empty strings.
                    If IsDBNull(Rs1(i).Value) Then Rs1(i).Value = ""
                End If
            Next
            Rs1.Update()
        End If

        ' Para2 picks the follow-up step after saving; any other value ends here.
        If Para2 = "AM" Then MatDesItemShow()
        If Para2 = "AD" Then MatDesCodeAdd()
    End Sub

#End Region
#Region "  MatList  "

#End Region



#Region "  ItmPack  "

#End Region

End Class
