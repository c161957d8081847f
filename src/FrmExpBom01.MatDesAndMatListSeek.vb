' Fills the form's Text1 text-box array from two ADODB recordsets by seeking on a key typed into
' the form. MatListB4Seek looks up the code in Text1(0) in Rs4 and copies unit, part, cost, size,
' description and supplier columns into Text1(2) through Text1(60). MatDesCodeSeek uses the
' description code in Text1(7) to seek Rs3 and refills only the 22 description boxes. Text1(7) is
' the link between them: MatListB4Seek writes DESCODE there, and MatDesCodeSeek reads it as its
' search key.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Refreshes only Text1(8)..Text1(29); every other box is left as it was.
    ''' </summary>
    Sub MatDesCodeSeek()
        '(新) TABLE ITEM DESCRPTION
        Rs3.Seek(Trim(Text1(7).Text), ADODB.SeekEnum.adSeekFirstEQ) '設定由 NewDesCode 開始 
        ' A failed adSeekFirstEQ leaves the cursor at EOF. In that case nothing is written, and
        ' the boxes keep their earlier text.
        If Rs3.EOF = False Then '找到資料
            '品名敘述
            Text1(8).Text = Trim(Rs3.Fields("MATNME01").Value)
            Text1(9).Text = Trim(Rs3.Fields("MATNME02").Value)
            Text1(10).Text = Trim(Rs3.Fields("MATNME03").Value)
            Text1(11).Text = Trim(Rs3.Fields("MATNME04").Value)
            Text1(12).Text = Trim(Rs3.Fields("MATNME05").Value)
            Text1(13).Text = Trim(Rs3.Fields("MATNME06").Value)
            Text1(14).Text = Trim(Rs3.Fields("MATNME07").Value)
            Text1(15).Text = Trim(Rs3.Fields("MATNME08").Value)
            Text1(16).Text = Trim(Rs3.Fields("MATNME09").Value)
            Text1(17).Text = Trim(Rs3.Fields("MATNME10").Value)
            Text1(18).Text = Trim(Rs3.Fields("MATNME11").Value)
            Text1(19).Text = Trim(Rs3.Fields("MATNME12").Value)
            Text1(20).Text = Trim(Rs3.Fields("MATNME13").Value)
            Text1(21).Text = Trim(Rs3.Fields("MATNME14").Value)
            Text1(22).Text = Trim(Rs3.Fields("MATNME15").Value)
            Text1(23).Text = Trim(Rs3.Fields("MATNME16").Value)
            Text1(24).Text = Trim(Rs3.Fields("MATNME17").Value)
            Text1(25).Text = Trim(Rs3.Fields("MATNME18").Value)
            Text1(26).Text = Trim(Rs3.Fields("MATNME19").Value)
            Text1(27).Text = Trim(Rs3.Fields("MATNME20").Value)
            Text1(28).Text = Trim(Rs3.Fields("MATNME21").Value)
            Text1(29).Text = Trim(Rs3.Fields("MATNME22").Value)
        End If

    End Sub


    ''' <summary>
    ''' Uses the code in Text1(0) as the key and fills boxes 2 through 60. Text1(0) and Text1(1) are
    ''' not written.
    ''' </summary>
    Sub MatListB4Seek()
        '使用品號讀取相關資料
        '修正舊品號救料不正常的現象
        Rs4.Requery()
        ' The index is set after Requery and before Seek, because Seek matches its key against the
        ' current index.
        Rs4.Index = "MATNBR"
        ' Only the first record whose MATNBR equals the trimmed Text1(0) is loaded.
        Rs4.Seek(Trim(Text1(0).Text), ADODB.SeekEnum.adSeekFirstEQ) '與 RS1 關聯

        ' When no record matches, the method exits without touching the form, so earlier values
        ' stay on screen.
        If Rs4.EOF = False Then
            Text1(2).Text = Trim(Rs4.Fields("PUNIT").Value) '庫存單位
            Text1(3).Text = Trim(Rs4.Fields("PH").Value) '採購件號
            Text1(4).Text = Trim(Rs4.Fields("SFCTY").Value) '製造廠商
            ' Numeric columns such as this one are assigned without Trim. Their values are
            ' converted to text implicitly.
            Text1(5).Text = Rs4.Fields("SCST").Value '標準成本
            Text1(6).Text = Trim(Rs4.Fields("SFN").Value) '圖號
            ' This value becomes the search key that MatDesCodeSeek reads from Text1(7).
            Text1(7).Text = Trim(Rs4.Fields("DESCODE").Value) '品名代號
            '品名敘述
            Text1(8).Text = Trim(Rs4.Fields("MATNME01").Value)
            Text1(9).Text = Trim(Rs4.Fields("MATNME02").Value)
            Text1(10).Text = Trim(Rs4.Fields("MATNME03").Value)
            Text1(11).Text = Trim(Rs4.Fields("MATNME04").Value)
            Text1(12).Text = Trim(Rs4.Fields("MATNME05").Value)
            Text1(13).Text = Trim(Rs4.Fields("MATNME06").Value)
            Text1(14).Text = Trim(Rs4.Fields("MATNME07").Value)
            Text1(15).Text = Trim(Rs4.Fields("MATNME08").Value)
            Text1(16).Text = Trim(Rs4.Fields("MATNME09").Value)
            Text1(17).Text = Trim(Rs4.Fields("MATNME10").Value)
            Text1(18).Text = Trim(Rs4.Fields("MATNME11").Value)
            Text1(19).Text = Trim(Rs4.Fields("MATNME12").Value)
            Text1(20).Text = Trim(Rs4.Fields("MATNME13").Value)
            Text1(21).Text = Trim(Rs4.Fields("MATNME14").Value)
            Text1(22).Text = Trim(Rs4.Fields("MATNME15").Value)
            Text1(23).Text = Trim(Rs4.Fields("MATNME16").Value)
            Text1(24).Text = Trim(Rs4.Fields("MATNME17").Value)
            Text1(25).Text = Trim(Rs4.Fields("MATNME18").Value)
            Text1(26).Text = Trim(Rs4.Fields("MATNME19").Value)
            Text1(27).Text = Trim(Rs4.Fields("MATNME20").Value)
            Text1(28).Text = Trim(Rs4.Fields("MATNME21").Value)
            Text1(29).Text = Trim(Rs4.Fields("MATNME22").Value)

            ' Boxes 30–35 hold three material dimensions followed by three metric dimensions, in
            ' length, width, height order.
            Text1(30).Text = Rs4.Fields("MLEN").Value '材料長
            Text1(31).Text = Rs4.Fields("MWID").Value '材料寬
            Text1(32).Text = Rs4.Fields("MHIG").Value '材料高
            Text1(33).Text = Rs4.Fields("GLEN").Value '公制長
            Text1(34).Text = Rs4.Fields("GWID").Value '公制寬
            Text1(35).Text = Rs4.Fields("GHIG").Value '公制高
            Text1(36).Text = Rs4.Fields("MANW").Value '(材料單重(KG) )比重
            Text1(37).Text = Rs4.Fields("MAGW").Value '單位面積重量
            Text1(38).Text = Trim(Rs4.Fields("CACTYPE").Value)   '原幣代號
            Text1(39).Text = Trim(Rs4.Fields("CODE1TO3").Value)      '單價代號
            Text1(40).Text = Trim(Rs4.Fields("MATCODE").Value)          '料別
            ' Boxes 41–60 hold five supplier groups of four boxes each: FCTYn, INSPn, COSTn, then
            ' the next F?NBR field. Group n starts at box 41+4×(n−1). For example, group 3 uses
            ' boxes 49, 50, 51 and 52.
            Text1(41).Text = Trim(Rs4.Fields("FCTY1").Value)         '廠商
            Text1(42).Text = Trim(Rs4.Fields("INSP1").Value)         '地區
            Text1(43).Text = Rs4.Fields("COST1").Value         '金額
            Text1(44).Text = Trim(Rs4.Fields("FANBR").Value)
            Text1(45).Text = Trim(Rs4.Fields("FCTY2").Value)
            Text1(46).Text = Trim(Rs4.Fields("INSP2").Value)
            Text1(47).Text = Rs4.Fields("COST2").Value
            Text1(48).Text = Trim(Rs4.Fields("FBNBR").Value)
            Text1(49).Text = Trim(Rs4.Fields("FCTY3").Value)
            Text1(50).Text = Trim(Rs4.Fields("INSP3").Value)
            Text1(51).Text = Rs4.Fields("COST3").Value
            Text1(52).Text = Trim(Rs4.Fields("FCNBR").Value)
            Text1(53).Text = Trim(Rs4.Fields("FCTY4").Value)
            Text1(54).Text = Trim(Rs4.Fields("INSP4").Value)
            Text1(55).Text = Rs4.Fields("COST4").Value
            Text1(56).Text = Trim(Rs4.Fields("FDNBR").Value)
            Text1(57).Text = Trim(Rs4.Fields("FCTY5").Value)
            Text1(58).Text = Trim(Rs4.Fields("INSP5").Value)
            Text1(59).Text = Rs4.Fields("COST5").Value
            Text1(60).Text = Trim(Rs4.Fields("FENBR").Value)
        End If
    End Sub
    '--------- 儲存資料 -----------
    Sub MatDesSaveItem()
        '(新) TABLE ITEM DESCRPTION
        MsgBox("NOT FIT !!")
        ' After the message box is closed, the form is reset through FormRenew.
        Call FormRenew()

    End Sub

    Sub MatDesItemShow()


    End Sub

End Class
