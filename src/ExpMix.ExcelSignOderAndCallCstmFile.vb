' Turns a signature or order picture into an Excel sheet or an on-screen preview, and loads the
' company header fields. ResetOrderAndSign rescales bm_source with the offsets and rates typed
' into Text20–Text23 and shows it in PicSignA or PicOrderA. For the Excel types it then quits the
' running Excel and calls ExcelSignOder, which opens a new workbook and places PicFileName at row
' 1. CallCstmFileA000 fills the OUR* fields and SignJpgName from record A000 of the customer list
' database. PictAAAA loads the logo into bm_source and shows it in PicSign.
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ADODB
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices


Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Dim MTIT
    Dim LINH As Single
    Dim FldLen1
    Dim FldLen2
    Dim FldLen3
    Dim FldLen4
    Dim FldLen5
    Dim FldLen6
    Dim FldLen7
    Dim FldLen8
    Dim FldLen9
    Dim FldLen10
    Dim FldChr1
    Dim FldChr2
    Dim FldChr3
    Dim FldChr4
    Dim FldChr5
    Dim FldChr6
    Dim FldChr7
    Dim FldChr8
    Dim FldChr9
    Dim FldChr10
    Dim EaMLen
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10 As Object
    Dim FldPnt1, FldPnt8, CX, FONTSZ, VOTP1 As Object
    Dim FSTPRT As String, TOPRINT As String, SHIPPED As String, TextHeightRate As Double
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet

    Dim XlsOpen As String

    Dim RowTrn As Double
    Dim Range1
    Dim Range2

    Sub ResetOrderAndSign()
        ' The four text boxes must hold numbers; CDbl or CInt throws on any other text.
        ProSinMdl01.PicRateW = CDbl(Text20.Text)
        ProSinMdl01.PicRateH = CDbl(Text21.Text)
        ProSinMdl01.PicLeft = CInt(Text22.Text)
        ProSinMdl01.PicTop = CInt(Text23.Text)
        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then
            ' With a 300×150 source and rates of 1, this gives 300/0.75 = 400 by 150/0.75 = 200
            ' pixels.
            Bm_ResetDest = New Bitmap(CInt(bm_source.Width * ProSinMdl01.PicRateW / 0.75), CInt(bm_source.Height * ProSinMdl01.PicRateH / 0.75))
        End If
        If PicType = "PIQTPRINT" Or PicType = "ODRPRINT" Or PicType = "PKINPRINT" Or PicType = "ODRENPRINT" Then
            ' With a 300×100 source and rates of 1, this gives CInt(336.66) = 337 by CInt(194.44)
            ' = 194 pixels. A PicType outside both lists leaves Bm_ResetDest holding its earlier
            ' bitmap.
            Bm_ResetDest = New Bitmap(CInt(bm_source.Width * ProSinMdl01.PicRateW * 10773 / 9600), CInt(bm_source.Height * ProSinMdl01.PicRateH * 14000 / 7200))
        End If
        ' Disposes the Graphics from the previous call before a new one replaces it.
        If gr_Reset IsNot Nothing Then gr_Reset.Dispose()
        gr_Reset = Graphics.FromImage(Bm_ResetDest)
        gr_Reset.DrawImage(bm_source, 0, 0, Bm_ResetDest.Width, Bm_ResetDest.Height)
        ' Signature types go to PicSignA. Every other type, including all the order and packing
        ' types, goes to PicOrderA.
        If PicType = "PIQTEXCEL" Or PicType = "PIQTPRINT" Then
            PicSignA.Top = ScrRate * 300 + CInt(Text23.Text)
            PicSignA.Left = Text22.Text
            PicSignA.Width = Bm_ResetDest.Width
            PicSignA.Height = Bm_ResetDest.Height
            PicSignA.BorderStyle = BorderStyle.None
            PicSignA.Image = Bm_ResetDest
        Else
            PicOrderA.Top = ScrRate * 300 + CInt(Text23.Text)
            PicOrderA.Left = Text22.Text
            PicOrderA.Width = Bm_ResetDest.Width
            PicOrderA.Height = Bm_ResetDest.Height
            PicOrderA.BorderStyle = BorderStyle.None
            PicOrderA.Image = Bm_ResetDest
        End If
        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then
            ' oXL must already be set by an earlier ExcelSignOder call. Quitting first means only
            ' the workbook built next stays open.
            oXL.Quit()
        End If
        ExcelSignOder()
    End Sub


    ''' <summary>
    ''' Only the four listed Excel types build a workbook. Print types do nothing
    ''' here.
    ''' </summary>
    Sub ExcelSignOder()
        If PicType = "PIQTPRINT" Or PicType = "PKINPRINT" Or PicType = "ODRPRINT" Then
        End If
        If PicType = "PIQTEXCEL" Or PicType = "ODREXCEL" Or PicType = "PKINEXCEL" Or PicType = "ODRENEXCEL" Then
            ' Because MTIT is set to "0" here, the block guarded by MTIT = "0" further down always
            ' runs in this method.
            MTIT = "0"
            oXL = New Microsoft.Office.Interop.Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)


            FldLen1 = 1077.3
            FldLen2 = 1077.3
            FldLen3 = 1077.3
            FldLen4 = 1077.3
            FldLen5 = 1077.3
            FldLen6 = 1077.3
            FldLen7 = 1077.3
            FldLen8 = 1077.3
            FldLen9 = 1077.3
            FldLen10 = 1077.3
            EaMLen = 0
            ' With EaMLen at 0, each column gets 1077.3 / 129.17118 ≈ 8.34 character units, so
            ' columns A–J are all the same width.
            FldChr1 = (FldLen1 + EaMLen) / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
            FldChr4 = (FldLen4 + EaMLen) / 129.17118
            FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
            FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
            FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr8 = (FldLen8 + EaMLen / 2) / 129.17118
            FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
            FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118
            oSheet.Range("A1").ColumnWidth = FldChr1
            oSheet.Range("B1").ColumnWidth = FldChr2
            oSheet.Range("C1").ColumnWidth = FldChr3
            oSheet.Range("D1").ColumnWidth = FldChr4
            oSheet.Range("E1").ColumnWidth = FldChr5
            oSheet.Range("F1").ColumnWidth = FldChr6
            oSheet.Range("G1").ColumnWidth = FldChr7
            oSheet.Range("H1").ColumnWidth = FldChr8
            oSheet.Range("I1").ColumnWidth = FldChr9
            oSheet.Range("J1").ColumnWidth = FldChr10
            If Version = "CN" Then

            Else

            End If
            LINH = 15.2851
            PAGEREST = 500
            SignHeight = 0
            ' Each call builds a fresh workbook, so the picture is always anchored at row 1.
            RowTrn = 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn


            If MTIT = "0" Then  '末头
                PicHeight = bm_source.Height
                PicWidth = bm_source.Width
                ' The picture's top is the top of the row-1 cell plus the Text23 offset. Its left
                ' is the Text22 offset alone.
                With oSheet.Cells(RowTrn, 1)
                    PicTop = Int(Text23.Text)
                    PicLeft = Int(Text22.Text)
                    PicRateW = CDbl(Text20.Text)
                    PicRateH = CDbl(Text21.Text)
                    ' The file is inserted both linked and saved with the workbook. Its size is
                    ' taken from bm_source scaled by the typed rates, so bm_source should be the
                    ' image loaded from PicFileName.
                    oSheet.Shapes.AddPicture(PicFileName, _
                    MsoTriState.msoCTrue, _
                    MsoTriState.msoCTrue, _
                    PicLeft, _
                    .Top + PicTop, _
                    PicWidth * PicRateW, _
                    PicHeight * PicRateH)
                    ' XlsOpen = "Y" records that an Excel instance is now open and showing.
                    XlsOpen = "Y"
                    oXL.Visible = True
                    oXL.UserControl = False
                    ' Button 20 of Cmd3 is placed below the form's top by ScrRate × 6000 and shown
                    ' in red alongside the open workbook.
                    Cmd3(20).Visible = True
                    Cmd3(20).Top = Me.Top + ScrRate * 6000
                    Cmd3(20).Left = Me.Left
                    Cmd3(20).Height = ScrRate * 400
                    Cmd3(20).Width = ScrRate2 * 4800
                    Cmd3(20).BackColor = Color.Red
                    Cmd3(20).Text = "SSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSS"
                End With
            End If
        End If
    End Sub

    Sub CallCstmFileA000()
        ' AdoCstmList runs before the database is opened here.
        AdoCstmList()
        ' Mdb12 ends in ";", so the concatenation in the connection string closes the Data Source
        ' part before the Jet password part.
        Mdb12 = OCstmDir & "CSTMLIST.MDB;"
        SqlString12 = "CSTMLIST"
        Conn12 = New ADODB.Connection
        Rs12 = New ADODB.Recordset
        Try
        Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Seek only works with a server-side cursor on a table opened directly (adCmdTableDirect),
        ' which is why these options are used.
        Rs12.Open(SqlString12, Conn12, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp12 = "Y"
        Rs12.Requery()
        Rs12.Index = "SNME"
        ' Looks up the first row whose SNME index key equals "A000". If no row matches, the record
        ' set is at EOF.
        Rs12.Seek("A000", ADODB.SeekEnum.adSeekFirstEQ)
        If Rs12.EOF = False Then
            If Trim(Rs12.Fields("NAMEA").Value) <> "" Then
                ' The name is written only when NAMEA has text. NAMEB is then appended after a
                ' space, even if NAMEB is empty.
                OURCO = Trim(Rs12.Fields("NAMEA").Value) + " " + Trim(Rs12.Fields("NAMEB").Value)
            Else
                OURCO = ""
            End If
            If Trim(Rs12.Fields("ADDA").Value) <> "" Or Trim(Rs12.Fields("ADDB").Value) <> "" Then
                ' Either part is enough to write the line. With ADDA empty and ADDB "X", the
                ' result is " X", with a leading space.
                OURADD1 = Trim(Rs12.Fields("ADDA").Value) + " " + Trim(Rs12.Fields("ADDB").Value)
            Else
                OURADD1 = ""
            End If
            If Trim(Rs12.Fields("ADDC").Value) <> "" Or Trim(Rs12.Fields("ADDD").Value) <> "" Then
                OURADD2 = Trim(Rs12.Fields("ADDC").Value) + " " + Trim(Rs12.Fields("ADDD").Value)
            Else
                OURADD2 = ""
            End If
            If Trim(Rs12.Fields("TEL1").Value) <> "" Then
                OURTEL = "TEL: " & Trim(Rs12.Fields("TEL1").Value)
            Else
                OURTEL = ""
            End If
            If Trim(Rs12.Fields("FAX1").Value) <> "" Then
                OURFAX = "FAX: " & Trim(Rs12.Fields("FAX1").Value)
            Else
                OURFAX = ""
            End If
            If Trim(Rs12.Fields("EMAIL1").Value) <> "" Then
                OUREMAIL = "E-MAIL: " & Trim(Rs12.Fields("EMAIL1").Value)
            Else
                OUREMAIL = ""
            End If
            If Trim(Rs12.Fields("OPERCCEL").Value) <> "" Then
                SignJpgName = Trim(Rs12.Fields("OPERCCEL").Value)
            Else
                SignJpgName = ""
            End If
        Else
            ' With no A000 row, every header field is cleared so no values from an earlier lookup
            ' remain.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            SignJpgName = ""
        End If
        Finally
            ' Runs even when Open throws, so both objects are closed and RsOp12 is reset to "N" on
            ' every path.
            If Rs12.State <> ADODB.ObjectStateEnum.adStateClosed Then Rs12.Close()
            If Conn12.State <> ADODB.ObjectStateEnum.adStateClosed Then Conn12.Close()
            RsOp12 = "N"
        End Try
    End Sub

    Sub PictAAAA()
        Dim Mgr As Graphics
        Dim img As System.Drawing.Image
        Dim rectF1 As RectangleF
        Dim Unit1 As GraphicsUnit
        PicRateW = 0.8
        PicRateH = 0.8
        ' A Graphics from CreateGraphics draws straight onto the control, and that drawing is lost
        ' on the next repaint. The Image property set below is what stays visible.
        Mgr = PicSign.CreateGraphics
        img = Image.FromFile("c:\jalmetro\companylogo.bmp")
        rectF1 = New RectangleF(0, 0, 800, 800)
        Unit1 = GraphicsUnit.Pixel
        ' Draws the top-left 800×800 pixels of the image at a point offset by 0.8 × its size. For
        ' a 500×400 logo, that point is (400, 320).
        Mgr.DrawImage(img, img.Width * PicRateW, img.Height * PicRateH, rectF1, Unit1)
        Mgr.Dispose()

        PicSign.Visible = True
        PicSign.Top = 0
        PicSign.Left = 0
        PicSign.Width = img.Width * PicRateW
        PicSign.Height = img.Height * PicRateH
        PicSign.Image = img
        MsgBox("XXXXXXX")



        Dim g_unit As GraphicsUnit = GraphicsUnit.Pixel
        PicRateW = 1
        PicRateH = 1
        ' Sets the shared bm_source, which ResetOrderAndSign later rescales.
        bm_source = New Bitmap("C:\JALMETRO\COMPANYLOGO.BMP")
        ' One pixel is added to each side, so a 500×400 logo gives a 501×401 bitmap.
        Dim bm_dest As New Bitmap(CInt(bm_source.Width * PicRateW) + 1, CInt(bm_source.Height * PicRateH) + 1)
        gr_dest = Graphics.FromImage(bm_dest)
        gr_dest.DrawImage(bm_source, 0, 0, bm_dest.Width, bm_dest.Height)

        PicSign.Visible = True
        PicSign.Top = 0
        PicSign.Left = 0
        PicSign.Width = bm_dest.Width
        PicSign.Height = bm_dest.Height
        PicSign.BorderStyle = 1
        PicSign.Image = bm_dest
        ' img is disposed only after PicSign.Image has been switched to bm_dest, so the control no
        ' longer shows the disposed image.
        img.Dispose()
        MsgBox("XXXXXXX")

    End Sub

End Class
