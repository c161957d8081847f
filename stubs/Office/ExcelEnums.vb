' Stand-in for the enums and constants of Microsoft.Office.Interop.Excel and Microsoft.Office.Core
' (Excel is a host program that cannot be had here). Only the names the program uses, with Excel's
' numeric values.

Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlNone = -4142
        xlCenter = -4108
        xlContinuous = 1
        xlGeneral = 1
    End Enum

    Public Enum XlBordersIndex
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum

    ' Named only by an Imports alias (ElleVanOdrp.2.vb).
    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum

    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignLeft = -4131
        xlHAlignCenter = -4108
        xlHAlignRight = -4152
    End Enum

    Public Enum XlVAlign
        xlVAlignTop = -4160
        xlVAlignCenter = -4108
    End Enum

    Public Enum XlPaperSize
        xlPaperLetter = 1
        xlPaperA4 = 9
    End Enum

    ' Named by Imports (ExpOdrP2.vb, ExpAcntToExcelRt.27.vb); SaveAs reads it as FileFormat.
    Public Enum XlFileFormat
        xlOpenXMLWorkbook = 51
        xlExcel8 = 56
    End Enum

    Public Enum XlPictureAppearance
        xlPrinter = 2
    End Enum

    Public Enum XlCopyPictureFormat
        xlPicture = -4147
    End Enum

End Namespace

Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoFalse = 0
        msoCTrue = 1
    End Enum

End Namespace
