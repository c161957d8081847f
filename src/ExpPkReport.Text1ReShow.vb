' Resets the packing-detail entry screen for the next carton. It shows the volume, gross-weight
' and last-package/total-package summaries, then makes the Text10–Text117 inputs visible, enabled
' and blank. It sets the help text for the two packing modes and puts focus on Text10.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft
Imports Microsoft.SqlServer
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Public Sub Text1ReShow()
        CmdMore.Visible = False
        ' FRTCAC "2" only switches the unit suffix to CBM; TTMEA itself is not converted.
        If ExpTableStru.FRTCAC = "2" Then
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
        End If
        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
        TXT1SHOW = "2"
        For K1 As Integer = 0 To 7
            If K1 <> 2 Then
                Me.Controls("Label1" & CStr(K1)).Visible = True
                Me.Controls("Label1" & CStr(K1)).Enabled = True
                Me.Controls("Text1" & CStr(K1)).Visible = True
                Me.Controls("Text1" & CStr(K1)).Enabled = True
                Me.Controls("Text1" & CStr(K1)).Text = ""
            Else
                If InsertType = "Y" Then
                    Me.Controls("Label1" & CStr(K1)).Visible = True
                    Me.Controls("Text1" & CStr(K1)).Visible = True
                    Me.Controls("Text1" & CStr(K1)).Enabled = True
                    Me.Controls("Text1" & CStr(K1)).Enabled = False
                Else
                    Me.Controls("Label1" & CStr(K1)).Visible = False
                    Me.Controls("Text1" & CStr(K1)).Visible = False
                End If
            End If
        Next K1
        ' Text18 through Text117 have no paired labels here; they are only shown, enabled and
        ' cleared.
        For K1 As Integer = 8 To 17
            Me.Controls("Text1" & CStr(K1)).Visible = True
            Me.Controls("Text1" & CStr(K1)).Enabled = True
            Me.Controls("Text1" & CStr(K1)).Text = ""
        Next K1

        Label17.Visible = True
        Label17.Enabled = True

        ' This runs after the fields are cleared, so any values PkaddItemValue fills in survive.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            PkaddItemValue()
        End If

        If Opt7True = "Y" Then
            LblExp20.Text =
            "你目前要做的是 [多樣裝多箱] 的裝箱明細, 數量已經在[主項]輸好了 !" & vbCrLf &
            "所以你只要輸入箱號材積重量 ! 每一箱各裝了主項多少請勿必於此畫面的 10 行內敘述完 ! " & vbCrLf &
            "箱號材積重量輸完後請點選 敘述第 1 行開始輸入敘述 ! 然後才按 PageDown 鍵 !"
        End If

        ' If Opt7True and Opt8True are both "Y", this message wins because it is assigned last.
        If Opt8True = "Y" Then
            LblExp20.Text =
            "你目前要做的是 [零件分裝] 的裝箱明細, 數量已經在[主項]輸好了, 所以你只要輸入箱號材積重量 !" & vbCrLf &
            "由於箱子內所裝的東西是主項中的某種零件, 系統會不斷的提供下面的畫面讓你輸入及敘述!" _
            & " 直到你讓" & vbCrLf & "[箱號, 材積, 重量 及 10 行敘述攔] 都讓他空白,按 PageDown 鍵才會停止 !" _
            & " 此點與多樣多箱不一樣"
        End If

        T1 = 0
        Text10.Focus()
    End Sub

End Class
