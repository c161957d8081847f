' Shows one quote-history record at a time. The method hides other controls and lays out four
' buttons and a row of eleven header boxes. It then positions the recordset RsQtst at the saved
' page start and copies that record's fields into the TextC1 boxes. The page start and end markers
' (index key plus ITMREC) live in shared fields, so a later call returns to the same record.
' BeginShow "Y" restarts from the first record.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form
    Public Sub LQtStatuItemShow()
        ControlHide()
        TxtR1Show = "QTSTATU"
        For I = 0 To 3
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 0
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 2400
            Cmd1(I).Height = ScrRate * 400
            Cmd1(I).Width = ScrRate2 * 2400
        Next I
        Cmd1(0).Text = "上一頁 PageUp"
        Cmd1(1).Text = "下一頁 PageDown"
        Cmd1(2).Text = "回報價畫面"
        Cmd1(3).Text = "排序[" + NowIndex + "]"
        TextC0(0).Text = "本公司編號"
        TextC0(1).Text = "原廠編號"
        TextC0(2).Text = "報單號"
        TextC0(3).Text = "筆號"
        TextC0(4).Text = "下單日"
        TextC0(5).Text = "數量"
        TextC0(6).Text = "單價"
        TextC0(7).Text = "客戶"
        TextC0(8).Text = "簡名"
        TextC0(9).Text = "國家"
        TextC0(10).Text = "品名"
        For I = 0 To 10
            TextC0(I).Visible = True
            TextC0(I).BorderStyle = BorderStyle.FixedSingle
            TextC0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
            TextC0(I).Top = ScrRate * 400 + ScrRate * 280 * 0
            If I > 0 Then
                ' Each header box is chained to the right edge of the one before it, so column
                ' positions follow whatever widths the boxes already have; box 0 keeps its own
                ' Left.
                TextC0(I).Left = TextC0(I - 1).Left + TextC0(I - 1).Width
            End If
            TextC0(I).Height = ScrRate * 280
        Next I

        ' CC starts at 1 and is set to 16 below when the shown record is the last one.
        CC = 1
        ' On a first show, the page start is taken from the first record and BeginShow is cleared,
        ' so later calls resume from the saved key instead.
        If BeginShow = "Y" Then
            RsQtst.MoveFirst()
            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Several records can share one index key, so after Seek the loop walks forward to the
            ' record whose ITMREC matches the saved one.
            RsQtst.Seek(StatuPageBeginItem)
            If RsQtst.EOF = False Then
                If RsQtst.Fields("ITMREC").Value <> StatuBeginRecNo Then
                    YBY = True
                    Do While YBY
                        If RsQtst.Fields("ITMREC").Value = StatuBeginRecNo And RsQtst.Fields(IndexField).Value = StatuPageBeginItem Then
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        End If
                        ' If the key group ends without a match, the loop stops on the record
                        ' where the key changes.
                        If RsQtst.Fields(IndexField).Value <> StatuPageBeginItem Then
                            YBY = False
                            Exit Do
                        End If
                        RsQtst.MoveNext()
                        ' Running past the end falls back to the first record with the saved key.
                        If RsQtst.EOF = True Then
                            RsQtst.Seek(StatuPageBeginItem)
                            YBY = False
                            Exit Do
                        End If
                    Loop
                End If
            Else
                ' When the saved key is no longer found, the page restarts at the first record and
                ' the start markers are reset.
                RsQtst.MoveFirst()
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
            End If
        End If
        TextC1(0).Text = RsQtst.Fields("OURNB2").Value
        TextC1(2).Text = RsQtst.Fields("PINUMBER").Value
        TextC1(3).Text = RsQtst.Fields("ORCN").Value
        TextC1(4).Text = RsQtst.Fields("NODRDTE").Value
        TextC1(5).Text = RsQtst.Fields("QTY").Value
        ' The price box shows the trimmed PSTA value joined directly to UP.
        TextC1(6).Text = Trim$(RsQtst.Fields("PSTA").Value) & RsQtst.Fields("UP").Value
        TextC1(7).Text = RsQtst.Fields("CSTM").Value
        TextC1(8).Text = RsQtst.Fields("CSTMSNME").Value
        TextC1(9).Text = RsQtst.Fields("COUNTRY").Value
        TextC1(10).Text = RsQtst.Fields("DES1").Value
        TextC1(12).Text = RsQtst.Fields("OURNBR").Value
        TextC1(11).Text = RsQtst.Fields("PINBR").Value
        TextC1(1).Text = RsQtst.Fields("NBR").Value
        TextC1(13).Text = RsQtst.Fields("FCTYNBR").Value
        ' The record after the shown one becomes the page end. At EOF, the cursor steps back so
        ' the end is the shown record, then moves forward again to EOF.
        RsQtst.MoveNext()
        If RsQtst.EOF = True Then
            RsQtst.MovePrevious()
            StatuPageEndItem = RsQtst.Fields(IndexField).Value
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
            RsQtst.MoveNext()
            CC = 16
        Else
            StatuPageEndItem = RsQtst.Fields(IndexField).Value
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
        End If
        Label1(2).Visible = True
        Label1(2).Top = ScrRate * 6800
        Label1(2).Left = ScrRate2 * 0
        Label1(2).Height = ScrRate * 300
        Label1(2).Width = ScrRate2 * 5500
        Label1(2).Text = "歷史記錄已調出如上, 你可於右邊的報價欄更改價錢 ! "
        Text1(2).Visible = True
        Text1(2).Top = Label1(2).Top
        Text1(2).Left = Label1(2).Left + Label1(2).Width
        Text1(2).Height = Label1(2).Height
        Text1(2).Width = ScrRate2 * 1100
        ' The price entry beside the label takes at most 10 characters and receives focus, so the
        ' user can type a new price at once.
        Text1(2).MaxLength = 10
        Text1(2).Focus()
    End Sub
End Class
