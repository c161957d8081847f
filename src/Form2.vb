' Collects six label lines and a carton-number range, builds one raw text job with one block per
' carton, and sends it straight to a chosen printer through the Windows spooler. The form keeps
' the chosen printer name and a cancel flag as shared state: the printer button sets the name, the
' print button reads both, and the cancel button sets the flag that the print loop polls.
' RawPrinterHelper calls the spooler in the fixed order open, start document, start page, write,
' end page, end document, close.
Imports System.Runtime.InteropServices

Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Six boxes, indexes 0 to 5, one per label line; StartPrint reads them in index order to build
    ''' every carton block.
    ''' </summary>
    Private txtLines(5) As TextBox
    Private txtStartBox, txtEndBox As TextBox
    Private lblStatus, lblFontInfo As Label
    Private btnFont, btnPrinter, btnPrint, btnCancela As Button
    Private selectedFont As Font = New Font("Microsoft YaHei", 12)
    ''' <summary>
    ''' Empty until a printer is picked in SelectPrinter; StartPrint will not run while it is still
    ''' empty.
    ''' </summary>
    Private printerName As String = ""
    ''' <summary>
    ''' Set only by the cancel button and cleared at the start of each print run; the print loop can
    ''' see the change only because it pumps events with Application.DoEvents.
    ''' </summary>
    Private cancelPrinta As Boolean = False
    Private fd As New FontDialog

    Public Sub New()
        Text = "嘜頭列印系統"
        Me.Size = New Size(600, 500)

        ' TextBox for lines C/NO., NAME, SPEC, SPEC, GW, COLOR
        Dim y As Integer = 20
        ' y advances 30 per box, so the six boxes sit at 20 through 170 and y leaves the loop at
        ' 200, where the carton-range row starts.
        For i As Integer = 0 To 5
            txtLines(i) = New TextBox() With {
                .Location = New Point(20, y),
                .Width = 300,
                .Text = $"Line {i + 1}"
                }
            Controls.Add(txtLines(i))
            y += 30
        Next

        ' Font selection
        btnFont = New Button() With {
            .Text = "選字型",
            .Location = New Point(350, 20)
            }
        AddHandler btnFont.Click, AddressOf SelectFont
        Controls.Add(btnFont)

        lblFontInfo = New Label() With {
            .Text = "字型: Microsoft YaHei, 12",
            .Location = New Point(350, 60),
            .AutoSize = True
            }
        Controls.Add(lblFontInfo)

        ' Printer selection
        btnPrinter = New Button() With {
            .Text = "選印表機",
            .Location = New Point(350, 100)
        }
        AddHandler btnPrinter.Click, AddressOf SelectPrinter
        Controls.Add(btnPrinter)

        ' Carton number range
        Controls.Add(New Label() With {.Text = "起始箱號:", .Location = New Point(20, y)})
        txtStartBox = New TextBox() With {.Location = New Point(150, y), .Width = 50}
        Controls.Add(txtStartBox)
        ' The second range row sits at y 230; the buttons go 50 further down and the status label
        ' 50 below them.
        y += 30
        Controls.Add(New Label() With {.Text = "結束箱號:", .Location = New Point(20, y)})
        txtEndBox = New TextBox() With {.Location = New Point(150, y), .Width = 50}
        Controls.Add(txtEndBox)

        ' Print button
        y += 50
        btnPrint = New Button() With {
            .Text = "開始列印",
            .Location = New Point(20, y)
        }
        AddHandler btnPrint.Click, AddressOf StartPrint
        Controls.Add(btnPrint)

        ' Cancel button
        btnCancela = New Button() With {
            .Text = "取消",
            .Location = New Point(120, y)
            }
        AddHandler btnCancela.Click, AddressOf CancelPrt
        Controls.Add(btnCancela)

        ' Status label
        lblStatus = New Label() With {
            .Text = "狀態: 等待操作",
            .Location = New Point(20, y + 50),
            .AutoSize = True
        }
        Controls.Add(lblStatus)
    End Sub

    Private Sub SelectFont(sender As Object, e As EventArgs)
        ' A new dialog is created on each click and seeded with the current selection, so it opens
        ' on the last chosen font; the selection changes only when the user confirms with OK.
        fd = New FontDialog()
        fd.Font = selectedFont
        If fd.ShowDialog() = DialogResult.OK Then
            selectedFont = fd.Font
            lblFontInfo.Text = $"字型: {selectedFont.Name}, {selectedFont.Size}, {selectedFont.Bold},{selectedFont.Italic} "
        End If
    End Sub
    Private Sub SelectPrinter(sender As Object, e As EventArgs)
        Dim pd As New PrintDialog()
        If pd.ShowDialog() = DialogResult.OK Then
            ' Only the name is kept; it is later passed to the spooler to open the printer, and
            ' the rest of the dialog's settings are dropped.
            printerName = pd.PrinterSettings.PrinterName
            lblStatus.Text = $"選擇印表機: {printerName}"
        End If
    End Sub

    ''' <summary>
    ''' Validates the inputs, builds the whole job in memory carton by carton, then sends it in one
    ''' spooler call after the loop, so nothing reaches the printer while the status shows carton
    ''' numbers.
    ''' </summary>
    Private Sub StartPrint(sender As Object, e As EventArgs)
        If printerName = "" Then
            MessageBox.Show("請先選擇印表機")
            Return
        End If

        Dim startBox As Integer
        Dim endBox As Integer
        ' Both ends must parse as integers, and OrElse skips the second parse when the first one
        ' fails. A start above the end is not rejected: the loop then runs zero times and only the
        ' reset prefix is sent.
        If Not Integer.TryParse(txtStartBox.Text, startBox) OrElse Not Integer.TryParse(txtEndBox.Text, endBox) Then
            MessageBox.Show("請輸入正確的箱號範圍")
            Return
        End If

        ' Cleared here so that a cancel from an earlier run does not stop this one.
        cancelPrinta = False
        lblStatus.Text = "列印中..."

        ' TSC/SPL ESC sequence
        Dim escReset As String = Chr(27)
        Dim crlf As String = vbCrLf
        ' escReset is written once at the head of the job and escFinish after every carton block,
        ' so a range of 3 cartons yields one prefix and three terminators.
        Dim escFinish As String = Chr(27) & Chr(2)

        ' Full print data construction
        Dim allPrintData As String = escReset
        For box As Integer = startBox To endBox
            If cancelPrinta Then
                lblStatus.Text = "列印已取消"
                Exit For
            End If

            Dim boxData As String = ""
            For i As Integer = 0 To 5
                Dim line = txtLines(i).Text
                If line.Contains("C/NO.") Then
                    line = $"C/NO. {box}"
                End If
                boxData &= line & crlf
            Next

            ' Each block and its terminator are appended to one string; after a cancel, the blocks
            ' built so far are still sent below.
            allPrintData &= boxData & escFinish
            lblStatus.Text = $"列印箱號: {box}"
            Application.DoEvents() ' Allow UI update/cancel
        Next

        ' Send data directly to printer
        If Not RawPrinterHelper.SendStringToPrinter(printerName, allPrintData) Then
            ' A send failure overrides every other status; on success the cancel message set in
            ' the loop is kept, and otherwise the done message is shown.
            lblStatus.Text = "列印失敗"
        ElseIf Not cancelPrinta Then
            lblStatus.Text = "列印完成"
        End If
    End Sub
    Private Sub CancelPrt(sender As Object, e As EventArgs)
        ' Only sets the flag; the running loop notices it on its next carton, after DoEvents has
        ' handled this click.
        cancelPrinta = True
    End Sub

End Class

''' <summary>
''' Wrapper around winspool.drv with shared members only; callers use SendStringToPrinter rather
''' than the raw declarations.
''' </summary>
Public Class RawPrinterHelper
    ' Structure and API declarations to send raw data to the printer
    Public Structure DOCINFOA
        ''' <summary>
        ''' Field order and ANSI string pointers follow the native DOC_INFO_1 layout that
        ''' StartDocPrinter reads at level 1.
        ''' </summary>
        <MarshalAs(UnmanagedType.LPStr)> Public pDocName As String
        <MarshalAs(UnmanagedType.LPStr)> Public pOutputFile As String
        <MarshalAs(UnmanagedType.LPStr)> Public pDataType As String
    End Structure

    ''' <summary>
    ''' The A-suffixed entry point with ExactSpelling and Ansi marshaling takes the printer name as
    ''' an ANSI string; SetLastError keeps the Win32 error code readable after a False return.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="OpenPrinterA", SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function OpenPrinter(ByVal szPrinter As String, ByRef hPrinter As IntPtr, ByVal pd As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="ClosePrinter", SetLastError:=True, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="StartDocPrinterA", SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal level As Integer, ByRef di As DOCINFOA) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="EndDocPrinter", SetLastError:=True, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="StartPagePrinter", SetLastError:=True, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="EndPagePrinter", SetLastError:=True, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' pBytes points to unmanaged bytes, and dwWritten comes back with the count the spooler
    ''' accepted, which can be less than dwCount.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("winspool.Drv", EntryPoint:="WritePrinter", SetLastError:=True, ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
    Public Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal pBytes As IntPtr, ByVal dwCount As Integer, ByRef dwWritten As Integer) As Boolean
    End Function

    ' Method to send raw data as a string to the printer
    Public Shared Function SendStringToPrinter(ByVal printerName As String, ByVal text As String) As Boolean
        Dim hPrinter As IntPtr, di As New DOCINFOA(), dwWritten As Integer
        Dim pBytes As IntPtr, dwCount As Integer

        ' The byte count is taken before marshaling and is the length handed to WritePrinter, so
        ' the terminating null that StringToCoTaskMemAnsi appends is not sent.
        dwCount = System.Text.Encoding.Default.GetByteCount(text)
        di.pDocName = "Raw Print"
        ' RAW asks the spooler to pass the bytes to the printer without rendering, and leaving
        ' pOutputFile empty sends the job to the device rather than to a file.
        di.pDataType = "RAW"

        ' The result is False when the printer cannot be opened or the data is not fully written.
        If OpenPrinter(printerName, hPrinter, IntPtr.Zero) Then
            Dim ok As Boolean = False
            ' Each End call runs only when its matching Start succeeded, and ClosePrinter runs
            ' whenever the open succeeded, so handles are released on partial failure; ok stays
            ' False unless the write ran.
            If StartDocPrinter(hPrinter, 1, di) Then
                If StartPagePrinter(hPrinter) Then
                    ' Convert string to IntPtr and send
                    pBytes = System.Runtime.InteropServices.Marshal.StringToCoTaskMemAnsi(text)
                    ' Success needs both a True return and every byte written, for example 120
                    ' bytes counted and 120 written.
                    ok = WritePrinter(hPrinter, pBytes, dwCount, dwWritten) AndAlso dwWritten = dwCount
                    ' Freed once WritePrinter has returned, before the page and document are
                    ' ended.
                    System.Runtime.InteropServices.Marshal.FreeCoTaskMem(pBytes)
                    EndPagePrinter(hPrinter)
                End If
                EndDocPrinter(hPrinter)
            End If
            ClosePrinter(hPrinter)
            SendStringToPrinter = ok
        Else
            SendStringToPrinter = False
        End If
    End Function
End Class
