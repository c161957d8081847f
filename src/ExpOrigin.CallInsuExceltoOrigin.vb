' Builds a filled-in insurance spreadsheet from this form's text boxes. The method makes sure the
' output folders exist and copies the BLANKINSU.XLSX template to a per-record file named from
' ExpTableStru.PKTRN and PINO. It then opens that copy through Excel interop, writes the text box
' values into fixed cell ranges, computes the insured amount, saves, and closes Excel. Finally it
' hides the form's controls and shows CmdEnd as the finish button.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices.COMException
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Start row of the name block; with 10 the block spans E10 to L11.
    ''' </summary>
    Dim RowTrn As Double
    Dim Range1, Range2 As Object
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim InsuAmt As Double
    ''' <summary>
    ''' Path of the blank template that each output file is copied from.
    ''' </summary>
    Dim CHOFILE As String
    Dim WkSheet As String

    Public Sub CallInsuExceltoOrigin()
        If Trim(Dir(DistDir & "SHIPPING", FileAttribute.Directory)) = "" Then
            MkDir(DistDir & "SHIPPING")
        End If
        CHOFILE = DistDir & "SHIPPING\BLANKINSU.XLSX"
        '開啟 Excel 檔
        If Trim(Dir("C:\EXCELINSU", FileAttribute.Directory)) = "" Then
            MkDir("C:\EXCELINSU")
        End If
        ' Each call rebuilds the output from the template, replacing any earlier file for the same
        ' record.
        If Trim(Dir("C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")) = "" Then
            FileCopy(CHOFILE, "C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")
        Else
            Kill("C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")
            FileCopy(CHOFILE, "C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")
        End If
        oXL = New Microsoft.Office.Interop.Excel.Application
        ' The nested Finally blocks close the workbook and quit Excel even when filling fails, so
        ' no Excel process is left running.
        Try
        oBook = oXL.Workbooks.Open("C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")
        oSheet = oBook.Worksheets.Item(1)
        WkSheet = oSheet.Name
        ExcelVer = oXL.Version
        RowTrn = 10
        Range1 = "E" & RowTrn
        ' The + runs before the &, so RowTrn + 1 gives 11 and the result is "L11".
        Range2 = "L" & RowTrn + 1
        ' Assigning one value to a multi-cell range writes it into every cell. Application-level
        ' Range resolves against the active sheet.
        oXL.Range(Range1, Range2).Value = ENNAM
        Range1 = "F17"
        Range2 = "J17"
        oXL.Range(Range1, Range2).Value = Text85.Text
        Range1 = "N16"
        Range2 = "O18"
        oXL.Range(Range1, Range2).Value = Text810.Text
        Range1 = "F20"
        Range2 = "I20"
        oXL.Range(Range1, Range2).Value = Text86.Text
        Range1 = "M20"
        Range2 = "P20"
        oXL.Range(Range1, Range2).Value = Text87.Text
        Range1 = "D23"
        Range2 = "L23"
        oXL.Range(Range1, Range2).Value = Text818.Text
        Range1 = "D24"
        Range2 = "L24"
        oXL.Range(Range1, Range2).Value = Text819.Text
        Range1 = "D25"
        Range2 = "L25"
        oXL.Range(Range1, Range2).Value = Text820.Text
        Range1 = "D26"
        Range2 = "L26"
        oXL.Range(Range1, Range2).Value = Text821.Text
        Range1 = "D27"
        Range2 = "L27"
        oXL.Range(Range1, Range2).Value = Text815.Text
        Range1 = "D28"
        Range2 = "L28"
        oXL.Range(Range1, Range2).Value = ""
        Range1 = "O25"
        Range2 = "O25"
        oXL.Range(Range1, Range2).Value = Text89.Text
        Range1 = "E29"
        Range2 = "G30"
        oXL.Range(Range1, Range2).Value = Text842.Text & Text843.Text
        Range1 = "I29"
        Range2 = "K29"
        oXL.Range(Range1, Range2).Value = Text816.Text & Text817.Text
        Range1 = "H33"
        Range2 = "N33"
        oXL.Range(Range1, Range2).Value = Text832.Text
        Range1 = "H34"
        Range2 = "N34"
        oXL.Range(Range1, Range2).Value = Text833.Text
        Range1 = "H35"
        Range2 = "N35"
        oXL.Range(Range1, Range2).Value = Text834.Text
        Range1 = "H36"
        Range2 = "N36"
        oXL.Range(Range1, Range2).Value = Text835.Text
        Range1 = "G14"
        Range2 = "H15"
        oXL.Range(Range1, Range2).Value = Text813.Text
        Range1 = "O14"
        Range2 = "P15"
        ' If either text box is not numeric, the amount falls back to 0 and is written as "0.00".
        If (IsNumeric(Text814.Text)) And (IsNumeric(Text813.Text)) Then
            ' Insured amount is the base value plus the base times the rate as a percentage, rounded
            ' to three decimals; for example 10000 at 10 gives 10000 + 1000 = 11000.
            InsuAmt = CDbl(Text813.Text) + Math.Round(CDbl(Text813.Text) * CDbl(Text814.Text) / 100, 3)
        Else
            InsuAmt = 0
        End If
        ' The format adds grouping and two decimals, so 11000 becomes "11,000.00".
        oXL.Range(Range1, Range2).Value = Format(InsuAmt, "##,###,##0.00")
        Range1 = "L20"
        Range2 = "P20"
        ' This widens the earlier M20:P20 write to include L20.
        oXL.Range(Range1, Range2).Value = Text87.Text
        Range1 = "G21"
        Range2 = "J21"
        oXL.Range(Range1, Range2).Value = Text88.Text
        Range1 = "J14"
        Range2 = "J14"
        ' The rate is shown with a percent sign, so 10 becomes "10%".
        oXL.Range(Range1, Range2).Value = Text814.Text & "%"

        oSheet.SaveAs("C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")
        Finally
            Try
                ' Close(False) skips any save prompt, since SaveAs has already written the file.
                If oBook IsNot Nothing Then oBook.Close(False)
            Finally
                ' Quit sits in an inner Finally so it still runs if Close throws.
                oXL.Quit()
                oXL = Nothing
            End Try
        End Try
        ' Runs only after Excel is released. The button is then sized and placed using the ScrRate
        ' and ScrRate2 factors.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "國泰套表EXCEL轉好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub

End Class
