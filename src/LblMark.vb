' Lays out a bordered panel of twelve text boxes with a size label and a font-size slider, and
' shows the panel's size in millimetres. Load sets the window title and size, then calls
' ShowControl, which builds the boxes, wires the panel-resize and slider handlers, and fills the
' size label once. Moving the slider changes every box's font, and the label is then recomputed. A
' separate routine builds a raw text stream for ten labels and sends it to a named printer; Cancel
' closes the form and shows EXPALL.
Imports System
Imports System.Windows.Forms


Public Class LblMark
    ' 動態創建的 TextBox 集合
    Dim textBoxes(11) As TextBox   ' 假設最大數量為12

    Public Sub ControlHide()

    End Sub
    Public Sub ShowControl()
        ' 設定 Panel1 的顯示與樣式
        With Panel1
            .Visible = True
            .BorderStyle = BorderStyle.FixedSingle
            '長寬隨內部表單自動改變
            .Location = New Point(50, 80)
            ' GrowAndShrink lets the panel follow its boxes, so font changes resize it and raise
            ' SizeChanged.
            .AutoSize = True
            .AutoSizeMode = AutoSizeMode.GrowAndShrink

        End With

        ' 設定 LblSize 的顯示與樣式
        With LblSize
            .Visible = True
            .AutoSize = True
            .Location = New Point(50, 20)

        End With

        ' 設定 lblFontSize 的顯示與樣式
        With lblFontSize
            .Visible = True
            .AutoSize = True
            .Location = New Point(300, 20)
            .Text = "字型大小: 18"
        End With

        ' 設定 trackFontSize 的顯示與樣式
        With trackFontSize
            .Visible = True
            .Location = New Point(300, 40)
            .Minimum = 8
            .Maximum = 30
            .Value = 12
            .TickFrequency = 2
            .Width = 200
        End With

        ' 創建文字方框
        Dim boxWidth As Integer = 200           ' 方框宽度
        Dim boxHeight As Integer = 25           ' 方框固定高度
        Dim boxSpacing As Integer = 5           ' 方框之间的间距

        ' Each box sits 30 px below the previous one (25 high plus 5 gap), so box 11 starts at y =
        ' 11*30+10 = 340.
        For i As Integer = 0 To 11
            textBoxes(i) = New TextBox()
            textBoxes(i).Font = New Font("Microsoft YaHei", trackFontSize.Value)
            textBoxes(i).MaxLength = 20
            textBoxes(i).Width = boxWidth
            textBoxes(i).Height = boxHeight
            textBoxes(i).Location = New Point(10, i * (boxHeight + boxSpacing) + 10)
            Panel1.Controls.Add(textBoxes(i))
        Next

        ' 添加手動調整大小的事件處理
        AddHandler Panel1.SizeChanged, AddressOf UpdateLabel
        ' The handlers are attached only after all boxes exist, so a slider change never meets an
        ' empty slot.
        AddHandler trackFontSize.ValueChanged, AddressOf ChangeFontSize

        ' 初始化标签
        UpdateLabel(Nothing, Nothing)
    End Sub

    Private Sub LblMark_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 設置窗體大小
        Me.Text = "長方形方框示範"
        Me.Size = New Drawing.Size(Width:=820, Height:=600)
        ShowControl()

    End Sub
    Private Sub ChangeFontSize(sender As Object, e As EventArgs)
        ' 確保 Value 屬性有值
        Dim newSize As Integer = trackFontSize.Value
        lblFontSize.Text = $"字型大小: {newSize}"

        For Each tb As TextBox In textBoxes
            ' The new font keeps the box's family and changes only the size.
            tb.Font = New Font(tb.Font.FontFamily, newSize)
        Next

        UpdateLabel(Nothing, Nothing)
    End Sub
    Private Sub UpdateLabel(sender As Object, e As EventArgs)
        Dim panelWidth As Integer = Panel1.Width
        Dim panelHeight As Integer = Panel1.Height

        ' 計算 Panel 的尺寸（以毫米為單位）
        Dim dpiX As Single
        Using g As Drawing.Graphics = CreateGraphics()
            dpiX = g.DpiX
        End Using
        ' Pixels are converted to inches and then to millimetres; at 96 DPI, a 300 px width gives
        ' 300/96*25.4 = 79.375, shown as 79.4. Both dimensions use the horizontal DPI.
        Dim widthInMM As Single = (panelWidth / dpiX) * 25.4F
        Dim heightInMM As Single = (panelHeight / dpiX) * 25.4F

        ' 更新標籤文本
        LblSize.Text = $"方框尺寸: {widthInMM:F1} mm x {heightInMM:F1} mm"
    End Sub

    Private Sub PrintLabels()
        Dim printerName As String = "EPSON LQ-310"
        Dim printData As String = ""

        ' 打印機控制指令
        Dim escInitialize As String = Chr(27) & "@" ' 初始化打印機
        Dim lineBreak As String = vbCrLf

        ' 標籤內容
        Dim labelContent As String = $"{escInitialize}SAMPLEMARK{lineBreak}" &
                                 $"SANTO DOMINGO{lineBreak}" &
                                 $"C/NO.{lineBreak}" &
                                 $"MADE IN TAIWAN{lineBreak}" &
                                 $"ROC{lineBreak}" & lineBreak

        ' 打印 10 張標籤
        For i As Integer = 1 To 10   ' 生成打印字串
            ' On the third pass the digit 3 is appended after that label's trailing blank line, so
            ' it prints just before the next block's reset.
            If i = 3 Then   ' '中間錯位會導致問題,故意測試'生成
                printData &= labelContent & CStr(i)
            Else
                printData &= labelContent
            End If
        Next
        '----------------
        '----DOS數據直接印
        '----------------
        RawPrinterHelper.SendStringToPrinter(printerName, printData)
    End Sub
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' The form is closed rather than hidden before EXPALL is shown.
        Me.Close() ' 關閉當前子表單代替隱藏（或隱藏）
        EXPALL.Show()   ' 顯示主表單

    End Sub


End Class
