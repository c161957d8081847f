' Copies the current source product row into a materials record set when that material is missing,
' and separately builds a one-sheet Excel workbook holding a product picture. A000BItemToMatlist
' reads Rs1's current row into form-level variables, then seeks Rs4 by material number and adds a
' row only when none is found. A000ItemToExcel starts its own Excel instance, places the picture
' if its JPG exists, saves to a fixed path and quits Excel.
Imports Microsoft.Office.Interop

Partial Public Class FrmA000Stm
    Inherits Form

    Sub A000BItemToMatlist()
        ' Rs1 must already sit on a record; every value below comes from that one row.
        MTNBR = Rs1.Fields("NBR").Value  '成品貨號
        MTON = Rs1.Fields("OURNBR").Value
        FTN = Rs1.Fields("FCTYNBR").Value
        MTON2 = Rs1.Fields("OURNB2").Value
        MATN = Rs1.Fields("PRONBR").Value
        MTBND = Rs1.Fields("BRAND").Value
        MTDLA = Rs1.Fields("MODELA").Value
        MTDLB = Rs1.Fields("MODELB").Value
        MTYE = Rs1.Fields("YEA").Value
        MTDS1 = Rs1.Fields("DES1").Value
        MTDS2 = Rs1.Fields("DES2").Value
        MTDS3 = Rs1.Fields("DES3").Value
        MTDS4 = Rs1.Fields("DES4").Value
        MTDS5 = Rs1.Fields("DES5").Value
        MTDS6 = Rs1.Fields("DES6").Value
        MTDS7 = Rs1.Fields("DES7").Value
        MTDS8 = Rs1.Fields("DES8").Value
        MTDS9 = Rs1.Fields("DES9").Value
        MTDS10 = Rs1.Fields("DES10").Value
        MTU = Rs1.Fields("UNIT").Value
        MTPDL = Rs1.Fields("PROMDL").Value
        MTPDES = Rs1.Fields("PRODES").Value
        MTPU = Rs1.Fields("PUNIT").Value
        MTMEA = Rs1.Fields("MEA").Value
        MTPQ = Rs1.Fields("QNTY").Value
        TCFT = Rs1.Fields("PACK").Value
        ' TCFT ends as 0 whatever PACK holds.
        TCFT = 0    '(S)180625-0028  每欄改為只放單一顏色即可(Ps:產品圖片多色取消)
        TNW = Rs1.Fields("NW").Value
        TGW = Rs1.Fields("GW").Value
        MTNOW = Rs1.Fields("NOWPRC").Value   '20160704-0044 新增處理圖表定價欄(J欄)
        MTC = Rs1.Fields("CST").Value

        ' Requery refreshes Rs4 so rows added earlier are found; Seek needs the index named on the
        ' next line.
        Rs4.Requery()
        Rs4.Index = "MATNBR"    '15/03/12
        Rs4.Seek(MATN, ADODB.SeekEnum.adSeekFirstEQ)
        ' EOF after Seek means no row has this MATNBR, so existing rows are never overwritten.
        If Rs4.EOF Then
            Rs4.AddNew()
            '所有欄位皆可為空白
            Dim I As Integer
            For I = 0 To Rs4.Fields.Count - 1
                ' 202 is ADO's variable-length Unicode string type; those fields get empty text,
                ' all others get 0.
                If Rs4.Fields(I).Type = 202 Then
                    Rs4.Fields(I).Value = ""
                Else
                    Rs4.Fields(I).Value = 0
                End If
            Next
            ' This first Update saves the blank row, and the assignments after it are saved by the
            ' second Update.
            Rs4.Update()
            Rs4.Fields("MATNBR").Value = MATN
            Rs4.Fields("OURNBR").Value = MTON
            Rs4.Fields("PUNIT").Value = MTPU
            Rs4.Fields("PH").Value = "1"
            Rs4.Fields("SFCTY").Value = "A000"
            Rs4.Fields("SFN").Value = FTN
            Rs4.Fields("SCST").Value = MTC     '19/06/17 (S)代碼：190617-0130 欄位：CST
            Rs4.Fields("MATNME01").Value = MTDS1
            Rs4.Fields("MATNME02").Value = MTDS2
            Rs4.Fields("MATNME03").Value = MTDS3
            Rs4.Fields("MATNME04").Value = MTDS4
            Rs4.Fields("MATNME05").Value = MTDS5
            Rs4.Fields("MATNME06").Value = MTDS6
            Rs4.Fields("MATNME07").Value = MTDS7
            Rs4.Fields("MATNME08").Value = MTDS8
            Rs4.Fields("MATNME09").Value = MTDS9
            Rs4.Fields("MATNME10").Value = MTDS10
            Rs4.Update()
        End If


    End Sub

    Sub A000ItemToExcel()
        'DATA TO EXCEL

        If Trim(Dir("C:\EXCEL-PIC", FileAttribute.Directory)) = "" Then MkDir("C:\EXCEL-PIC")

        ' Each call starts a new Excel instance, which is quit and released at the end.
        oXL = New Excel.Application

        '***自動AA

        PAGEHIGH = 805
        LINH = 15.2851
        PAGEREST = PAGEHIGH

        SignHeight = 0

        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)

        FldChr1 = 1.9354162437782174
        FldChr2 = 19.354162437782175
        FldChr3 = 27.095827412895044
        FldChr4 = 34.83749238800792

        oSheet.Range("A1").ColumnWidth = FldChr1 '欄寬設定
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        '***自動AA end
        If Trim(Dir(PictDir + Trim(ExpTableStru.MON) + ".JPG")) <> "" Then
            Dim FomBuff As System.Drawing.Bitmap
            FomBuff = New System.Drawing.Bitmap(PictDir + Trim(ExpTableStru.MON) + ".JPG")
            PicHeight = FomBuff.Height '取得相片本身的高度
            PicWidth = FomBuff.Width '取得相片本身的寬度
            ' Scales the picture to LINH*(TtlLin+1.5) tall, times 15/19.627. For example,
            ' TtlLin=10 and a 500-pixel photo give a rate of about 0.2687, so the shape is about
            ' 134 units tall.
            PicRate = (LINH * (TtlLin + 1.5) / FomBuff.Height) * 15 / 19.627
            FomBuff.Dispose()
            ' The two true flags link the file and also save the picture inside the workbook.
            oSheet.Shapes.AddPicture(PictDir + Trim(ExpTableStru.MON) + ".JPG", Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, R.Left, R.Top, PicWidth * PicRate, PicHeight * PicRate)
        End If

        ' Any earlier copy is deleted first, so SaveAs writes a new file.
        If Trim(Dir("C:\EXCEL-PIC\MA-2221SK.XLSX")) <> "" Then Kill("C:\EXCEL-PIC\MA-2221SK.XLSX")
        oSheet.SaveAs("C:\EXCEL-PIC\MA-2221SK.XLSX")
        oBook.Close()
        oXL.Quit()
        oXL = Nothing

    End Sub

End Class
