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

    ' XlBordersIndex and XlLineStyle are classes of constants, not enums: files import them as types
    ' (Imports ...Excel.XlBordersIndex) to write bare xlEdgeBottom, and an imported enum would also
    ' bring in System.Enum's shared Format, which hides Visual Basic's Format(value, "####") there.
    Public NotInheritable Class XlBordersIndex
        Private Sub New()
        End Sub
        Public Const xlEdgeLeft As Integer = 7
        Public Const xlEdgeTop As Integer = 8
        Public Const xlEdgeBottom As Integer = 9
        Public Const xlEdgeRight As Integer = 10
    End Class

    Public NotInheritable Class XlLineStyle
        Private Sub New()
        End Sub
        Public Const xlContinuous As Integer = 1
        Public Const xlDot As Integer = -4118
        Public Const xlDouble As Integer = -4119
        Public Const xlLineStyleNone As Integer = -4142
    End Class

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
