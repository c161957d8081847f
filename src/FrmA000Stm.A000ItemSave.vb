' Saves the item typed into the Text1 boxes to the ADODB recordset Rs1, then moves the list
' display to it. When CaseType takes the first branch, Para2 picks the mode. In "AD" mode the item
' is added, or updated in place if its NBR already exists, and every record sharing the entered
' OURNBR is then overwritten with the values of the first one Seek finds. In "AM" mode message
' boxes ask how to merge a changed OURNBR or NBR, the answers are left in GG and FF, and
' MegaA000ItemSave2 is called. Each Seek is preceded by Requery and an Index assignment, because
' Seek searches the current index. Other case types go straight to A000ItemSave2.
Imports ADODB
Partial Public Class FrmA000Stm
    Inherits Form

    ''' <summary>
    ''' Runs in three phases for the first CaseType branch: write or prompt according to Para2,
    ''' reposition the display for "AM", then call A000NbrAdd for "AD". The phases are separate If
    ''' blocks, so their order matters; for example, A000NbrAdd only runs after the record and its
    ''' OURNBR group have been written.
    ''' </summary>
    Public Sub A000ItemSave()
        If CaseType = "MEGA" Then
            ' Add mode first decides between updating and inserting by looking up the entered NBR
            ' in Text1(0).
            If Para2 = "AD" Then '新增模式, 但今天改為順序排列
                ' Requery refreshes Rs1 so rows written by earlier saves are searchable. Index
                ' must be set before Seek, because Seek searches only the active index and leaves
                ' Rs1 at EOF when no key matches.
                Rs1.Requery()
                Rs1.Index = "NBR"
                Rs1.Seek(Text1(0).Text)
                ' EOF after the NBR seek means the NBR is new, so a record is inserted. The OURNBR
                ' lookup below only decides which fields the new record receives.
                If Rs1.EOF Then '原廠編號並沒有重複
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(Text1(1).Text)
                    ' OURNBR already exists, so the new record gets only the descriptive, price
                    ' and cost fields. FCTYNBR, OURNB2, PRONBR, PUNIT, MEA through GW and PRODES3
                    ' to PRODES6 stay at their defaults here; the group loop after the save then
                    ' copies one shared set of values onto every record with this OURNBR.
                    If Not Rs1.EOF Then '本廠編號已重複了
                        Rs1.AddNew()
                        ' Gives every field from index 1 onward a non-Null default before real
                        ' values are assigned. Fields whose Type is 202 get an empty string and
                        ' all others get 0, so any column the form does not fill is stored blank
                        ' instead of Null.
                        For i = 1 To Rs1.Fields.Count - 1
                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        Next
                        Rs1.Fields("NBR").Value = Text1(0).Text '原廠型式
                        Rs1.Fields("OURNBR").Value = Text1(1).Text '本廠型式
                        Rs1.Fields("BRAND").Value = Text1(5).Text  '品牌
                        Rs1.Fields("MODELA").Value = Text1(6).Text  '型式1
                        Rs1.Fields("MODELB").Value = Text1(7).Text  '型式2
                        Rs1.Fields("YEA").Value = Text1(8).Text   ' 年份
                        Rs1.Fields("DES1").Value = Text1(9).Text     ' 中文品名.
                        Rs1.Fields("UNIT").Value = Text1(10).Text    ' 單位
                        Rs1.Fields("PROMDL").Value = Text1(11).Text    ' 產品型式
                        Rs1.Fields("PRODES").Value = Text1(12).Text    ' 中文名稱
                        ' Numeric boxes are written only when IsNumeric accepts the text. For
                        ' example, "12.5" is stored as 12.5, while "abc" or a blank box is stored
                        ' as 0, so CDbl never sees unparsable text.
                        If IsNumeric(Text1(19).Text) Then
                            Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text) '目前價錢
                        Else
                            Rs1.Fields("NOWPRC").Value = 0
                        End If
                        If IsNumeric(Text1(20).Text) Then
                            Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text) '上一個價錢
                        Else
                            Rs1.Fields("BPRC").Value = 0
                        End If
                        If IsNumeric(Text1(21).Text) Then
                            Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text) '前二個價錢
                        Else
                            Rs1.Fields("CPRC").Value = 0
                        End If
                        If IsNumeric(Text1(22).Text) Then
                            Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text) '前三個價錢
                        Else
                            Rs1.Fields("DPRC").Value = 0
                        End If
                        If IsNumeric(Text1(23).Text) Then
                            Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text) '前四個價錢
                        Else
                            Rs1.Fields("EPRC").Value = 0
                        End If
                        If IsNumeric(Text1(24).Text) Then
                            Rs1.Fields("CST").Value = CDbl(Text1(24).Text) '目前成本
                        Else
                            Rs1.Fields("CST").Value = 0
                        End If
                        If IsNumeric(Text1(25).Text) Then
                            Rs1.Fields("BCST").Value = CDbl(Text1(25).Text) '上一個成本
                        Else
                            Rs1.Fields("BCST").Value = 0
                        End If
                        If IsNumeric(Text1(26).Text) Then
                            Rs1.Fields("CCST").Value = CDbl(Text1(26).Text) '前二個成本
                        Else
                            Rs1.Fields("CCST").Value = 0
                        End If
                        If IsNumeric(Text1(27).Text) Then
                            Rs1.Fields("DCST").Value = CDbl(Text1(27).Text) '前三個成本
                        Else
                            Rs1.Fields("DCST").Value = 0
                        End If
                        If IsNumeric(Text1(28).Text) Then
                            Rs1.Fields("ECST").Value = CDbl(Text1(28).Text) '前四個成本
                        Else
                            Rs1.Fields("ECST").Value = 0
                        End If
                        Rs1.Fields("AORB").Value = Text1(29).Text  '自製外購
                        Rs1.Fields("MRP").Value = Text1(30).Text   ' 備註資料
                        If IsNumeric(Text1(31).Text) Then
                            Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text) '零售價錢
                        Else
                            Rs1.Fields("RPRC").Value = 0
                        End If
                        Rs1.Fields("PRODES2").Value = Text1(32).Text    ' 中文名稱二
                        Rs1.Update()
                    Else '本廠編號並沒有重複
                        ' OURNBR is new as well, so this record starts its own group and takes
                        ' every form field, including the production, measurement and extra-name
                        ' fields skipped in the branch above.
                        Rs1.AddNew()
                        For i = 1 To Rs1.Fields.Count - 1
                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        Next
                        Rs1.Fields("NBR").Value = Text1(0).Text '原廠型式
                        Rs1.Fields("OURNBR").Value = Text1(1).Text '本廠型式
                        Rs1.Fields("FCTYNBR").Value = Text1(2).Text
                        Rs1.Fields("OURNB2").Value = Text1(3).Text
                        Rs1.Fields("PRONBR").Value = Text1(4).Text
                        Rs1.Fields("BRAND").Value = Text1(5).Text  '品牌
                        Rs1.Fields("MODELA").Value = Text1(6).Text  '型式1
                        Rs1.Fields("MODELB").Value = Text1(7).Text  '型式2
                        Rs1.Fields("YEA").Value = Text1(8).Text   ' 年份
                        Rs1.Fields("DES1").Value = Text1(9).Text     ' 中文品名.
                        Rs1.Fields("UNIT").Value = Text1(10).Text    ' 單位
                        Rs1.Fields("PROMDL").Value = Text1(11).Text    ' 產品型式
                        Rs1.Fields("PRODES").Value = Text1(12).Text    ' 中文名稱
                        Rs1.Fields("PUNIT").Value = Text1(13).Text    '生產單位
                        If IsNumeric(Text1(14).Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Text1(14).Text) '標準材積
                        Else
                            Rs1.Fields("MEA").Value = 0
                        End If
                        If IsNumeric(Text1(15).Text) Then
                            Rs1.Fields("QNTY").Value = CDbl(Text1(15).Text) '標準產能
                        Else
                            Rs1.Fields("QNTY").Value = 0
                        End If
                        If IsNumeric(Text1(16).Text) Then
                            Rs1.Fields("PACK").Value = CDbl(Text1(16).Text) '標準箱裝數
                        Else
                            Rs1.Fields("PACK").Value = 0
                        End If
                        If IsNumeric(Text1(17).Text) Then
                            Rs1.Fields("NW").Value = CDbl(Text1(17).Text) '淨重
                        Else
                            Rs1.Fields("NW").Value = 0
                        End If
                        If IsNumeric(Text1(18).Text) Then
                            Rs1.Fields("GW").Value = CDbl(Text1(18).Text) '毛重
                        Else
                            Rs1.Fields("GW").Value = 0
                        End If
                        If IsNumeric(Text1(19).Text) Then
                            Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text) '目前價錢
                        Else
                            Rs1.Fields("NOWPRC").Value = 0
                        End If
                        If IsNumeric(Text1(20).Text) Then
                            Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text) '上一個價錢
                        Else
                            Rs1.Fields("BPRC").Value = 0
                        End If
                        If IsNumeric(Text1(21).Text) Then
                            Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text) '前二個價錢
                        Else
                            Rs1.Fields("CPRC").Value = 0
                        End If
                        If IsNumeric(Text1(22).Text) Then
                            Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text) '前三個價錢
                        Else
                            Rs1.Fields("DPRC").Value = 0
                        End If
                        If IsNumeric(Text1(23).Text) Then
                            Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text) '前四個價錢
                        Else
                            Rs1.Fields("EPRC").Value = 0
                        End If
                        If IsNumeric(Text1(24).Text) Then
                            Rs1.Fields("CST").Value = CDbl(Text1(24).Text) '目前成本
                        Else
                            Rs1.Fields("CST").Value = 0
                        End If
                        If IsNumeric(Text1(25).Text) Then
                            Rs1.Fields("BCST").Value = CDbl(Text1(25).Text) '上一個成本
                        Else
                            Rs1.Fields("BCST").Value = 0
                        End If
                        If IsNumeric(Text1(26).Text) Then
                            Rs1.Fields("CCST").Value = CDbl(Text1(26).Text) '前二個成本
                        Else
                            Rs1.Fields("CCST").Value = 0
                        End If
                        If IsNumeric(Text1(27).Text) Then
                            Rs1.Fields("DCST").Value = CDbl(Text1(27).Text) '前三個成本
                        Else
                            Rs1.Fields("DCST").Value = 0
                        End If
                        If IsNumeric(Text1(28).Text) Then
                            Rs1.Fields("ECST").Value = CDbl(Text1(28).Text) '前四個成本
                        Else
                            Rs1.Fields("ECST").Value = 0
                        End If
                        Rs1.Fields("AORB").Value = Text1(29).Text  '自製外購
                        Rs1.Fields("MRP").Value = Text1(30).Text   ' 備註資料
                        If IsNumeric(Text1(31).Text) Then
                            Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text) '零售價錢
                        Else
                            Rs1.Fields("RPRC").Value = 0
                        End If
                        Rs1.Fields("PRODES2").Value = Text1(32).Text    ' 中文名稱二
                        Rs1.Fields("PRODES3").Value = Text1(33).Text    ' 中文名稱三
                        Rs1.Fields("PRODES4").Value = Text1(34).Text    ' 中文名稱四
                        Rs1.Fields("PRODES5").Value = Text1(35).Text    ' 中文名稱五
                        Rs1.Fields("PRODES6").Value = Text1(36).Text    ' 中文名稱六
                        Rs1.Update()
                    End If
                Else '原廠編號已重複了
                    ' NBR already exists, and Rs1 is still on that record from the Seek, so it is
                    ' edited in place. Null columns are first replaced by an empty string or 0
                    ' using the same Type 202 rule, so later reads and Trim calls do not meet
                    ' Null.
                    For i = 1 To Rs1.Fields.Count - 1 '將控制檔中所有 Data 為 Null 者, 轉為適當空值, 避免後續執行, 該欄位顯示 Data 為 Null 者
                        If IsDBNull(Rs1.Fields(i).Value) Then
                            If Rs1.Fields(i).Type = 202 Then
                                Rs1.Fields(i).Value = ""
                            Else
                                Rs1.Fields(i).Value = 0
                            End If
                        End If
                    Next
                    ' NBR itself is not rewritten, but OURNBR is, so an existing item can move to
                    ' another OURNBR group. Fields outside this list keep their stored values.
                    Rs1.Fields("OURNBR").Value = Text1(1).Text
                    Rs1.Fields("BRAND").Value = Text1(5).Text  '品牌
                    Rs1.Fields("MODELA").Value = Text1(6).Text  '型式1
                    Rs1.Fields("MODELB").Value = Text1(7).Text  '型式2
                    Rs1.Fields("YEA").Value = Text1(8).Text   ' 年份
                    Rs1.Fields("DES1").Value = Text1(9).Text     ' 中文品名.
                    Rs1.Fields("UNIT").Value = Text1(10).Text    ' 單位
                    Rs1.Fields("PROMDL").Value = Text1(11).Text    ' 產品型式
                    Rs1.Fields("PRODES").Value = Text1(12).Text    ' 中文名稱
                    If IsNumeric(Text1(19).Text) Then
                        Rs1.Fields("NOWPRC").Value = CDbl(Text1(19).Text) '目前價錢
                    Else
                        Rs1.Fields("NOWPRC").Value = 0
                    End If
                    If IsNumeric(Text1(20).Text) Then
                        Rs1.Fields("BPRC").Value = CDbl(Text1(20).Text) '上一個價錢
                    Else
                        Rs1.Fields("BPRC").Value = 0
                    End If
                    If IsNumeric(Text1(21).Text) Then
                        Rs1.Fields("CPRC").Value = CDbl(Text1(21).Text) '前二個價錢
                    Else
                        Rs1.Fields("CPRC").Value = 0
                    End If
                    If IsNumeric(Text1(22).Text) Then
                        Rs1.Fields("DPRC").Value = CDbl(Text1(22).Text) '前三個價錢
                    Else
                        Rs1.Fields("DPRC").Value = 0
                    End If
                    If IsNumeric(Text1(23).Text) Then
                        Rs1.Fields("EPRC").Value = CDbl(Text1(23).Text) '前四個價錢
                    Else
                        Rs1.Fields("EPRC").Value = 0
                    End If
                    If IsNumeric(Text1(24).Text) Then
                        Rs1.Fields("CST").Value = CDbl(Text1(24).Text) '目前成本
                    Else
                        Rs1.Fields("CST").Value = 0
                    End If
                    If IsNumeric(Text1(25).Text) Then
                        Rs1.Fields("BCST").Value = CDbl(Text1(25).Text) '上一個成本
                    Else
                        Rs1.Fields("BCST").Value = 0
                    End If
                    If IsNumeric(Text1(26).Text) Then
                        Rs1.Fields("CCST").Value = CDbl(Text1(26).Text) '前二個成本
                    Else
                        Rs1.Fields("CCST").Value = 0
                    End If
                    If IsNumeric(Text1(27).Text) Then
                        Rs1.Fields("DCST").Value = CDbl(Text1(27).Text) '前三個成本
                    Else
                        Rs1.Fields("DCST").Value = 0
                    End If
                    If IsNumeric(Text1(28).Text) Then
                        Rs1.Fields("ECST").Value = CDbl(Text1(28).Text) '前四個成本
                    Else
                        Rs1.Fields("ECST").Value = 0
                    End If
                    Rs1.Fields("AORB").Value = Text1(29).Text  '自製外購
                    Rs1.Fields("MRP").Value = Text1(30).Text   ' 備註資料
                    If IsNumeric(Text1(31).Text) Then
                        Rs1.Fields("RPRC").Value = CDbl(Text1(31).Text) '零售價錢
                    Else
                        Rs1.Fields("RPRC").Value = 0
                    End If
                    Rs1.Fields("PRODES2").Value = Text1(32).Text    ' 中文名稱二
                    Rs1.Fields("PRODES3").Value = Text1(33).Text    ' 中文名稱三
                    Rs1.Fields("PRODES4").Value = Text1(34).Text    ' 中文名稱四
                    Rs1.Fields("PRODES5").Value = Text1(35).Text    ' 中文名稱五
                    Rs1.Fields("PRODES6").Value = Text1(36).Text    ' 中文名稱六
                    Rs1.Update()
                End If
                '更新顯示的位置
                Rs1.Requery()
                ' Seeks the entered OURNBR again so that the record Seek finds first in that group
                ' becomes the source of the shared values.
                Rs1.Index = "OURNBR"
                Rs1.Seek(Text1(1).Text)
                If Not Rs1.EOF Then
                    ' Takes a snapshot of the first matching record into form variables. The loop
                    ' below writes these onto each record in the group, and the same variables
                    ' remain set after this method returns.
                    MTNBR = Rs1.Fields("NBR").Value
                    MTON = Rs1.Fields("OURNBR").Value
                    FTN = Rs1.Fields("FCTYNBR").Value
                    MTON2 = Rs1.Fields("OURNB2").Value
                    ' The display key MTPRN falls back to OURNB2 when PRONBR is blank. For
                    ' example, PRONBR "  " with OURNB2 "K12" gives MTPRN "K12"; a non-blank PRONBR
                    ' is used as stored.
                    If Trim(Rs1.Fields("PRONBR").Value) = "" Then
                        MTPRN = Rs1.Fields("OURNB2").Value
                    Else
                        MTPRN = Rs1.Fields("PRONBR").Value
                    End If
                    MTBND = Rs1.Fields("BRAND").Value    '品牌
                    MTDLA = Rs1.Fields("MODELA").Value    '型式1
                    MTDLB = Rs1.Fields("MODELB").Value    '型式2
                    MTYE = Rs1.Fields("YEA").Value   ' 年份
                    MTDS1 = Rs1.Fields("DES1").Value     ' 中文品名.
                    MTU = Rs1.Fields("UNIT").Value    ' 單位
                    MTPDL = Rs1.Fields("PROMDL").Value    ' 產品型式
                    MTPDES = Rs1.Fields("PRODES").Value    ' 中文名稱
                    MTPU = Rs1.Fields("PUNIT").Value    '生產單位
                    MTMEA = Rs1.Fields("MEA").Value    '標準材積
                    MTPQ = Rs1.Fields("QNTY").Value    '標準產能
                    TCFT = Rs1.Fields("PACK").Value    '標準箱裝數
                    TNW = Rs1.Fields("NW").Value    '淨重
                    TGW = Rs1.Fields("GW").Value    '毛重
                    MTNOW = Rs1.Fields("NOWPRC").Value    '目前價錢
                    MTBPRC = Rs1.Fields("BPRC").Value '上一個價錢
                    MTCPRC = Rs1.Fields("CPRC").Value '前二個價錢
                    MTDPRC = Rs1.Fields("DPRC").Value '前三個價錢
                    MTEPRC = Rs1.Fields("EPRC").Value '前四個價錢
                    MTC = Rs1.Fields("CST").Value    '目前成本
                    MTBC = Rs1.Fields("BCST").Value    '上一個成本
                    MTCC = Rs1.Fields("CCST").Value    '前二個成本
                    MTDC = Rs1.Fields("DCST").Value    '前三個成本
                    MTEC = Rs1.Fields("ECST").Value    '前四個成本
                    MTAORB = Rs1.Fields("AORB").Value    '自製外購
                    MTMRP = Rs1.Fields("MRP").Value     ' 備註資料
                    MTRPRC = Rs1.Fields("RPRC").Value    ' 零售價錢
                    MTPDS2 = Rs1.Fields("PRODES2").Value    ' 中文名稱二
                    MTPDS3 = Rs1.Fields("PRODES3").Value    ' 中文名稱三
                    MTPDS4 = Rs1.Fields("PRODES4").Value    ' 中文名稱四
                    MTPDS5 = Rs1.Fields("PRODES5").Value    ' 中文名稱五
                    MTPDS6 = Rs1.Fields("PRODES6").Value    ' 中文名稱六
                    ' With Index "OURNBR", records sharing one OURNBR are adjacent in index order.
                    ' The walk therefore starts at the Seek hit and advances with MoveNext until
                    ' the OURNBR no longer matches after trimming.
                    While Not Rs1.EOF
                        If Trim(Rs1.Fields("OURNBR").Value) = Trim(Text1(1).Text) Then
                            ' Null columns are cleared again for each group member before the
                            ' snapshot is copied, because an existing record may still hold Null
                            ' in columns this save does not assign.
                            For i = 1 To Rs1.Fields.Count - 1 '將控制檔中所有 Data 為 Null 者, 轉為適當空值, 避免後續執行, 該欄位顯示 Data 為 Null 者
                                If IsDBNull(Rs1.Fields(i).Value) Then
                                    If Rs1.Fields(i).Type = 202 Then
                                        Rs1.Fields(i).Value = ""
                                    Else
                                        Rs1.Fields(i).Value = 0
                                    End If
                                End If
                            Next
                            ' NBR and OURNBR are left out of the copy, so each record keeps its
                            ' own NBR. Only the shared descriptive, production, price and cost
                            ' fields are aligned across the group.
                            Rs1.Fields("FCTYNBR").Value = FTN
                            Rs1.Fields("OURNB2").Value = MTON2
                            Rs1.Fields("PRONBR").Value = MTPRN
                            Rs1.Fields("BRAND").Value = MTBND    '品牌
                            Rs1.Fields("MODELA").Value = MTDLA    '型式1
                            Rs1.Fields("MODELB").Value = MTDLB    '型式2
                            Rs1.Fields("YEA").Value = MTYE   ' 年份
                            Rs1.Fields("DES1").Value = MTDS1     ' 中文品名.
                            Rs1.Fields("UNIT").Value = MTU    ' 單位
                            Rs1.Fields("PROMDL").Value = MTPDL    ' 產品型式
                            Rs1.Fields("PRODES").Value = MTPDES    ' 中文名稱
                            Rs1.Fields("PUNIT").Value = MTPU    '生產單位
                            Rs1.Fields("MEA").Value = MTMEA    '標準材積
                            Rs1.Fields("QNTY").Value = MTPQ    '標準產能
                            Rs1.Fields("PACK").Value = TCFT    '標準箱裝數
                            Rs1.Fields("NW").Value = TNW    '淨重
                            Rs1.Fields("GW").Value = TGW    '毛重
                            Rs1.Fields("NOWPRC").Value = MTNOW    '目前價錢
                            Rs1.Fields("BPRC").Value = MTBPRC '上一個價錢
                            Rs1.Fields("CPRC").Value = MTCPRC '前二個價錢
                            Rs1.Fields("DPRC").Value = MTDPRC '前三個價錢
                            Rs1.Fields("EPRC").Value = MTEPRC '前四個價錢
                            Rs1.Fields("CST").Value = MTC   '目前成本
                            Rs1.Fields("BCST").Value = MTBC    '上一個成本
                            Rs1.Fields("CCST").Value = MTCC    '前二個成本
                            Rs1.Fields("DCST").Value = MTDC   '前三個成本
                            Rs1.Fields("ECST").Value = MTEC    '前四個成本
                            Rs1.Fields("AORB").Value = MTAORB    '自製外購
                            Rs1.Fields("MRP").Value = MTMRP     ' 備註資料
                            Rs1.Fields("RPRC").Value = MTRPRC    ' 零售價錢
                            Rs1.Fields("PRODES2").Value = MTPDS2    ' 中文名稱二
                            Rs1.Fields("PRODES3").Value = MTPDS3    ' 中文名稱三
                            Rs1.Fields("PRODES4").Value = MTPDS4    ' 中文名稱四
                            Rs1.Fields("PRODES5").Value = MTPDS5    ' 中文名稱五
                            Rs1.Fields("PRODES6").Value = MTPDS6    ' 中文名稱六
                            Rs1.Update()
                            Rs1.MoveNext()
                        Else
                            ' The first record with a different OURNBR ends the group. MoveLast
                            ' followed by MoveNext puts Rs1 at EOF, which is what ends the While
                            ' loop.
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                        End If
                    End While
                End If
            End If
            ' Modify mode only sets the decision flags GG and FF from comparisons and prompts. The
            ' write itself happens in MegaA000ItemSave2, which is called at the end of this block.
            If Para2 = "AM" Then
                ' Keeps the entered OURNBR in DD1 and NBR in FF1. Text1(0) can be reset to ONBR
                ' further down, and FF1 still holds the value that was typed.
                DD1 = Text1(1).Text '將要更改的排序值存起來
                FF1 = Text1(0).Text
                '開始是免本廠編號有改 1.(是否連動做 以後編號的所有 本廠型式同步連動更改)
                If Trim(OMON) <> Trim(Text1(1).Text) Then
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(OMON)
                    ' If records with OMON remain, Yes gives "MIXNEW" (merge using the newly
                    ' entered values), No gives "MIXOLD" (merge using the values stored under
                    ' OMON), and Cancel gives "ONLYONE" (change this record only).
                    If Not Rs1.EOF Then
                        MsgResponse = MsgBox("你更改了 [本廠編號], 請問與 " & OMON & " 相同的 [本廠編號] 是否要一併修改整合 ! [1. (是)] 要一併修改, 而且以編號 " & Trim(Text1(1).Text) & " 廠牌型式品名價錢... 為準整合 !!!!  [2. (否)] 要一併修改, 但是以編號 " & Trim(OMON) & " 廠牌型式品名價錢... 為準整合 !!!![3. (取消)] 不要整合, 只單純做此筆的修改 !!!", MsgBoxStyle.YesNoCancel)
                        If MsgResponse = MsgBoxResult.Yes Then  '處理所以相同的本廠編號 將它整合成一筆: 以新修的本廠編號 廠牌型式品名價錢... 為準 整合 
                            GG = "MIXNEW"
                        Else
                            If MsgResponse = MsgBoxResult.No Then '處理所以相同的本廠編號 將它整合成一筆: 以舊的本廠編號 廠牌型式品名價錢... 為準 整合 
                                GG = "MIXOLD"
                            Else
                                If MsgResponse = MsgBoxResult.Cancel Then '不整合處理, 因此不用改
                                    GG = "ONLYONE"
                                Else
                                End If
                            End If
                        End If
                    Else
                        ' No record carries OMON any more, so there is nothing to merge and GG
                        ' becomes "NO" without a prompt.
                        GG = "NO"
                    End If
                Else '本廠編號沒有改 ( 但新增模式已用排序 因此本廠編號變動只有可能是 MIXNEW 新整合後的情況之一 )
                    '先檢查是否有任何內容被改了
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(OMON)
                    If Not Rs1.EOF Then
                        '檢查是否有欄位改了 若有的話 詢問是否要整合改
                        If Trim(Rs1.Fields("FCTYNBR").Value) <> Trim(Text1(2).Text) Or Trim(Rs1.Fields("OURNB2").Value) <> Trim(Text1(3).Text) Or Trim(Rs1.Fields("PRONBR").Value) <> Trim(Text1(4).Text) Or Trim(Rs1.Fields("BRAND").Value) <> Trim(Text1(5).Text) Or Trim(Rs1.Fields("MODELA").Value) <> Trim(Text1(6).Text) Or Trim(Rs1.Fields("MODELB").Value) <> Trim(Text1(7).Text) Or Trim(Rs1.Fields("YEA").Value) <> Trim(Text1(8).Text) Or Trim(Rs1.Fields("DES1").Value) <> Trim(Text1(9).Text) Or Trim(Rs1.Fields("UNIT").Value) <> Trim(Text1(10).Text) Or Trim(Rs1.Fields("PROMDL").Value) <> Trim(Text1(11).Text) Or Trim(Rs1.Fields("PRODES").Value) <> Trim(Text1(12).Text) Or Trim(Rs1.Fields("PUNIT").Value) <> Trim(Text1(13).Text) Or Rs1.Fields("MEA").Value <> Val(Text1(14).Text) Or Rs1.Fields("QNTY").Value <> Val(Text1(15).Text) Or Rs1.Fields("PACK").Value <> Val(Text1(16).Text) Or Rs1.Fields("NW").Value <> Val(Text1(17).Text) Or Rs1.Fields("GW").Value <> Val(Text1(18).Text) Or Rs1.Fields("NOWPRC").Value <> Val(Text1(19).Text) Or Rs1.Fields("CST").Value <> Val(Text1(24).Text) Or Trim(Rs1.Fields("AORB").Value) <> Trim(Text1(29).Text) Or Trim(Rs1.Fields("MRP").Value) <> Trim(Text1(30).Text) Or Rs1.Fields("RPRC").Value <> Val(Text1(31).Text) Or Trim(Rs1.Fields("PRODES2").Value) <> Trim(Text1(32).Text) Or Trim(Rs1.Fields("PRODES3").Value) <> Trim(Text1(33).Text) Or Trim(Rs1.Fields("PRODES4").Value) <> Trim(Text1(34).Text) Or Trim(Rs1.Fields("PRODES5").Value) <> Trim(Text1(35).Text) Or Trim(Rs1.Fields("PRODES6").Value) <> Trim(Text1(36).Text) Then
                            ' Only an explicit No gives "OLD". Yes, no differences, or no stored
                            ' OMON record all give "NEW".
                            MsgResponse = MsgBox("你有更改了一些欄位 !! [1. (是)] 如果要以改好的這筆資料整合所有的[本廠編號] " & Trim(OMON) & ",  請點 (是) !!! 否則請點 (否) !! 系統內定是 [是] !!! 點否的話除非是公司編號排序的第一筆, 不然等於沒有改 !!", MsgBoxStyle.YesNo)
                            If MsgResponse = MsgBoxResult.No Then
                                GG = "OLD"
                            Else
                                GG = "NEW"
                            End If
                        Else
                            GG = "NEW"
                        End If
                    Else
                        GG = "NEW"
                    End If
                End If
                '開始是否連動做 1.1 以後編號的所有 本廠型式同步連動更改
                If Trim(ONBR) <> Trim(Text1(0).Text) Then
                    Rs1.Requery()
                    Rs1.Index = "NBR"
                    Rs1.Seek(Text1(0).Text)
                    ' The entered NBR already belongs to another record. The box is put back to
                    ' ONBR and FF is set to "X" to mark the refused change before
                    ' MegaA000ItemSave2 runs.
                    If Not Rs1.EOF Then
                        MsgBox("本廠檔中[已經有]你要改的 " & Trim(Text1(0).Text) & " [原廠編號]了 ! 系統不會讓你改成此編號 ! ")
                        Text1(0).Text = ONBR '改為原來的情況
                        FF = "X"
                    Else
                        ' The new NBR is free. Yes sets FF to "Y", keeping ONBR and adding a
                        ' record under the new NBR; No sets FF to "N", renaming this record only.
                        ' FF is also "N" when NBR was not changed.
                        MsgResponse = MsgBox("你將 [原廠編號] " & ONBR & " 更改成了, " & Text1(0).Text & "[1.] 如果 " & ONBR & " 要保留而是要新加一筆 " & Text1(0).Text & " 的話, 請點 [是] !!  [2.] 如果只要修改這一筆的原廠編號 " & ONBR & " 的話, 請點 [否] !  ", MsgBoxStyle.YesNo)
                        If MsgResponse = MsgBoxResult.Yes Then  '按了是
                            FF = "Y"
                        Else '按了否
                            FF = "N"
                        End If
                    End If
                Else
                    FF = "N"
                End If
                ' GG, FF, DD1 and FF1 are all set at this point, and this call acts on them.
                MegaA000ItemSave2()
            End If

            ' After a modify, the page start PageBeginItem is reset to the saved item's key in
            ' whichever index the list currently uses. A000ItemShow then redraws the list from
            ' that point.
            If Para2 = "AM" Then
                ' Each IndexField branch seeks the Text1 box that holds that key: 1 for OURNBR, 3
                ' for OURNB2, 2 for FCTYNBR, 4 for PRONBR and 0 for NBR. On a miss PageBeginItem
                ' is left as it was, and if IndexField matches none of these, nothing is redrawn
                ' here.
                If IndexField = "OURNBR" Then
                    NowIndex = "本廠"
                    IndexField = "OURNBR"
                    Rs1.Requery()
                    Rs1.Index = "OURNBR"
                    Rs1.Seek(Text1(1).Text)
                    If Not Rs1.EOF Then
                        PageBeginItem = Rs1.Fields("OURNBR").Value
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    A000ItemShow()
                Else
                    If IndexField = "OURNB2" Then
                        NowIndex = "美佳"
                        IndexField = "OURNB2"
                        Rs1.Requery()
                        Rs1.Index = "OURNB2"
                        Rs1.Seek(Text1(3).Text)
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("OURNB2").Value
                        Else
                            PageBeginItem = PageBeginItem
                        End If
                        A000ItemShow()
                    Else
                        If IndexField = "FCTYNBR" Then
                            NowIndex = "工廠"
                            IndexField = "FCTYNBR"
                            Rs1.Requery()
                            Rs1.Index = "FCTYNBR"
                            Rs1.Seek(Text1(2).Text)
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("FCTYNBR").Value
                            Else
                                PageBeginItem = PageBeginItem
                            End If
                            A000ItemShow()
                        Else
                            If IndexField = "PRONBR" Then
                                NowIndex = "生產"
                                IndexField = "PRONBR"
                                Rs1.Requery()
                                Rs1.Index = "PRONBR"
                                Rs1.Seek(Text1(4).Text)
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("PRONBR").Value
                                Else
                                    PageBeginItem = PageBeginItem
                                End If
                                A000ItemShow()
                            Else
                                If IndexField = "NBR" Then
                                    NowIndex = "原廠"
                                    IndexField = "NBR"
                                    Rs1.Requery()
                                    Rs1.Index = "NBR"
                                    Rs1.Seek(Text1(0).Text)
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("NBR").Value
                                    Else
                                        PageBeginItem = PageBeginItem
                                    End If
                                    A000ItemShow()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' The add-mode follow-up runs only after the record and its OURNBR group have been
            ' written and Rs1 has been left at EOF by the group loop, or wherever the OURNBR seek
            ' stopped.
            If Para2 = "AD" Then '新增模式, 但今天改為順序排列
                A000NbrAdd()  '如果是 [新增模式], 驅動 輸入原廠編號後的 自動計算本廠[原廠編號]新增, 本廠型式新增
            End If
        Else '其他專案
            ' Case types other than the first one skip every step above and delegate the whole
            ' save to A000ItemSave2.
            A000ItemSave2()
        End If
    End Sub
End Class
