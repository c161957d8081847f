' Shows a prompt label with an order-number text box beside it on the same row, sizing and placing
' both from ProSinMdl01 scale factors.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

#Region "Procedure : 設定單頭 FOR Lable"
    ''' <summary>
    ''' ScrRate scales every vertical value and ScrRate2 every horizontal one, so the layout keeps
    ''' its proportions.
    ''' </summary>
    Public Sub RcrdItemSeek()
        '處理 FOR Lable
        Me.LblNbr1.Visible = True                                   '設定 Label 顯示
        Me.LblNbr1.AutoSize = True                                  '自動調整大小
        LblNbr1.Top = CInt(ProSinMdl01.ScrRate * 300)               '(顯示)垂直位置
        LblNbr1.Left = CInt(ProSinMdl01.ScrRate2 * 0)               '(顯示)水平位置
        LblNbr1.Height = CInt(ProSinMdl01.ScrRate * 300)            '(顯示)高度
        LblNbr1.Width = CInt(ProSinMdl01.ScrRate2 * 6500)           '(顯示)寬度
        Me.LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  " '顯示內容
        '處理 FOR TEXT
        Me.TxtNbr4.Visible = True                                   '設定 文字方塊 顯示
        TxtNbr4.Top = CInt(ProSinMdl01.ScrRate * 300)               '(顯示)垂直位置
        ' The box starts at 6500 units, where the label's width ends; with ScrRate2 at 0.5 the
        ' label spans 0 to 3250 and the box starts at 3250.
        TxtNbr4.Left = CInt(ProSinMdl01.ScrRate2 * 6500)            '(顯示)水平位置
        TxtNbr4.Height = CInt(ProSinMdl01.ScrRate * 300)            '(顯示)高度
        TxtNbr4.Width = CInt(ProSinMdl01.ScrRate2 * 2000)           '(顯示)寬度
        TxtNbr4.Text = ""                                           '內定值
        ' Input is cut off at 14 characters.
        TxtNbr4.MaxLength = 14                                      '最大輸入字數設定
        ' Focus is set last, after the box is visible and cleared, so typing goes straight into
        ' it.
        TxtNbr4.Focus()                                             '游標所在
    End Sub
#End Region

End Class
