' Fills the form's item text boxes with one hard-coded sample line item per call, picked by the
' counter PiQtItemTrn. It acts only when ExpTableStru.PINO, once trimmed, equals one of two fixed
' document numbers. Items 1 to 3 are only written into the boxes. Items 4 to 15 are written and
' then passed to LodrQtSaveItem, which reads whatever the boxes hold at that moment. Item 16
' writes no item fields: it calls CloseRsConn and ControlHide, then shows a message label and a
' next-page button and sets ExpBrarorexA.FlashObj, choosing between two branches by
' ProSinMdl01.Para. The caller must set PiQtItemTrn and ExpTableStru.PINO before each call.
Imports System.Data.OleDb
Imports ADODB
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has no parameters and returns nothing; all input comes from shared state and all output goes
    ''' to control properties. A PiQtItemTrn of 0, a negative value or anything above 16 matches no
    ''' block, so the call changes nothing. The same is true when PINO matches neither test number.
    ''' </summary>
    Public Sub TutorPiQtItemValue()
        ' Both test numbers share the same item data. Inside each block the only difference
        ' between them is the quantity box Text18, which is forced to "0" for PIC-QTTEST.
        If Trim(ExpTableStru.PINO) = "PIC-PITEST" Or Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
            ' Each item block writes every box from Text10 to Text143, including the ones it
            ' leaves empty. No value from an earlier item can survive into this one. Any new box
            ' added to the item layout must be written in all fifteen data blocks to keep that
            ' rule.
            If PiQtItemTrn = 1 Then
                ' In most items the same code goes into Text10 through Text13. Items 8 and 9 put a
                ' different code in Text12, and items 14 and 15 leave Text13 empty.
                Text10.Text = "07-0331-G1-0101" '訂購號次
                Text11.Text = "07-0331-G1-0101" '客戶物料編號
                Text12.Text = "07-0331-G1-0101" '客戶貨號
                Text13.Text = "07-0331-G1-0101" '品號
                ' Text14 holds "AO" for items 1 to 4 and "JMC" for items 8 and 9. Every other item
                ' leaves it empty.
                Text14.Text = "AO" '製程
                ' The three date boxes Text15 to Text17 are empty in every item. No date value is
                ' ever supplied here.
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                ' The quantity depends on which test number is active, so the same item gives two
                ' different records. For example, item 1 puts "1000" in Text18 under PIC-PITEST
                ' but "0" under PIC-QTTEST. Every item block repeats this If/Else with its own
                ' non-zero value.
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "1000" '數量
                End If
                Text19.Text = "PCS" '單位
                ' Across all fifteen items, Text110 and Text111 are never both filled with a
                ' non-zero value. Items 1, 3, 12 and 13 set a non-zero Text110 and an empty
                ' Text111. Every other item sets Text110 to "0" or empty and gives a price in
                ' Text111.
                Text110.Text = "20" '稅率
                Text111.Text = "" '單價
                ' Text112 is "AMPLE" for items 1 to 4 and "TEST" for items 5 to 15.
                Text112.Text = "AMPLE" '幣別
                ' Text113 and Text114 receive the same number in every item, for example "58" and
                ' "58" here.
                Text113.Text = "58" '最小包裝
                Text114.Text = "58" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "2.2" '毛重
                Text118.Text = "13" '長度
                Text119.Text = "14" '寬度
                ' Both description boxes hold English text. Text120 carries the main description,
                ' and Text121 holds a second part such as a colour, size or continuation. Item 10,
                ' for example, splits into "FUEL HOSE O.D.8MM" and "I.D. 5MM LENGTH 100CM".
                Text120.Text = "UNDERWATER LIGHT" '中文品名
                Text121.Text = "HIGH-LIGHT" '英文品名
                ' Text122 to Text139 are always set to empty strings. These boxes are cleared,
                ' never filled, by this method.
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                ' Text140 always receives the same number as PiQtItemTrn, written as a string, so
                ' item n carries sequence "n".
                Text140.Text = "1" '子件序
                ' Text141 to Text143 have no label and are cleared in every item.
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
            End If
            ' The item blocks are separate If statements, not ElseIf branches. Each test reads
            ' PiQtItemTrn again, after any LodrQtSaveItem call made by an earlier block in the
            ' same run.
            If PiQtItemTrn = 2 Then
                Text10.Text = "07-0331-MC1-QF" '訂購號次
                Text11.Text = "07-0331-MC1-QF" '客戶物料編號
                Text12.Text = "07-0331-MC1-QF" '客戶貨號
                Text13.Text = "07-0331-MC1-QF" '品號
                Text14.Text = "AO" '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "2000" '數量
                End If
                Text19.Text = "PCS" '單位
                ' Item 2 uses the pattern of a "0" in Text110 with a price in Text111 ("2.47").
                ' This is the opposite of items 1 and 3.
                Text110.Text = "0"
                Text111.Text = "2.47" '單價
                Text112.Text = "AMPLE" '幣別
                Text113.Text = "65" '最小包裝
                Text114.Text = "65" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "2.2" '毛重
                Text118.Text = "14" '長度
                Text119.Text = "15" '寬度
                Text120.Text = "UNDERWATER LIGHT" '中文品名
                Text121.Text = "CHANGE LIGHT" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                ' Sequence "2" matches PiQtItemTrn = 2, following the rule set by item 1.
                Text140.Text = "2" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
            End If
            ' Item 3 follows item 1's pattern: a non-zero Text110 ("30") and an empty price in
            ' Text111.
            If PiQtItemTrn = 3 Then
                Text10.Text = "07-0331-MC1-SF" '訂購號次
                Text11.Text = "07-0331-MC1-SF" '客戶物料編號
                Text12.Text = "07-0331-MC1-SF" '客戶貨號
                Text13.Text = "07-0331-MC1-SF" '品號
                Text14.Text = "AO" '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "500" '數量
                End If
                Text19.Text = "PCS" '單位
                ' Item 3 puts "30" in Text110 while Text111 stays empty. This matches item 1,
                ' where "20" is paired with an empty price.
                Text110.Text = "30" '產品稅率
                Text111.Text = "" '單價
                Text112.Text = "AMPLE" '幣別
                Text113.Text = "70" '最小包裝
                Text114.Text = "70" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "2.2" '毛重
                Text118.Text = "14" '長度
                Text119.Text = "15" '寬度
                Text120.Text = "UNDERWATER LIGHT" '中文品名
                Text121.Text = "CHANGE COLOR LIGHT" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "3" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
            End If
            ' Item 4 is the first item passed to LodrQtSaveItem. Items 1 to 3 only fill the boxes
            ' and do not call it.
            If PiQtItemTrn = 4 Then
                ' MsgBox is modal, so the notice blocks until the user closes it. Only after that
                ' does item 4 write its fields and save. Items 5 to 15 do not show it and go
                ' straight to their fields and save.
                MsgBox("從第 4 筆資料開始, 將由系統於背端做, 不再顯示, 現在請你點 [確定] ")
                Text10.Text = "07-0331-UV1-0101" '訂購號次
                Text11.Text = "07-0331-UV1-0101" '客戶物料編號
                Text12.Text = "07-0331-UV1-0101" '客戶貨號
                Text13.Text = "07-0331-UV1-0101" '品號
                Text14.Text = "AO" '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "500" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '稅率
                Text111.Text = "2.66" '單價
                Text112.Text = "AMPLE" '幣別
                Text113.Text = "70" '最小包裝
                Text114.Text = "70" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "2.2" '毛重
                ' Length and width may be fractional strings ("14.5", "15.5"). Items 13 and 4 use
                ' half values; the others use whole numbers.
                Text118.Text = "14.5" '長度
                Text119.Text = "15.5" '寬度
                Text120.Text = "UNDERWATER LIGHT" '中文品名
                Text121.Text = "" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "4" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                ' The save call comes after every box of the item is written. Moving it above any
                ' assignment would let LodrQtSaveItem read that box's previous value.
                LodrQtSaveItem()
            End If
            ' Item 5 is the first item with "TEST" in Text112 and an empty Text14.
            If PiQtItemTrn = 5 Then
                Text10.Text = "999257GY" '訂購號次
                Text11.Text = "999257GY" '客戶物料編號
                Text12.Text = "999257GY" '客戶貨號
                Text13.Text = "999257GY" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "600" '數量
                End If
                Text19.Text = "PCS" '單位
                ' Text110 is an empty string here, not "0". Items 5, 6 and 8 use empty, while
                ' other items with a price use "0".
                Text110.Text = "" '產品稅率
                Text111.Text = "1.28" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "33" '最小包裝
                Text114.Text = "33" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "3.2" '毛重
                Text118.Text = "12" '長度
                Text119.Text = "13" '寬度
                Text120.Text = "TOW ROPE W/MESH NET" '中文品名
                Text121.Text = "GREEN/YELLOW" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "5" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Item 6 differs from item 5 only in its code, its quantity (300 against 600), the
            ' text in Text121 and its sequence number.
            If PiQtItemTrn = 6 Then
                Text10.Text = "999257PN" '訂購號次
                Text11.Text = "999257PN" '客戶物料編號
                Text12.Text = "999257PN" '客戶貨號
                Text13.Text = "999257PN" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "300" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "" '產品稅率
                Text111.Text = "1.28" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "33" '最小包裝
                Text114.Text = "33" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "3.2" '毛重
                Text118.Text = "12" '長度
                Text119.Text = "13" '寬度
                Text120.Text = "TOW ROPE W/MESH NET" '中文品名
                Text121.Text = "PINK" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "6" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                ' Same rule as in the earlier items: all fields are written first, then the save
                ' is called.
                LodrQtSaveItem()
            End If
            ' Item 7 puts its whole description in Text120 and leaves Text121 empty.
            If PiQtItemTrn = 7 Then
                Text10.Text = "220901AC" '訂購號次
                Text11.Text = "220901AC" '客戶物料編號
                Text12.Text = "220901AC" '客戶貨號
                Text13.Text = "220901AC" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "200" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '產品稅率
                Text111.Text = "3.82" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "100" '最小包裝
                Text114.Text = "100" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "50" '淨重
                Text117.Text = "2.1" '毛重
                Text118.Text = "17" '長度
                Text119.Text = "18" '寬度
                Text120.Text = "HAND RINCH 1200LBS 2 WAY" '中文品名
                Text121.Text = "" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "7" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Item 8 is the first item where Text12 differs from Text10, Text11 and Text13.
            If PiQtItemTrn = 8 Then
                Text10.Text = "099510B" '訂購號次
                Text11.Text = "099510B" '客戶物料編號
                ' Text12 gets "510B-1" while the other three code boxes hold "099510B".
                Text12.Text = "510B-1" '客戶貨號
                Text13.Text = "099510B" '品號
                ' Items 8 and 9 are the only ones with "JMC" in Text14.
                Text14.Text = "JMC"  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "700" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "" '產品稅率
                Text111.Text = "6.35" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "168" '最小包裝
                Text114.Text = "168" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "50" '淨重
                Text117.Text = "1.2" '毛重
                Text118.Text = "18" '長度
                Text119.Text = "19" '寬度
                Text120.Text = "TRAILER COUPLE 2X2 INCH" '中文品名
                Text121.Text = "(3500LBS) JW417T" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "8" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Item 9 mirrors item 8, with its own codes, a price of 6.79 and a pack size of 179.
            If PiQtItemTrn = 9 Then
                Text10.Text = "099510S" '訂購號次
                Text11.Text = "099510S" '客戶物料編號
                ' As in item 8, Text12 alone differs from the other code boxes.
                Text12.Text = "510S-1" '客戶貨號
                Text13.Text = "099510S" '品號
                Text14.Text = "JMC"  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "600" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '產品稅率
                Text111.Text = "6.79" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "179" '最小包裝
                Text114.Text = "179" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "50" '淨重
                Text117.Text = "2.1" '毛重
                Text118.Text = "18" '長度
                Text119.Text = "19" '寬度
                Text120.Text = "COUPLER 2X2 INCH 3500LBS" '中文品名
                Text121.Text = "SILVER" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "9" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Items 10 and 11 carry the same description, price and packing. They differ only in
            ' code, quantity and sequence.
            If PiQtItemTrn = 10 Then
                Text10.Text = "0406-10NG" '訂購號次
                Text11.Text = "0406-10NG" '客戶物料編號
                Text12.Text = "0406-10NG" '客戶貨號
                Text13.Text = "0406-10NG" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "200" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '產品稅率
                Text111.Text = "1.07" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "28" '最小包裝
                Text114.Text = "28" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "1.2" '毛重
                Text118.Text = "12" '長度
                Text119.Text = "13" '寬度
                Text120.Text = "FUEL HOSE O.D.8MM" '中文品名
                Text121.Text = "I.D. 5MM LENGTH 100CM" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "10" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Under PIC-QTTEST this item and item 10 both get quantity "0", so only the code and
            ' sequence tell them apart.
            If PiQtItemTrn = 11 Then
                Text10.Text = "0406-10OR" '訂購號次
                Text11.Text = "0406-10OR" '客戶物料編號
                Text12.Text = "0406-10OR" '客戶貨號
                Text13.Text = "0406-10OR" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "300" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '產品稅率
                Text111.Text = "1.07" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "28" '最小包裝
                Text114.Text = "28" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "100" '淨重
                Text117.Text = "1.2" '毛重
                Text118.Text = "12" '長度
                Text119.Text = "13" '寬度
                Text120.Text = "FUEL HOSE O.D.8MM" '中文品名
                Text121.Text = "I.D. 5MM LENGTH 100CM" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "11" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Items 12 and 13 are the only items with "PAIR" in Text19. They are also the only
            ' items among 5 to 15 with a non-zero Text110 and an empty price.
            If PiQtItemTrn = 12 Then
                Text10.Text = "1037D60N-24R" '訂購號次
                Text11.Text = "1037D60N-24R" '客戶物料編號
                Text12.Text = "1037D60N-24R" '客戶貨號
                Text13.Text = "1037D60N-24R" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "250" '數量
                End If
                ' "PAIR" replaces the "PCS" unit used by every other item.
                Text19.Text = "PAIR" '單位
                Text110.Text = "15" '產品稅率
                Text111.Text = "" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "128" '最小包裝
                Text114.Text = "128" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "15" '淨重
                Text117.Text = "2.2" '毛重
                Text118.Text = "18" '長度
                Text119.Text = "19" '寬度
                Text120.Text = "NEOPRENE BOOT W/DECK" '中文品名
                Text121.Text = "S SIZE (24) RED" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                ' Sequence "12" matches PiQtItemTrn = 12.
                Text140.Text = "12" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Item 13 repeats item 12 with a different code, quantity (150 against 250), pack
            ' size, dimensions and size text.
            If PiQtItemTrn = 13 Then
                Text10.Text = "1037D60N-28R" '訂購號次
                Text11.Text = "1037D60N-28R" '客戶物料編號
                Text12.Text = "1037D60N-28R" '客戶貨號
                Text13.Text = "1037D60N-28R" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "150" '數量
                End If
                Text19.Text = "PAIR" '單位
                Text110.Text = "15" '產品稅率
                Text111.Text = "" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "136" '最小包裝
                Text114.Text = "136" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "15" '淨重
                Text117.Text = "2.2" '毛重
                Text118.Text = "18.5" '長度
                Text119.Text = "19.5" '寬度
                Text120.Text = "NEOPRENE BOOT W/DECK" '中文品名
                Text121.Text = "L SIZE (28) RED" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "13" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Items 14 and 15 leave Text13 empty while Text10 to Text12 still hold the code.
            If PiQtItemTrn = 14 Then
                Text10.Text = "30610-15G01" '訂購號次
                Text11.Text = "30610-15G01" '客戶物料編號
                Text12.Text = "30610-15G01" '客戶貨號
                ' This box is empty here, unlike items 1 to 13, where it repeats the code.
                Text13.Text = "" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "100" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '產品稅率
                Text111.Text = "8.07" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "210" '最小包裝
                Text114.Text = "210" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "20" '淨重
                Text117.Text = "2.1" '毛重
                Text118.Text = "17" '長度
                Text119.Text = "18" '寬度
                Text120.Text = "CLUTCH MASTER CYLINDER" '中文品名
                Text121.Text = "" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "14" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                LodrQtSaveItem()
            End If
            ' Item 15 is the last item that fills boxes and calls LodrQtSaveItem.
            If PiQtItemTrn = 15 Then
                Text10.Text = "16361-60100" '訂購號次
                Text11.Text = "16361-60100" '客戶物料編號
                Text12.Text = "16361-60100" '客戶貨號
                Text13.Text = "" '品號
                Text14.Text = ""  '製程
                Text15.Text = "" '要求交貨日期
                Text16.Text = "" '預定交貨日期
                Text17.Text = "" '實際交貨日期
                If Trim(ExpTableStru.PINO) = "PIC-QTTEST" Then
                    Text18.Text = "0" '數量
                Else
                    Text18.Text = "50" '數量
                End If
                Text19.Text = "PCS" '單位
                Text110.Text = "0" '產品稅率
                Text111.Text = "6.95" '單價
                Text112.Text = "TEST" '幣別
                Text113.Text = "178" '最小包裝
                Text114.Text = "178" '標準包裝
                Text115.Text = "" '海關確認單號
                Text116.Text = "20" '淨重
                Text117.Text = "3.8" '毛重
                Text118.Text = "14" '長度
                Text119.Text = "15" '寬度
                Text120.Text = "RADIATOR FAN 8 BLADE" '中文品名
                Text121.Text = "" '英文品名
                Text122.Text = "" '客戶物料編號
                Text123.Text = "" '客戶貨號
                Text124.Text = "" '貨品名稱
                Text125.Text = "" '計價單位
                Text126.Text = "" '高度
                Text127.Text = "" '材料重量
                Text128.Text = "" '摘要
                Text129.Text = "" '報價
                Text130.Text = "" '海關商品編號
                Text131.Text = "" '輸出保稅
                Text132.Text = "" '出口報單單號
                Text133.Text = "" '結關日期
                Text134.Text = "" '離岸日期
                Text135.Text = "" '備注
                Text136.Text = ""
                Text137.Text = ""
                Text138.Text = ""
                Text139.Text = ""
                Text140.Text = "15" '子件序
                Text141.Text = ""
                Text142.Text = ""
                Text143.Text = ""
                ' After this save there are no more item data blocks; the next step, item 16, only
                ' changes the screen.
                LodrQtSaveItem()
            End If
            ' Item 16 writes no item boxes and saves nothing. What it shows depends only on
            ' ProSinMdl01.Para. Any Para value other than "ODAD" or "QTAD" makes this block do
            ' nothing at all.
            If PiQtItemTrn = 16 Then
                ' The "ODAD" and "QTAD" branches run the same steps in the same order. They differ
                ' only in the label text and the value written to FlashObj.
                If ProSinMdl01.Para = "ODAD" Then
                    ' CloseRsConn and ControlHide both run before the label is shown, so the
                    ' message appears after the form's other controls have been handled.
                    CloseRsConn()
                    ControlHide()
                    LblExp20.Visible = True
                    LblExp20.ForeColor = Color.Red
                    ' The point size is FontRate × 9, converted to Single. For example, a FontRate
                    ' of 1.2 gives a 10.8-point font.
                    LblExp20.Font = New Font("標楷體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                    LblExp20.BorderStyle = BorderStyle.FixedSingle
                    ' Vertical values scale by ScrRate and horizontal ones by ScrRate2. The
                    ' label's Top is the form's Top plus 2000 × ScrRate, while its Left is 3000 ×
                    ' ScrRate2 with no form offset.
                    LblExp20.Top = Me.Top + ProSinMdl01.ScrRate * 2000
                    LblExp20.Left = ProSinMdl01.ScrRate2 * 3000
                    LblExp20.Height = ProSinMdl01.ScrRate * 2000
                    LblExp20.Width = ProSinMdl01.ScrRate2 * 3500
                    ' Each Chr(13) followed by Chr(10) forms a CR LF line break. The `+` between
                    ' two string characters concatenates just as `&` does. The doubled pair leaves
                    ' a blank line between the two sentences.
                    LblExp20.Text = "接下來系統要建立報價單資料庫 ! 報價單的操作方式 " & Chr(13) + Chr(10) & Chr(13) & Chr(10) & _
                                    "與官式發票 [P/I] 一樣 ! 只是 P/I 經客戶確認了以後就變成訂單了 !  " & Chr(13) + Chr(10)
                    ' The button sits just above the label and is right-aligned with it. Its Top
                    ' is the label's Top minus its own height (300 × ScrRate), so its bottom edge
                    ' meets the label's top.
                    CmdNextPage.Visible = True
                    CmdNextPage.Top = LblExp20.Top - ProSinMdl01.ScrRate * 300
                    ' Left is the label's right edge minus the button width. With ScrRate2 = 1,
                    ' the label spans 3000 to 6500, so the button runs from 4500 to 6500.
                    CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ProSinMdl01.ScrRate2 * 2000
                    CmdNextPage.Height = ProSinMdl01.ScrRate * 300
                    CmdNextPage.Width = ProSinMdl01.ScrRate2 * 2000
                    ' FlashObj gets "CREATEQT" in this branch and "GOTOPKADD" in the QTAD branch.
                    ' It is the only shared value this method sets that depends on which branch
                    ' ran.
                    ExpBrarorexA.FlashObj = "CREATEQT"
                Else
                    ' This branch runs only when Para is exactly "QTAD". Any other value leaves
                    ' item 16 with no effect.
                    If ProSinMdl01.Para = "QTAD" Then
                        CloseRsConn()
                        ControlHide()
                        LblExp20.Visible = True
                        LblExp20.ForeColor = Color.Red
                        LblExp20.Font = New Font("標楷體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
                        LblExp20.BorderStyle = BorderStyle.FixedSingle
                        LblExp20.Top = Me.Top + ProSinMdl01.ScrRate * 2000
                        LblExp20.Left = ProSinMdl01.ScrRate2 * 3000
                        LblExp20.Height = ProSinMdl01.ScrRate * 2000
                        LblExp20.Width = ProSinMdl01.ScrRate2 * 3500
                        ' The message names the PIC-PITEST document directly, whichever of the two
                        ' test numbers opened the gate.
                        LblExp20.Text = "我們前面輸入的那張 P/I [PIC-PITEST] 經客戶確認, 也下過訂單了 ! " & Chr(13) + Chr(10) & _
                                        "接下來要出貨, 出貨就要做裝箱單 [PACKING LIST]. 裝箱單做好就可以產生 INVOICE 及各種" & Chr(13) + Chr(10) & _
                                        "裝船文件. " & Chr(13) + Chr(10) & "           你只要照著指示步驟做就可以了 !! " & Chr(13) + Chr(10)
                        ' The button layout matches the ODAD branch exactly. A change to one
                        ' branch's geometry should be made in the other as well.
                        CmdNextPage.Visible = True
                        CmdNextPage.Top = LblExp20.Top - ProSinMdl01.ScrRate * 300
                        CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ProSinMdl01.ScrRate2 * 2000
                        CmdNextPage.Height = ProSinMdl01.ScrRate * 300
                        CmdNextPage.Width = ProSinMdl01.ScrRate2 * 2000
                        ' Setting FlashObj is the last step in both branches, after the label and
                        ' button are fully set up.
                        ExpBrarorexA.FlashObj = "GOTOPKADD"
                    End If
                End If
            End If
        End If
    End Sub
End Class
