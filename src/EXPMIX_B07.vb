' Lays out ExpMix as a signature-placement screen for one of eight picture types held in PicType:
' four document families, each with an EXCEL and a PRINT variant. PiQtSignForEXCEL picks a
' signature image from C:\TOPEXP, trying BMP, then PNG, then JPG, and falls back to a sample JPG
' it generates once. It then seeks that image's row by name in Rs29, creating a default row when
' none exists, to get the scale rates and offsets. These values pass through Text20–Text23 and
' size bm_dest, which is drawn into PicSignA under a light-blue Text30 band showing the allowed
' width. The labels, input boxes and Cmd3(21)/Cmd3(22) are laid out below, and ExcelSignOder is
' called last.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    '========================
    Public Sub PiQtSignForEXCEL()
        Call ControlHide()

        Top = 0
        Left = 0
        ' The form is pinned to the screen corner and sized from ScrRate and ScrRate2, the same
        ' two factors that scale every control position further down.
        Height = QuareTecMdl01.ScrRate * 7200
        Width = QuareTecMdl01.ScrRate2 * 9600

        ' P/I and quotation block. The bitmap from an earlier call is disposed before bm_source is
        ' reassigned, which releases any file it was loaded from. Dir returns an empty string for
        ' a missing path, so the And test holds only when none of the three extensions exists.
        If PicType = "PIQTEXCEL" Or PicType = "PIQTPRINT" Then
            If bm_source IsNot Nothing Then bm_source.Dispose()
            If Trim(Dir("C:\TOPEXP\PIQTSIGN.BMP")) = "" And Trim(Dir("C:\TOPEXP\PIQTSIGN.PNG")) = "" And Trim(Dir("C:\TOPEXP\PIQTSIGN.JPG")) = "" Then
                MsgBox("請將你公司PI,QT的簽名圖檔 .BMP 或 .PNG 或 .JPG 複製到 C:\TOPEXP  的資料夾, 並將他改名為 PIQTSIGN.BMP或.PNG或.JPG ")
                ' The sample JPG is written only when it is not already on disk, from the image
                ' currently in PicSignA, so later runs load the saved file instead of regenerating
                ' it.
                If Trim(Dir("C:\TOPEXP\PIQTSAMPLE.JPG")) = "" Then

                    bm_source = New Bitmap(PicSignA.Image)
                    bm_source.Save("C:\TOPEXP\PIQTSAMPLE.JPG")
                    bm_source.Dispose()

                End If
                ' LogoName set here becomes the key for the Rs29 seek below. This branch leaves
                ' PicRateW/H, PicLeft, PicTop and PicStatus as they were; the record lookup sets
                ' them for all eight picture types.
                bm_source = New Bitmap("C:\TOPEXP\PIQTSAMPLE.JPG")
                QuareTecMdl01.PicFileName = "C:\TOPEXP\PIQTSAMPLE.JPG"
                QuareTecMdl01.LogoName = "PIQTSAMPLE"
            Else
                ' When several signature files exist, BMP wins over PNG and PNG over JPG, and only
                ' the first match is loaded.
                If Trim(Dir("C:\TOPEXP\PIQTSIGN.BMP")) <> "" Then
                    bm_source = New Bitmap("C:\TOPEXP\PIQTSIGN.BMP")
                    QuareTecMdl01.PicFileName = "C:\TOPEXP\PIQTSIGN.BMP"
                    QuareTecMdl01.LogoName = "PIQTSIGN"
                Else
                    If Trim(Dir("C:\TOPEXP\PIQTSIGN.PNG")) <> "" Then
                        bm_source = New Bitmap("C:\TOPEXP\PIQTSIGN.PNG")
                        QuareTecMdl01.PicFileName = "C:\TOPEXP\PIQTSIGN.PNG"
                        QuareTecMdl01.LogoName = "PIQTSIGN"
                    Else
                        If Trim(Dir("C:\TOPEXP\PIQTSIGN.JPG")) <> "" Then
                            bm_source = New Bitmap("C:\TOPEXP\PIQTSIGN.JPG")
                            QuareTecMdl01.PicFileName = "C:\TOPEXP\PIQTSIGN.JPG"
                            QuareTecMdl01.LogoName = "PIQTSIGN"
                        End If
                    End If
                End If

                ' Rate 1 and zero offsets mark an unadjusted image; the lookup below replaces them
                ' with the stored row's values.
                QuareTecMdl01.PicRateW = 1
                QuareTecMdl01.PicRateH = 1
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0
                PicStatus = "HAVEPIC"

            End If
        End If

        ' Order block: same selection pattern with ORDERSIGN files, but its sample image is taken
        ' from PicOrderA instead of PicSignA.
        If PicType = "ODREXCEL" Or PicType = "ODRPRINT" Then
            If bm_source IsNot Nothing Then bm_source.Dispose()
            If Trim(Dir("C:\TOPEXP\ORDERSIGN.BMP")) = "" And Trim(Dir("C:\TOPEXP\ORDERSIGN.PNG")) = "" And Trim(Dir("C:\TOPEXP\ORDERSIGN.JPG")) = "" Then
                MsgBox("請將你公司 訂單 的簽名圖檔 .BMP 或 .PNG 或 .JPG 複製到 C:\TOPEXP  的資料夾, 並將他改名為 ORDERSIGN.BMP或.PNG或.JPG ")
                If Trim(Dir("C:\TOPEXP\ORDERSAMPLE.JPG")) = "" Then

                    bm_source = New Bitmap(PicOrderA.Image)
                    bm_source.Save("C:\TOPEXP\ORDERSAMPLE.JPG")
                    bm_source.Dispose()

                End If

                bm_source = New Bitmap("C:\TOPEXP\ORDERSAMPLE.JPG")
                QuareTecMdl01.PicFileName = "C:\TOPEXP\ORDERSAMPLE.JPG"
                QuareTecMdl01.LogoName = "ORDERSAMPLE"
            Else
                If Trim(Dir("C:\TOPEXP\ORDERSIGN.BMP")) <> "" Then
                    bm_source = New Bitmap("C:\TOPEXP\ORDERSIGN.BMP")
                    QuareTecMdl01.PicFileName = "C:\TOPEXP\ORDERSIGN.BMP"
                    QuareTecMdl01.LogoName = "ORDERSIGN"
                Else
                    If Trim(Dir("C:\TOPEXP\ORDERSIGN.PNG")) <> "" Then
                        bm_source = New Bitmap("C:\TOPEXP\ORDERSIGN.PNG")
                        QuareTecMdl01.PicFileName = "C:\TOPEXP\ORDERSIGN.PNG"
                        QuareTecMdl01.LogoName = "ORDERSIGN"
                    Else
                        If Trim(Dir("C:\TOPEXP\ORDERSIGN.JPG")) <> "" Then
                            bm_source = New Bitmap("C:\TOPEXP\ORDERSIGN.JPG")
                            QuareTecMdl01.PicFileName = "C:\TOPEXP\ORDERSIGN.JPG"
                            QuareTecMdl01.LogoName = "ORDERSIGN"
                        End If
                    End If
                End If
                QuareTecMdl01.PicRateW = 1
                QuareTecMdl01.PicRateH = 1
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0
                PicStatus = "HAVEPIC"
            End If
        End If


        ' English order block: same pattern with ODRENSIGN files, sample taken from PicSignA.
        If PicType = "ODRENEXCEL" Or PicType = "ODRENPRINT" Then
            If bm_source IsNot Nothing Then bm_source.Dispose()
            If Trim(Dir("C:\TOPEXP\ODRENSIGN.BMP")) = "" And Trim(Dir("C:\TOPEXP\ODRENSIGN.PNG")) = "" And Trim(Dir("C:\TOPEXP\ODRENSIGN.JPG")) = "" Then
                MsgBox("請將你公司 英文訂單 的簽名圖檔 .BMP 或 .PNG 或 .JPG 複製到 C:\TOPEXP  的資料夾, 並將他改名為 ODRENSIGN.BMP或.PNG或.JPG ")
                If Trim(Dir("C:\TOPEXP\ODRENSAMPLE.JPG")) = "" Then

                    bm_source = New Bitmap(PicSignA.Image)
                    bm_source.Save("C:\TOPEXP\ODRENSAMPLE.JPG")
                    bm_source.Dispose()

                End If
                bm_source = New Bitmap("C:\TOPEXP\ODRENSAMPLE.JPG")
                QuareTecMdl01.PicFileName = "C:\TOPEXP\ODRENSAMPLE.JPG"
                QuareTecMdl01.LogoName = "ODRENSAMPLE"
            Else
                If Trim(Dir("C:\TOPEXP\ODRENSIGN.BMP")) <> "" Then
                    bm_source = New Bitmap("C:\TOPEXP\ODRENSIGN.BMP")
                    QuareTecMdl01.PicFileName = "C:\TOPEXP\ODRENSIGN.BMP"
                    QuareTecMdl01.LogoName = "ODRENSIGN"
                Else
                    If Trim(Dir("C:\TOPEXP\ODRENSIGN.PNG")) <> "" Then
                        bm_source = New Bitmap("C:\TOPEXP\ODRENSIGN.PNG")
                        QuareTecMdl01.PicFileName = "C:\TOPEXP\ODRENSIGN.PNG"
                        QuareTecMdl01.LogoName = "ODRENSIGN"
                    Else
                        If Trim(Dir("C:\TOPEXP\ODRENSIGN.JPG")) <> "" Then
                            bm_source = New Bitmap("C:\TOPEXP\ODRENSIGN.JPG")
                            QuareTecMdl01.PicFileName = "C:\TOPEXP\ODRENSIGN.JPG"
                            QuareTecMdl01.LogoName = "ODRENSIGN"
                        End If
                    End If
                End If
                QuareTecMdl01.PicRateW = 1
                QuareTecMdl01.PicRateH = 1
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0
                PicStatus = "HAVEPIC"

            End If
        End If
        ' ===================================================================================================
        If PicType = "PKINEXCEL" Or PicType = "PKINPRINT" Then
            ' Packing and invoice block: same pattern with PKINSIGN files, sample taken from
            ' PicSignA.
            If bm_source IsNot Nothing Then bm_source.Dispose()
            If Trim(Dir("C:\TOPEXP\PKINSIGN.BMP")) = "" And Trim(Dir("C:\TOPEXP\PKINSIGN.PNG")) = "" And Trim(Dir("C:\TOPEXP\PKINSIGN.JPG")) = "" Then
                MsgBox("請將你公司PACKING,INVOICE 的簽名圖檔 .BMP 或 .PNG 或 .JPG 複製到 C:\TOPEXP  的資料夾, 並將他改名為 PKINSIGN.BMP或.PNG或.JPG ")
                If Trim(Dir("C:\TOPEXP\PKINSAMPLE.JPG")) = "" Then

                    bm_source = New Bitmap(PicSignA.Image)
                    bm_source.Save("C:\TOPEXP\PKINSAMPLE.JPG")
                    bm_source.Dispose()

                End If
                bm_source = New Bitmap("C:\TOPEXP\PKINSAMPLE.JPG")
                QuareTecMdl01.PicFileName = "C:\TOPEXP\PKINSAMPLE.JPG"
                QuareTecMdl01.LogoName = "PKINSAMPLE"
            Else
                If Trim(Dir("C:\TOPEXP\PKINSIGN.BMP")) <> "" Then
                    bm_source = New Bitmap("C:\TOPEXP\PKINSIGN.BMP")
                    QuareTecMdl01.PicFileName = "C:\TOPEXP\PKINSIGN.BMP"
                    QuareTecMdl01.LogoName = "PKINSIGN"
                Else
                    If Trim(Dir("C:\TOPEXP\PKINSIGN.PNG")) <> "" Then
                        bm_source = New Bitmap("C:\TOPEXP\PKINSIGN.PNG")
                        QuareTecMdl01.PicFileName = "C:\TOPEXP\PKINSIGN.PNG"
                        QuareTecMdl01.LogoName = "PKINSIGN"
                    Else
                        If Trim(Dir("C:\TOPEXP\PKINSIGN.JPG")) <> "" Then
                            bm_source = New Bitmap("C:\TOPEXP\PKINSIGN.JPG")
                            QuareTecMdl01.PicFileName = "C:\TOPEXP\PKINSIGN.JPG"
                            QuareTecMdl01.LogoName = "PKINSIGN"
                        End If
                    End If
                End If

                QuareTecMdl01.PicRateW = 1
                QuareTecMdl01.PicRateH = 1
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0

                PicStatus = "HAVEPIC"
            End If
        End If
        ' ===================================================================================================

        Call CallSignFile()

        ' Rs29 has to be open when CallSignFile returns, because Requery, Index and Seek act on it
        ' here without opening it. Index must be set before Seek, which lands on the first row
        ' whose PICNAME equals LogoName and leaves EOF true when there is none.
        QuareTecMdl01.Rs29.Requery()

        QuareTecMdl01.Rs29.Index = "PICNAME"

        QuareTecMdl01.Rs29.Seek(QuareTecMdl01.LogoName, ADODB.SeekEnum.adSeekFirstEQ)

        ' ----------------------- Start of Revised  APR 19 ,2018 ----------------------------- 
        ' Revised by adding that If PicName is not found in file, a new
        ' record will be made !    APR 19, 2018
        ' ----------------------------------------------------------------------------------- 

        ' --- Refresh will nullify the seek, so we should not do refresh

        If QuareTecMdl01.Rs29.EOF <> True Then

            ' LogoName is replaced by the stored name, trimmed.
            QuareTecMdl01.LogoName = Trim(QuareTecMdl01.Rs29.Fields("PICNAME").Value)

            ' EXCEL types read the PICE* columns and PRINT types the PICP* columns, so one row
            ' keeps separate placements for the two outputs.
            If PicType = "PIQTEXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODREXCEL" Or PicType = "ODRENEXCEL" Then
                QuareTecMdl01.PicRateW = QuareTecMdl01.Rs29.Fields("PICERATEWIDTH").Value
                QuareTecMdl01.PicRateH = QuareTecMdl01.Rs29.Fields("PICERATEHEIGHT").Value
                QuareTecMdl01.PicLeft = QuareTecMdl01.Rs29.Fields("PICELEFT").Value
                QuareTecMdl01.PicTop = QuareTecMdl01.Rs29.Fields("PICETOP").Value
            End If

            If PicType = "PIQTPRINT" Or PicType = "PKINPRINT" Or PicType = "ODRPRINT" Or PicType = "ODRENPRINT" Then
                QuareTecMdl01.PicRateW = QuareTecMdl01.Rs29.Fields("PICPRATEWIDTH").Value
                QuareTecMdl01.PicRateH = QuareTecMdl01.Rs29.Fields("PICPRATEHEIGHT").Value
                QuareTecMdl01.PicLeft = QuareTecMdl01.Rs29.Fields("PICPLEFT").Value
                QuareTecMdl01.PicTop = QuareTecMdl01.Rs29.Fields("PICPTOP").Value
            End If

            ' PicLocation comes from the row, not from the folder where the image file was found.
            QuareTecMdl01.PicLocation = QuareTecMdl01.Rs29.Fields("PICPATH").Value ' PICPATH

            ' If both rates are still 1, the row has never been adjusted. PicStatus then decides
            ' how PicSignA is placed further down: 1ST ignores the vertical offset.
            If QuareTecMdl01.PicRateW = 1 And QuareTecMdl01.PicRateH = 1 Then
                PicStatus = "1ST"
            Else
                PicStatus = "SAMPLEADJUSTED"
            End If

        Else
            ' ======================================================

            QuareTecMdl01.Rs29.AddNew()
            Dim dx As Integer
            Dim dy As Integer
            ' Every field first gets a neutral value: type 202 (adVarWChar in ADODB) gets an empty
            ' string and every other type gets 0, so no column is left unset at the first Update.
            dx = QuareTecMdl01.Rs29.Fields.Count - 1
            For dy = 0 To dx
                If QuareTecMdl01.Rs29.Fields(dy).Type = 202 Then
                    QuareTecMdl01.Rs29.Fields(dy).Value = ""
                Else
                    QuareTecMdl01.Rs29.Fields(dy).Value = 0
                End If
            Next

            QuareTecMdl01.Rs29.Fields("ITMREC").Value = QuareTecMdl01.Rs29.RecordCount

            ' The row is saved with neutral values first. The name, description and placement
            ' defaults are then written and saved by the second Update.
            QuareTecMdl01.Rs29.Update()

            ' LogoName is the name chosen from the files above, e.g. PIQTSIGN or PIQTSAMPLE, so
            ' each sign or sample name gets its own row.
            QuareTecMdl01.Rs29.Fields("PICNAME").Value = QuareTecMdl01.LogoName
            If PicType = "PIQTEXCEL" Or PicType = "PIQTPRINT" Then QuareTecMdl01.Rs29.Fields("PICTDES").Value = "P/I, QUOTATION SIGN"
            If PicType = "ODREXCEL" Or PicType = "ODRPRINT" Then QuareTecMdl01.Rs29.Fields("PICTDES").Value = "ORDER  SIGN"
            If PicType = "ODRENEXCEL" Or PicType = "ODRENPRINT" Then QuareTecMdl01.Rs29.Fields("PICTDES").Value = "ORDER  SIGN ENG ORDER"
            If PicType = "PKINEXCEL" Or PicType = "PKINPRINT" Then QuareTecMdl01.Rs29.Fields("PICTDES").Value = "PACKING, INVOICE SIGN"

            ' New rows start with zero offsets and rate 1 in both the print (PICP*) and EXCEL
            ' (PICE*) column sets.
            QuareTecMdl01.Rs29.Fields("PICPATH").Value = "C:\TOPEXP\" ' PICPATH
            QuareTecMdl01.Rs29.Fields("PICPLEFT").Value = 0
            QuareTecMdl01.Rs29.Fields("PICPTOP").Value = 0
            QuareTecMdl01.Rs29.Fields("PICPRATEWIDTH").Value = 1
            QuareTecMdl01.Rs29.Fields("PICPRATEHEIGHT").Value = 1
            QuareTecMdl01.Rs29.Fields("PICELEFT").Value = 0
            QuareTecMdl01.Rs29.Fields("PICETOP").Value = 0
            QuareTecMdl01.Rs29.Fields("PICERATEWIDTH").Value = 1
            QuareTecMdl01.Rs29.Fields("PICERATEHEIGHT").Value = 1
            QuareTecMdl01.Rs29.Update()

            QuareTecMdl01.LogoName = Trim(QuareTecMdl01.Rs29.Fields("PICNAME").Value)

            ' Both column sets hold the same defaults, so reading the PICP* columns serves either
            ' output here.
            QuareTecMdl01.PicRateW = QuareTecMdl01.Rs29.Fields("PICPRATEWIDTH").Value
            QuareTecMdl01.PicRateH = QuareTecMdl01.Rs29.Fields("PICPRATEHEIGHT").Value
            QuareTecMdl01.PicLeft = QuareTecMdl01.Rs29.Fields("PICPLEFT").Value
            QuareTecMdl01.PicTop = QuareTecMdl01.Rs29.Fields("PICPTOP").Value
            QuareTecMdl01.PicLocation = QuareTecMdl01.Rs29.Fields("PICPATH").Value

            PicStatus = "1ST"
        End If  'EOF(Rs29)

        ' Rs29 and Conn29 are closed before any drawing. Nothing below reads the recordset.
        QuareTecMdl01.Rs29.Close()
        QuareTecMdl01.Conn29.Close()
        QuareTecMdl01.RsOp29 = "N"

        Const W1 = 9600

        QuareTecMdl01.ScreenWidth = W1
        ' PaperWidth = 9600 × 10773 / 9600 = 10773, so ScreenRateW = 10773 / 9600 ≈ 1.122. That is
        ' the same factor used below to scale PRINT widths and the Text22 offset.
        QuareTecMdl01.PaperWidth = W1 * 10773 / 9600
        QuareTecMdl01.ScreenRateW = QuareTecMdl01.PaperWidth / QuareTecMdl01.ScreenWidth

        ' Only an unadjusted image (both rates 1) gets computed defaults that fit a fixed target
        ' width. Adjusted rows keep their stored numbers.
        If QuareTecMdl01.PicRateW = 1 And QuareTecMdl01.PicRateH = 1 Then
            If PicType = "PIQTEXCEL" Or PicType = "ODRENEXCEL" Then
                ' Example with a 500 × 200 image: 269.325 / 500 = 0.53865 becomes 0.539, since
                ' ##0.0## keeps at most three decimals. The height rate is 200 / 500 × 0.539 =
                ' 0.2156, giving 0.216, and PicLeft is 269.325 formatted without decimals, giving
                ' 269.
                QuareTecMdl01.PicRateW = CDbl(Format(269.325 / bm_source.Width, "##0.0##"))
                QuareTecMdl01.PicRateH = CDbl(Format((bm_source.Height / bm_source.Width * QuareTecMdl01.PicRateW), "##0.0##"))
                QuareTecMdl01.PicLeft = CDbl(Format(269.325, "####0"))
                QuareTecMdl01.PicTop = 0
            End If
            If PicType = "PIQTPRINT" Or PicType = "ODRENPRINT" Then
                ' The same 500 × 200 image gives 359.1 / 500 = 0.7182, stored as 0.718. The height
                ' rate is 200 / 500 = 0.4, without the width factor, and PicLeft is 359. Note that
                ' 359.1 = 269.325 / 0.75.
                QuareTecMdl01.PicRateW = CDbl(Format(359.1 / bm_source.Width, "##0.0##"))
                QuareTecMdl01.PicRateH = CDbl(Format((bm_source.Height / bm_source.Width), "##0.0##"))
                QuareTecMdl01.PicLeft = CDbl(Format(359.1, "####0"))
                QuareTecMdl01.PicTop = 0
            End If

            ' =========================================================================================================================

            If PicType = "ODREXCEL" Then
                ' Order types aim at twice the target widths (538.65 = 2 × 269.325, 718.2 = 2 ×
                ' 359.1) and start at the left edge with no offset.
                QuareTecMdl01.PicRateW = CDbl(Format(538.65 / bm_source.Width, "##0.0##"))
                QuareTecMdl01.PicRateH = CDbl(Format((bm_source.Height / bm_source.Width), "##0.0##"))
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0
            End If

            If PicType = "ODRPRINT" Then
                QuareTecMdl01.PicRateW = CDbl(Format(718.2 / bm_source.Width, "##0.0##"))
                QuareTecMdl01.PicRateH = CDbl(Format((bm_source.Height / bm_source.Width), "##0.0##"))
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0
            End If

            ' =========================================================================================================================

            If PicType = "PKINEXCEL" Then
                QuareTecMdl01.PicRateW = CDbl(Format(269.325 / bm_source.Width, "##0.0##"))
                QuareTecMdl01.PicRateH = CDbl(Format((bm_source.Height / bm_source.Width * QuareTecMdl01.PicRateW), "##0.0##"))
                QuareTecMdl01.PicLeft = CDbl(Format(269.325, "####0"))
                QuareTecMdl01.PicTop = 0
            End If

            ' PKINPRINT uses the PIQTPRINT target width, but with a left offset of 0 and a height
            ' rate that is multiplied by the width rate.
            If PicType = "PKINPRINT" Then
                QuareTecMdl01.PicRateW = CDbl(Format(359.1 / bm_source.Width, "##0.0##"))
                QuareTecMdl01.PicRateH = CDbl(Format((bm_source.Height / bm_source.Width * QuareTecMdl01.PicRateW), "##0.0##"))
                QuareTecMdl01.PicLeft = 0
                QuareTecMdl01.PicTop = 0
            End If
            ' The computed defaults are shown in the input boxes, where the user can later edit
            ' them.
            Text20.Text = QuareTecMdl01.PicRateW
            Text21.Text = QuareTecMdl01.PicRateH
            Text22.Text = QuareTecMdl01.PicLeft
            Text23.Text = QuareTecMdl01.PicTop

        Else
            Text20.Text = QuareTecMdl01.PicRateW
            Text21.Text = QuareTecMdl01.PicRateH
            Text22.Text = QuareTecMdl01.PicLeft
            Text23.Text = QuareTecMdl01.PicTop

        End If

        ' Both branches meet here. The four values are parsed back from Text20–Text23, so the text
        ' boxes hold the working copy; CDbl raises an error on text that is not a number.
        QuareTecMdl01.PicRateW = CDbl(Text20.Text)
        QuareTecMdl01.PicRateH = CDbl(Text21.Text)
        QuareTecMdl01.PicLeft = CDbl(Text22.Text)
        QuareTecMdl01.PicTop = CDbl(Text23.Text)
        ' -----------------------------

        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then bm_dest = New Bitmap(CInt(bm_source.Width * QuareTecMdl01.PicRateW / 0.75), CInt(bm_source.Height * QuareTecMdl01.PicRateH / 0.75))
        ' bm_dest size: EXCEL divides by 0.75, while PRINT multiplies the width by 10773/9600 and
        ' the height by 14000/7200. With the examples above, EXCEL gives 500 × 0.539 / 0.75 =
        ' 359.3 → 359 by 57.6 → 58. PRINT gives 500 × 0.718 × 1.1222 = 402.9 → 403 by 200 × 0.4 ×
        ' 1.9444 = 155.6 → 156.
        If PicType = "PIQTPRINT" Or PicType = "ODRPRINT" Or PicType = "PKINPRINT" Or PicType = "ODRENPRINT" Then bm_dest = New Bitmap(CInt(bm_source.Width * QuareTecMdl01.PicRateW * 10773 / 9600), CInt(bm_source.Height * QuareTecMdl01.PicRateH * 14000 / 7200))

        ' The previous Graphics is disposed before one is made for the new bm_dest. DrawImage
        ' stretches the whole source into the whole destination, so the rates alone decide the
        ' drawn size.
        If gr_dest IsNot Nothing Then gr_dest.Dispose()
        gr_dest = Graphics.FromImage(bm_dest)
        gr_dest.DrawImage(bm_source, 0, 0, bm_dest.Width, bm_dest.Height)


        ' -----------------------------

        Text30.Visible = True
        Text30.Top = 0
        Text30.Left = 0
        Text30.Height = QuareTecMdl01.ScrRate * 300

        ' The band spans the scaled left offset plus the image width. For EXCEL with PicLeft 269
        ' and a 359-pixel image: 269 × 10773 / 9600 ≈ 301.9, plus 359, gives about 661. PRINT adds
        ' 20 more.
        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then Text30.Width = (CInt(Text22.Text) * 10773 / 9600) + bm_dest.Width

        If PicType = "PIQTPRINT" Or PicType = "ODRPRINT" Or PicType = "PKINPRINT" Or PicType = "ODRENPRINT" Then Text30.Width = 20 + (CInt(Text22.Text) * 10773 / 9600) + bm_dest.Width

        Text30.BackColor = Color.LightBlue
        Text30.BorderStyle = BorderStyle.FixedSingle
        Text30.Text = "這是簽名檔可以放的寬度範圍, 你可以改變下列數據去調整位置 !!! "

        PicSignA.Visible = True

        ' For 1ST the image sits directly under the 300 × ScrRate band and Text23 is ignored;
        ' otherwise the downward offset is added. The horizontal position is Text22 in both cases,
        ' converted from text.
        If PicStatus = "1ST" Then
            PicSignA.Top = QuareTecMdl01.ScrRate * 300
            PicSignA.Left = Text22.Text
        Else
            PicSignA.Top = QuareTecMdl01.ScrRate * 300 + CInt(Text23.Text)
            PicSignA.Left = Text22.Text
        End If

        ' PicSignA takes bm_dest at its exact size, so the preview shows the image at its final
        ' pixel dimensions.
        PicSignA.Width = bm_dest.Width
        PicSignA.Height = bm_dest.Height
        PicSignA.Image = bm_dest

        Cmd3(21).Visible = True
        Cmd3(21).Top = QuareTecMdl01.ScrRate * 3000
        Cmd3(21).Left = 0
        Cmd3(21).Height = QuareTecMdl01.ScrRate * 300
        Cmd3(21).Width = QuareTecMdl01.ScrRate2 * 3000
        Cmd3(21).ForeColor = Color.Blue
        Cmd3(21).Text = "照下面數據重置圖片位置"

        Cmd3(22).Visible = True
        Cmd3(22).Top = QuareTecMdl01.ScrRate * 3400
        Cmd3(22).Left = 0
        Cmd3(22).Height = QuareTecMdl01.ScrRate * 300
        Cmd3(22).Width = QuareTecMdl01.ScrRate2 * 3000
        Cmd3(22).ForeColor = Color.Blue
        Cmd3(22).Text = "照下面數據存檔"
        Dim eq As Integer
        ' Label20–Label27 are stacked 300 × ScrRate apart, starting 400 × ScrRate under Cmd3(22);
        ' for example, eq = 2 sits at Cmd3(22).Top + ScrRate × 1000. Controls are looked up by
        ' name, so these exact names must exist on the form.
        For eq = 0 To 7

            Me.Controls("Label2" & eq).Visible = True
            Me.Controls("Label2" & eq).Top = Cmd3(22).Top + (QuareTecMdl01.ScrRate * 400) + (QuareTecMdl01.ScrRate * eq * 300)
            Me.Controls("Label2" & eq).Left = QuareTecMdl01.ScrRate2 * 800
            Me.Controls("Label2" & eq).Width = QuareTecMdl01.ScrRate2 * 2000
            Me.Controls("Label2" & eq).Height = QuareTecMdl01.ScrRate * 300

            ' Only rows 0–3 get an input box (Text20–Text23), on the same line as its label.
            If eq <= 3 Then
                Me.Controls("Text2" & eq).Visible = True
                Me.Controls("Text2" & eq).Top = Me.Controls("Label2" & eq).Top
                ' Me.Left was set to 0 at the top, so the input column lands at ScrRate2 × 2000.
                Me.Controls("Text2" & eq).Left = Me.Left + QuareTecMdl01.ScrRate2 * 2000
                Me.Controls("Text2" & eq).Width = QuareTecMdl01.ScrRate2 * 1000
                Me.Controls("Text2" & eq).Height = QuareTecMdl01.ScrRate * 300
            End If

        Next

        Label20.Text = "圖片寬度: 像素"
        Label21.Text = "圖片高度: 像素"

        ' EXCEL types label the offsets in points and PRINT types in pixels.
        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then

            Label22.Text = "右移點數:"
            Label23.Text = "下移點數:"

        Else

            Label22.Text = "右移像數:"
            Label23.Text = "下移像數:"
        End If

        ' Labels 24–27 show the source image's original size and zero offsets for reference next
        ' to the adjusted values.
        Label24.Text = "原來圖片寬度: 像素" & bm_source.Width

        Label25.Text = "原來圖片高度: 像素 " & bm_source.Height

        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then

            Label26.Text = "原來圖片右移: 點 0"
            Label27.Text = "原來圖片下移: 點 0"

        Else

            Label26.Text = "原來圖片右移: 像素0"
            Label27.Text = "原來圖片下移: 像素0"
        End If
        ' ExcelSignOder runs only after bm_dest, PicSignA and all four placement values have been
        ' set.
        Call ExcelSignOder()

    End Sub
    '===============================

End Class
