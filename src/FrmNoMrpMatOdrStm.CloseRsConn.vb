' Runs the entry screen for one order record on a form that keeps up to thirty-two numbered ADO
' recordset and connection pairs. Each pair has a "Y" open flag that CloseRsConn checks. The two
' layout routines share fourteen text-box and label rows, sized from ScrRate (vertical) and
' ScrRate2 (horizontal). LodRcInput shows blank or defaulted rows for a new record.
' LodRcrdAmdItemShow fills the same rows from the current row of Rs2. CmdSave_Click chooses the
' add or amend routine from Para, and CmdEnd_Click closes every flagged pair before it leaves the
' form.
Imports ADODB


Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports Microsoft.VisualBasic.PowerPacks.LineShape

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes every pair whose flag is "Y". Flags RsOp1 to RsOp30 are reset to "" after closing, so
    ''' a repeated call skips those pairs. A pair opened without its flag set to "Y" is never closed
    ''' here.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOpOdst = "Y" Then
            ' The recordset is closed before its connection. In ADO, closing the connection first
            ' also closes its recordsets, and the later Recordset.Close call would then raise an
            ' error.
            Rsodst.Close()
            Connodst.Close()
        End If
        If RsOpQtst = "Y" Then
            Rsqtst.Close()
            Connqtst.Close()
        End If
        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            ' Clearing the flag records that Rs1 and Conn1 are closed, so the next call will not
            ' close them twice.
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If
        If RsOp11 = "Y" Then
            Rs11.Close()
            Conn11.Close()
            RsOp11 = ""
        End If
        If RsOp12 = "Y" Then
            Rs12.Close()
            Conn12.Close()
            RsOp12 = ""
        End If
        If RsOp13 = "Y" Then
            Rs13.Close()
            Conn13.Close()
            RsOp13 = ""
        End If
        If RsOp14 = "Y" Then
            Rs14.Close()
            Conn14.Close()
            RsOp14 = ""
        End If
        If RsOp15 = "Y" Then
            Rs15.Close()
            Conn15.Close()
            RsOp15 = ""
        End If
        If RsOp16 = "Y" Then
            Rs16.Close()
            Conn16.Close()
            RsOp16 = ""
        End If
        If RsOp17 = "Y" Then
            Rs17.Close()
            Conn17.Close()
            RsOp17 = ""
        End If
        If RsOp18 = "Y" Then
            Rs18.Close()
            Conn18.Close()
            RsOp18 = ""
        End If
        If RsOp19 = "Y" Then
            Rs19.Close()
            Conn19.Close()
            RsOp19 = ""
        End If
        If RsOp20 = "Y" Then
            Rs20.Close()
            Conn20.Close()
            RsOp20 = ""
        End If
        If RsOp21 = "Y" Then
            Rs21.Close()
            Conn21.Close()
            RsOp21 = ""
        End If
        If RsOp22 = "Y" Then
            Rs22.Close()
            Conn22.Close()
            RsOp22 = ""
        End If
        If RsOp23 = "Y" Then
            Rs23.Close()
            Conn23.Close()
            RsOp23 = ""
        End If
        If RsOp24 = "Y" Then
            Rs24.Close()
            Conn24.Close()
            RsOp24 = ""
        End If
        If RsOp25 = "Y" Then
            Rs25.Close()
            Conn25.Close()
            RsOp25 = ""
        End If
        If RsOp26 = "Y" Then
            Rs26.Close()
            Conn26.Close()
            RsOp26 = ""
        End If
        If RsOp27 = "Y" Then
            Rs27.Close()
            Conn27.Close()
            RsOp27 = ""
        End If
        If RsOp28 = "Y" Then
            Rs28.Close()
            Conn28.Close()
            RsOp28 = ""
        End If
        If RsOp29 = "Y" Then
            Rs29.Close()
            Conn29.Close()
            RsOp29 = ""
        End If
        If RsOp30 = "Y" Then
            Rs30.Close()
            Conn30.Close()
            RsOp30 = ""
        End If
    End Sub
    ''' <summary>
    ''' Lays out the form for entering a new record. ControlHide and ControlHide2 run first, and
    ''' then this method makes its own explanation label, fourteen rows and two buttons visible.
    ''' </summary>
    Public Sub LodRcInput()
        Dim Inti As Integer
        ControlHide()
        ControlHide2()
        LblExp(0).Visible = True
        LblExp(0).Top = 0
        LblExp(0).Left = 0
        ' Sizes use base units scaled by ScrRate for heights and tops and by ScrRate2 for widths
        ' and lefts. The full width is 9600 base units.
        LblExp(0).Height = ScrRate * 600
        LblExp(0).Width = ScrRate2 * 9600
        If Para = "ODAD" Then LblExp(0).Text = "建立一張新的額外物料訂單須要輸入一些基本的記錄資料, 請你將這些資料輸入進去存檔 !!!"
        For Inti = 0 To 13
            Text3(Inti).Visible = True
            If Inti = 0 Or Inti = 2 Or Inti = 4 Or Inti = 6 Or Inti = 8 Or Inti = 10 Or Inti = 12 Then
            End If
            ' Rows are 400 units apart and start under the explanation label. With ScrRate = 1,
            ' row 3 gets top 0 + 600 + 1200 + 50 = 1850. Each box is 380 high, which leaves a
            ' 20-unit gap between rows.
            Text3(Inti).Top = LblExp(0).Top + LblExp(0).Height + ScrRate * Inti * 400 + ScrRate * 50
            Text3(Inti).Left = ScrRate2 * 50
            Text3(Inti).Height = ScrRate * 380
            Text3(Inti).Width = ScrRate2 * 2750
            ' Only the designer's default text "Text3" is cleared, so any text already in a box
            ' stays when the screen is reloaded.
            If Text3(Inti).Text = "Text3" Then Text3(Inti).Text = ""

            Label3(Inti).Visible = True
            If Inti = 0 Or Inti = 2 Or Inti = 4 Or Inti = 6 Or Inti = 8 Or Inti = 10 Or Inti = 12 Then
            End If
            Label3(Inti).Top = LblExp(0).Top + LblExp(0).Height + ScrRate * Inti * 400 + ScrRate * 50
            ' The label sits right of its box. With ScrRate2 = 1 it starts at 50 + 2750 + 100 =
            ' 2900 and is 6600 wide, so it ends at 9500, inside the 9600 width.
            Label3(Inti).Left = Text3(Inti).Left + Text3(Inti).Width + ScrRate2 * 100
            Label3(Inti).Height = ScrRate * 380
            Label3(Inti).Width = ScrRate2 * 6600
        Next Inti
        ' MaxLength limits only what the user types. Values the code assigns later are not cut to
        ' these lengths.
        Text3(0).MaxLength = 14
        Text3(1).MaxLength = 14
        Text3(2).MaxLength = 14
        Text3(3).MaxLength = 8
        Text3(4).MaxLength = 14
        Text3(5).MaxLength = 3
        Text3(6).MaxLength = 10
        Text3(7).MaxLength = 10
        Text3(8).MaxLength = 10
        Text3(9).MaxLength = 1
        Text3(10).MaxLength = 15
        Text3(11).MaxLength = 15
        Text3(12).MaxLength = 8
        Text3(13).MaxLength = 10
        If Para = "ODAD" Then Label3(0).Text = "物料訂單編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 _ 這個符號] [此欄位一定要輸入資料]"
        If Para = "ODAD" Then Label3(1).Text = "目前無用途 "
        Label3(2).Text = "目前無用途 "
        Label3(3).Text = "目前無用途 "
        Label3(4).Text = "目前無用途 "
        Label3(5).Text = "交易使用幣別 [固定  3 碼]"
        Label3(6).Text = "與本國幣之兌換比率 [此欄請輸入數字, 否則會以 1.0000 存檔]"
        If Para = "ODAD" Then Label3(7).Text = "下單日期 [最多 10 碼, 請依西元年/月/日方式輸入] [如 2001/1/18, 2005/10/20 ...ETC.]"
        If Para = "ODAD" Then Label3(8).Text = "交貨日期 [最多 10 碼, 請依西元年/月/日方式輸入] [如 2001/1/18, 2005/10/20 ...ETC.]"
        If Para = "ODAD" Then Label3(9).Text = "此單如果入庫時 [不入到總物料庫存表] 者, 請將 Y 改成 N ! 庫存單改成 S "
        Label3(10).Text = "我方訂單經辦業務 [最多 15 碼, ] [選擇性欄位]"
        Label3(11).Text = "我方訂單輸入人員 [最多 15 碼, ] [選擇性欄位]"
        If Para = "ODAD" Then Label3(12).Text = "此欄目前無用途"
        If Para = "ODAD" Then Label3(13).Text = "此欄目前無用途"
        ' Defaults are filled only into blank boxes. The currency comes from Version, and a
        ' Version other than TW, CN or EN leaves the box blank.
        If Trim(Text3(5).Text) = "" Then
            If Version = "TW" Then Text3(5).Text = "NT$"
            If Version = "CN" Then Text3(5).Text = "RMB"
            If Version = "EN" Then Text3(5).Text = "US$"
        End If
        ' The Double 1.0 is converted implicitly to text when it is assigned to Text.
        If Trim(Text3(6).Text) = "" Then Text3(6).Text = 1.0#
        ' Today and the delivery date below are converted to text using the current culture's date
        ' format.
        If Trim(Text3(7).Text) = "" Then Text3(7).Text = Today
        If Trim(Text3(8).Text) = "" Then Text3(8).Text = Date.Now.AddDays(30)
        ' "Y" is the default. The matching label asks for N or S in the other cases.
        If Trim(Text3(9).Text) = "" Then Text3(9).Text = "Y"
        ' Unlike the defaults above, boxes 12 and 13 are cleared unconditionally when Para is
        ' "ODAD".
        If Para = "ODAD" Then Text3(12).Text = ""
        If Para = "ODAD" Then Text3(13).Text = ""
        CmdSave.Visible = True
        ' CmdSave goes under row 13. With ScrRate = 1, its top is 5850 + 380 + 100 = 6330. The two
        ' buttons are each 4800 wide, so with ScrRate2 = 1 CmdEnd starts at 50 + 4800 = 4850.
        CmdSave.Top = Text3(13).Top + Text3(13).Height + ScrRate * 100
        CmdSave.Left = Text3(13).Left
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 500
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"
        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdSave.Left + CmdSave.Width
        CmdEnd.Width = ScrRate2 * 9600 / 2
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Text = "返          回"

    End Sub
    ''' <summary>
    ''' Uses the same row layout as LodRcInput but runs only ControlHide. It then loads the boxes
    ''' from Rs2, which must already be open and positioned on the record to amend.
    ''' </summary>
    Public Sub LodRcrdAmdItemShow()
        Dim Inti As Integer

        ControlHide()
        LblExp(0).Visible = True
        LblExp(0).Top = 0
        LblExp(0).Left = 0
        LblExp(0).Height = ScrRate * 600
        LblExp(0).Width = ScrRate2 * 9600
        LblExp(0).Text = "系統已將此張報價單紀錄調出, 請你修改資料 !!!"
        For Inti = 0 To 13
            Text3(Inti).Visible = True
            If Inti = 0 Or Inti = 2 Or Inti = 4 Or Inti = 6 Or Inti = 8 Or Inti = 10 Or Inti = 12 Then
            End If
            Text3(Inti).Top = LblExp(0).Top + LblExp(0).Height + ScrRate * Inti * 400 + ScrRate * 50
            Text3(Inti).Left = ScrRate2 * 50
            Text3(Inti).Height = ScrRate * 380
            Text3(Inti).Width = ScrRate2 * 2750
            If Text3(Inti).Text = "Text3" Then Text3(Inti).Text = ""

            Label3(Inti).Visible = True
            If Inti = 0 Or Inti = 2 Or Inti = 4 Or Inti = 6 Or Inti = 8 Or Inti = 10 Or Inti = 12 Then
            End If
            Label3(Inti).Top = LblExp(0).Top + LblExp(0).Height + ScrRate * Inti * 400 + ScrRate * 50
            Label3(Inti).Left = Text3(Inti).Left + Text3(Inti).Width + ScrRate2 * 100
            Label3(Inti).Height = ScrRate * 380
            Label3(Inti).Width = ScrRate2 * 6600
        Next Inti
        Text3(0).MaxLength = 14
        Text3(1).MaxLength = 14
        Text3(2).MaxLength = 14
        Text3(3).MaxLength = 8
        Text3(4).MaxLength = 14
        Text3(5).MaxLength = 3
        Text3(6).MaxLength = 10
        Text3(7).MaxLength = 10
        Text3(8).MaxLength = 10
        ' Here box 9 allows 10 characters, whereas LodRcInput limits it to 1.
        Text3(9).MaxLength = 10
        Text3(10).MaxLength = 15
        Text3(11).MaxLength = 15
        Text3(12).MaxLength = 8
        Text3(13).MaxLength = 10
        Label3(0).Text = "本廠報單編號 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 _ 這個符號] [此欄位一定要輸入資料]"
        Label3(1).Text = "客戶詢價單號 [最多 14 碼, ] [選擇性欄位]"
        Label3(2).Text = "此客戶的代碼 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 _ 這個符號] [此欄位一定要輸入資料]"
        Label3(3).Text = "此客戶的簡名 [最多  8 碼, [選擇性欄位]"
        Label3(4).Text = "此單銷往國家 [最多 14 碼, 不得有 ~!@#$%^&*()...萬用字元, 但可使用 _ 這個符號] [此欄位一定要輸入資料]"
        Label3(5).Text = "交易使用幣別 [固定  3 碼]"
        Label3(6).Text = "與本國幣之兌換比率 [此欄請輸入數字, 否則會以 1.0000 存檔]"
        Label3(7).Text = "客戶詢價日期 [最多 10 碼, 請依西元年.月.日方式輸入] [如 2001/1/18, 2005/10/20 ...ETC.]"
        Label3(8).Text = "此欄目前無用途"
        Label3(9).Text = "本廠報價日期 [最多 10 碼, 請依西元年.月.日方式輸入] [如 2001/1/18, 2008/9/20 ...ETC.]"
        Label3(10).Text = "我方訂單經辦業務 [最多 15 碼, ] [選擇性欄位]"
        Label3(11).Text = "我方訂單輸入人員 [最多 15 碼, ] [選擇性欄位]"
        Label3(12).Text = "此欄目前無用途"
        Label3(13).Text = "此欄目前無用途"
        ' Field values are assigned straight to Text. A DBNull value cannot convert to String, so
        ' these columns are expected to hold non-null values.
        Text3(0).Text = Rs2.Fields("MAODNBR").Value
        Text3(1).Text = Rs2.Fields("ODRNBR").Value
        Text3(2).Text = Rs2.Fields("CSTMCODE").Value
        ' When the stored customer code is blank, LCstmSnameFind runs, and box 3 keeps whatever
        ' text it holds after that call returns.
        If Trim(Rs2.Fields("CSTMCODE").Value) = "" Then
            LCstmSnameFind()
            Text3(3).Text = Text3(3).Text
        Else
            Text3(3).Text = Rs2.Fields("CSTMSNME").Value
        End If
        Text3(4).Text = Rs2.Fields("CNTY").Value
        ' A blank stored currency becomes "NT$" whatever Version is, unlike the Version-based
        ' default for new records.
        If Trim(Rs2.Fields("MDLR").Value) = "" Then Text3(5).Text = "NT$" Else Text3(5).Text = Rs2.Fields("MDLR").Value
        ' A stored rate of 0 is shown as 1, so the box never shows a zero rate.
        If Rs2.Fields("RATE").Value = 0 Then Text3(6).Text = 1 Else Text3(6).Text = Rs2.Fields("RATE").Value
        Text3(7).Text = Rs2.Fields("ODRDTE").Value
        Text3(8).Text = Rs2.Fields("DELDTE").Value
        Text3(9).Text = Rs2.Fields("CHKDEL").Value
        Text3(10).Text = Rs2.Fields("MAKER").Value
        Text3(11).Text = Rs2.Fields("KEYIN").Value
        Text3(12).Text = Rs2.Fields("DSCNT").Value
        Text3(13).Text = Rs2.Fields("DSCNTAMT").Value

        CmdSave.Visible = True
        CmdSave.Top = Text3(13).Top + Text3(13).Height + ScrRate * 100
        CmdSave.Left = Text3(13).Left
        CmdSave.Width = ScrRate2 * 9600 / 2
        CmdSave.Height = ScrRate * 500
        CmdSave.Text = "輸入完成後可按 PageDown 或點此一下存檔"
        CmdEnd.Visible = True
        CmdEnd.Top = CmdSave.Top
        CmdEnd.Left = CmdSave.Left + CmdSave.Width
        CmdEnd.Width = ScrRate2 * 9600 / 2
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Text = "返          回"

    End Sub

    ''' <summary>
    ''' Only Para = "RCDAMD" goes to the amend routine. Every other value, including "ODAD" and
    ''' "NOMRPRECHK", goes to LodrcAdd.
    ''' </summary>
    Private Sub CmdSave_Click()


        If Para = "NOMRPRECHK" Then
        End If

        If Para = "RCDAMD" Then
            Call LodrcdAmd()
            Exit Sub
        Else

            Call LodrcAdd()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Closes all flagged recordsets and connections before this form closes, so none stay open
    ''' after it. CMBALL is then shown in its place.
    ''' </summary>
    Private Sub CmdEnd_Click()
        CloseRsConn()
        Me.Close()
        CMBALL.Show()
    End Sub
End Class
