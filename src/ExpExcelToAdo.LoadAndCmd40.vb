' Sets up a form for defining how the columns of an Excel sheet map to program fields, with a
' layout chosen by the mode string PIQT. On load, the form sizes itself, places a row of three
' buttons along the top and, in most modes, a block of instruction labels. Clicking Cmd40 hides
' controls through ControlHide, then shows a prompt, an input box and a confirm button suited to
' the mode. Every position and size is a base value multiplied by QuareTecMdl01.ScrRate for
' vertical measures or ScrRate2 for horizontal ones, so one base grid scales to the screen.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.io
Imports Microsoft.VisualBasic
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports JRO
Imports ADOX


Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Graphics object for Pic1, created once during Load and kept for the life of the form.
    ''' </summary>
    Dim g As Graphics

    Public Sub TEXTX()

    End Sub

    ''' <summary>
    ''' Handles the form's Load event: applies control setup, sizes the form, then lays out buttons
    ''' and labels according to PIQT.
    ''' </summary>
    Private Sub ExpExcelToAdo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pic1 為容器物件 !! 通常是一個 Frame

        g = Pic1.CreateGraphics

        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run and is set back to "N"
        ' afterwards, so code that reads the flag later sees "N".
        QuareTecMdl01.FormBgn = "Y"
        Call ControlHide()
        Call CHANGETEXTBOXSTYLE()
        QuareTecMdl01.FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha

        ' EXPALL is hidden on load whatever the mode is.
        EXPALL.Visible = False

        ' Places the form at the origin with a base size of 9600 wide by 7200 high, scaled by
        ' ScrRate2 and ScrRate respectively.
        Me.Top = 0 * QuareTecMdl01.ScrRate
        Me.Left = 0 * QuareTecMdl01.ScrRate2
        Me.Height = QuareTecMdl01.ScrRate * 7200
        Me.Width = QuareTecMdl01.ScrRate2 * 9600


        ' The barcode mode gets only the three top buttons. WORKSHEET and every other PIQT value
        ' also get nine instruction labels.
        If PIQT = "CSXLSTOCSTMBARCODE" Then
            Cmd40.Visible = True
            Cmd40.Top = 0 * QuareTecMdl01.ScrRate
            Cmd40.Left = 0 * QuareTecMdl01.ScrRate2
            Cmd40.Height = QuareTecMdl01.ScrRate * 600
            ' Top row widths: Cmd40 is 4000, Cmd41 starts at 4000 and is 4000 wide, and CmdEnd
            ' starts at 8000 and is 1600 wide, so 4000 + 4000 + 1600 fills the 9600 form width
            ' exactly.
            Cmd40.Width = QuareTecMdl01.ScrRate2 * 4000
            Cmd40.Text = "設定修改 EXCEL 欄位對應表"


            Cmd41.Visible = True
            Cmd41.Top = 0 * QuareTecMdl01.ScrRate
            Cmd41.Left = 4000 * QuareTecMdl01.ScrRate2
            Cmd41.Height = QuareTecMdl01.ScrRate * 600
            Cmd41.Width = QuareTecMdl01.ScrRate2 * 4000
            ' In this mode Cmd41 shows no caption.
            Cmd41.Text = ""

            CmdEnd.Visible = True
            CmdEnd.Top = 0 * QuareTecMdl01.ScrRate
            CmdEnd.Left = 8000 * QuareTecMdl01.ScrRate2
            CmdEnd.Height = QuareTecMdl01.ScrRate * 600
            CmdEnd.Width = QuareTecMdl01.ScrRate2 * 1600
            CmdEnd.Text = "離  開"

        ElseIf PIQT = "WORKSHEET" Then
            Cmd40.Visible = True
            Cmd40.Top = 0 * QuareTecMdl01.ScrRate
            Cmd40.Left = 0 * QuareTecMdl01.ScrRate2
            Cmd40.Height = QuareTecMdl01.ScrRate * 600
            Cmd40.Width = QuareTecMdl01.ScrRate2 * 4000
            Cmd40.Text = "設定修改 EXCEL 欄位對應表"


            Cmd41.Visible = True
            Cmd41.Top = 0 * QuareTecMdl01.ScrRate
            Cmd41.Left = 4000 * QuareTecMdl01.ScrRate2
            Cmd41.Height = QuareTecMdl01.ScrRate * 600
            Cmd41.Width = QuareTecMdl01.ScrRate2 * 4000

            CmdEnd.Visible = True
            CmdEnd.Top = 0 * QuareTecMdl01.ScrRate
            CmdEnd.Left = 8000 * QuareTecMdl01.ScrRate2
            CmdEnd.Height = QuareTecMdl01.ScrRate * 600
            CmdEnd.Width = QuareTecMdl01.ScrRate2 * 1600
            CmdEnd.Text = "離  開"

            Dim i As Integer
            ' Labels LblExp0 to LblExp8 are found by name in the form's Controls collection. If a
            ' label under one of these exact names is missing, the lookup returns Nothing and the
            ' property access throws.
            For i = 0 To 8
                Controls("LblExp" & CStr(i)).Visible = True
                ' Labels stack 300 units apart, each 300 tall, starting below Cmd40. With Cmd40 at
                ' 0 and 600 tall, LblExp0 sits at ScrRate*900 and LblExp8 at
                ' ScrRate*(600+300+2400) = ScrRate*3300.
                Controls("LblExp" & CStr(i)).Top = Cmd40.Top + Cmd40.Height + QuareTecMdl01.ScrRate * (300 + 300 * i)
                Controls("LblExp" & CStr(i)).Left = Cmd40.Left
                Controls("LblExp" & CStr(i)).Height = QuareTecMdl01.ScrRate * 300
                Controls("LblExp" & CStr(i)).Width = QuareTecMdl01.ScrRate2 * 9600
            Next i

            ' The instruction text runs on from one label to the next in mid-sentence. If you edit
            ' one line, rebalance its neighbours so the text still fits the 9600 width.
            LblExp0.Text = "EXCEL 表要設定轉入以前,  請先將 EXCEL 還原成最單純的表. 1. 不要含有巨集  2. 所有合併格 "
            LblExp1.Text = "取消   3. 不等寬的格位如 - 公司台頭, 地址, 交易條件 ....等, 要刪除掉. 通常這些格位都放 "
            LblExp2.Text = "在頁首.  4. 非 EXCEL 內定的分隔頁要刪除.  5. 請將 EXCEL 表設定到 最適欄寬及欄高."
            LblExp3.Text = " "
            LblExp4.Text = "最單純的 EXCEL 工作表在轉換的過程中失誤率最小."
            LblExp5.Text = ""
            ' Factory wording is used for FAXLSTOSTM and customer wording for every other value.
            If PIQT = "FAXLSTOSTM" Then
                LblExp6.Text = "某一工廠通常有固定格式的 EXCEL 工作表. 設定工廠 EXCEL 欄位對應表可以將 EXCEL 中 A,B,C,"
                LblExp7.Text = "D,E,F,G...對應到我們那個欄位記錄下來, 以後該工廠的 EXCEL 就可直接轉入總檔及工廠檔中了 !"
            Else
                LblExp6.Text = "某一客戶通常有固定格式的 EXCEL 工作表. 設定客戶 EXCEL 欄位對應表可以將 EXCEL 中 A,B,C,"
                LblExp7.Text = "D,E,F,G...對應到我們那個欄位記錄下來, 以後該客戶的 EXCEL 就可直接轉入報價單或 P/I 了 !"
            End If
            LblExp8.Text = ""

        Else
            ' Default branch for any other PIQT value, such as CSXLSINPI, CSXLSINQT, FAXLSTOSTM or
            ' FALIST. It uses the same layout as the WORKSHEET branch.
            Cmd40.Visible = True
            Cmd40.Top = 0 * QuareTecMdl01.ScrRate
            Cmd40.Left = 0 * QuareTecMdl01.ScrRate2
            Cmd40.Height = QuareTecMdl01.ScrRate * 600
            Cmd40.Width = QuareTecMdl01.ScrRate2 * 4000
            Cmd40.Text = "設定修改 EXCEL 欄位對應表"

            Cmd41.Visible = True
            Cmd41.Top = 0 * QuareTecMdl01.ScrRate
            Cmd41.Left = 4000 * QuareTecMdl01.ScrRate2
            Cmd41.Height = QuareTecMdl01.ScrRate * 600
            Cmd41.Width = QuareTecMdl01.ScrRate2 * 4000
            ' Cmd41's caption is blanked only for these three values. For any other value it keeps
            ' whatever text it already had.
            If PIQT = "CSXLSINPI" Then
                Cmd41.Text = ""
            End If
            If PIQT = "CSXLSINQT" Then
                Cmd41.Text = ""
            End If
            If PIQT = "FAXLSTOSTM" Then
                Cmd41.Text = ""
            End If

            CmdEnd.Visible = True
            CmdEnd.Top = 0 * QuareTecMdl01.ScrRate
            CmdEnd.Left = 8000 * QuareTecMdl01.ScrRate2
            CmdEnd.Height = QuareTecMdl01.ScrRate * 600
            CmdEnd.Width = QuareTecMdl01.ScrRate2 * 1600
            CmdEnd.Text = "離  開"

            Dim i As Integer
            For i = 0 To 8
                Controls("LblExp" & CStr(i)).Visible = True
                Controls("LblExp" & CStr(i)).Top = Cmd40.Top + Cmd40.Height + QuareTecMdl01.ScrRate * (300 + 300 * i)
                Controls("LblExp" & CStr(i)).Left = Cmd40.Left
                Controls("LblExp" & CStr(i)).Height = QuareTecMdl01.ScrRate * 300
                Controls("LblExp" & CStr(i)).Width = QuareTecMdl01.ScrRate2 * 9600
            Next i

            LblExp0.Text = "EXCEL 表要設定轉入以前,  請先將 EXCEL 還原成最單純的表. 1. 不要含有巨集  2. 所有合併格 "
            LblExp1.Text = "取消   3. 不等寬的格位如 - 公司台頭, 地址, 交易條件 ....等, 要刪除掉. 通常這些格位都放 "
            LblExp2.Text = "在頁首.  4. 非 EXCEL 內定的分隔頁要刪除.  5. 請將 EXCEL 表設定到 最適欄寬及欄高."
            LblExp3.Text = " "
            LblExp4.Text = "最單純的 EXCEL 工作表在轉換的過程中失誤率最小."
            LblExp5.Text = ""
            If PIQT = "FAXLSTOSTM" Then
                LblExp6.Text = "某一工廠通常有固定格式的 EXCEL 工作表. 設定工廠 EXCEL 欄位對應表可以將 EXCEL 中 A,B,C,"
                LblExp7.Text = "D,E,F,G...對應到我們那個欄位記錄下來, 以後該工廠的 EXCEL 就可直接轉入總檔及工廠檔中了 !"
            Else
                LblExp6.Text = "某一客戶通常有固定格式的 EXCEL 工作表. 設定客戶 EXCEL 欄位對應表可以將 EXCEL 中 A,B,C,"
                LblExp7.Text = "D,E,F,G...對應到我們那個欄位記錄下來, 以後該客戶的 EXCEL 就可直接轉入報價單或 P/I 了 !"
            End If
            LblExp8.Text = ""

        End If

    End Sub

    ''' <summary>
    ''' Handles Cmd40 clicks. ControlHide runs first, so only the controls shown by the matching
    ''' mode block stay visible. The blocks are separate If tests on distinct values, so at most one
    ''' runs. If PIQT matches none of them, the click only hides controls.
    ''' </summary>
    Private Sub Cmd40_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd40.Click
        ' 設定 EXCEL 欄位對應表

        Call ControlHide()
        If PIQT = "CSXLSTOCSTMBARCODE" Then

            ' Prompt row: Label40 is 7600 wide at vertical 1000, and Text80 starts at 7600 on the
            ' same row and is 2000 wide, together spanning 9600.
            Label40.Visible = True
            Label40.Top = 1000 * QuareTecMdl01.ScrRate
            Label40.Left = 0 * QuareTecMdl01.ScrRate2
            Label40.Height = QuareTecMdl01.ScrRate * 300
            Label40.Width = QuareTecMdl01.ScrRate2 * 7600
            Label40.Text = "請輸入客戶簡名, 澳洲客戶BARCODE 匯入專用 ! 力求簡潔 !!"

            Text80.Visible = True
            Text80.Top = 1000 * QuareTecMdl01.ScrRate
            Text80.Left = 7600 * QuareTecMdl01.ScrRate2
            Text80.Height = QuareTecMdl01.ScrRate * 300
            Text80.Width = QuareTecMdl01.ScrRate2 * 2000
            ' Text80 is cleared on each click, so the short name has to be typed again.
            Text80.Text = ""

            ' The confirm button CmdChoose0 sits below the prompt at vertical 2000 and spans the
            ' full 9600 width.
            CmdChoose0.Visible = True
            CmdChoose0.Top = 2000 * QuareTecMdl01.ScrRate
            CmdChoose0.Left = 0 * QuareTecMdl01.ScrRate2
            CmdChoose0.Height = QuareTecMdl01.ScrRate * 600
            CmdChoose0.Width = QuareTecMdl01.ScrRate2 * 9600
            CmdChoose0.Text = "輸好客戶簡名後, 請點此一下 !! 以便將你設定或修改的對應欄位存入此客戶檔 !!!"

        End If
        ' FALIST shows only the confirm button. Text80 and Label40 stay hidden, so no name or code
        ' is entered in this mode.
        If PIQT = "FALIST" Then
            CmdChoose0.Visible = True
            CmdChoose0.Top = 2000 * QuareTecMdl01.ScrRate
            CmdChoose0.Left = 0 * QuareTecMdl01.ScrRate2
            CmdChoose0.Height = QuareTecMdl01.ScrRate * 600
            CmdChoose0.Width = QuareTecMdl01.ScrRate2 * 9600
            CmdChoose0.Text = "請點此一下 !! 以便將你設定或修改的對應欄位存入工廠名錄檔 !!!"
        End If
        If PIQT = "CSXLSINPI" Or PIQT = "CSXLSINQT" Then
            Label40.Visible = True
            Label40.Top = 1000 * QuareTecMdl01.ScrRate
            Label40.Left = 0 * QuareTecMdl01.ScrRate2
            Label40.Height = QuareTecMdl01.ScrRate * 300
            Label40.Width = QuareTecMdl01.ScrRate2 * 7600
            ' The prompt asks for the customer short name exactly as stored in the customer name
            ' and address data, without characters such as commas, brackets or symbols.
            Label40.Text = "請輸入客戶簡名, 此簡名要和你在客戶名址資料中的一樣 !! 不能用 ,()~!#@%$ 等通用字元 !!"

            Text80.Visible = True
            Text80.Top = 1000 * QuareTecMdl01.ScrRate
            Text80.Left = 7600 * QuareTecMdl01.ScrRate2
            Text80.Height = QuareTecMdl01.ScrRate * 300
            Text80.Width = QuareTecMdl01.ScrRate2 * 2000
            Text80.Text = ""

            CmdChoose0.Visible = True
            CmdChoose0.Top = 2000 * QuareTecMdl01.ScrRate
            CmdChoose0.Left = 0 * QuareTecMdl01.ScrRate2
            CmdChoose0.Height = QuareTecMdl01.ScrRate * 600
            CmdChoose0.Width = QuareTecMdl01.ScrRate2 * 9600
            CmdChoose0.Text = "輸好客戶簡名後, 請點此一下 !! 以便將你設定或修改的對應欄位存入此客戶檔 !!!"

        End If

        If PIQT = "FAXLSTOSTM" Then
            Label40.Visible = True
            Label40.Top = 1000 * QuareTecMdl01.ScrRate
            Label40.Left = 0 * QuareTecMdl01.ScrRate2
            Label40.Height = QuareTecMdl01.ScrRate * 300
            Label40.Width = QuareTecMdl01.ScrRate2 * 7600
            ' In factory mode the input is a factory code rather than a customer short name. It
            ' must match the factory name and address data.
            Label40.Text = "請輸入工廠代碼, 此代碼要和你在工廠名址資料中的一樣 !! 不能用 ,()~!#@%$ 等通用字元 !!"

            Text80.Visible = True
            Text80.Top = 1000 * QuareTecMdl01.ScrRate
            Text80.Left = 7600 * QuareTecMdl01.ScrRate2
            Text80.Height = QuareTecMdl01.ScrRate * 300
            Text80.Width = QuareTecMdl01.ScrRate2 * 2000
            Text80.Text = ""

            CmdChoose0.Visible = True
            CmdChoose0.Top = 2000 * QuareTecMdl01.ScrRate
            CmdChoose0.Left = 0 * QuareTecMdl01.ScrRate2
            CmdChoose0.Height = QuareTecMdl01.ScrRate * 600
            CmdChoose0.Width = QuareTecMdl01.ScrRate2 * 9600
            CmdChoose0.Text = "輸好工廠代碼後, 請點此一下 !! 以便將你設定或修改的對應欄位存入此工廠產品檔 !!!"

        End If

        If PIQT = "WORKSHEET" Then
            Label40.Visible = True
            Label40.Top = 1000 * QuareTecMdl01.ScrRate
            Label40.Left = 0 * QuareTecMdl01.ScrRate2
            Label40.Height = QuareTecMdl01.ScrRate * 300
            Label40.Width = QuareTecMdl01.ScrRate2 * 7600
            Label40.Text = " 此代碼要和你在工廠名址資料中的一樣 !!  !!"

            Text80.Visible = True
            Text80.Top = 1000 * QuareTecMdl01.ScrRate
            Text80.Left = 7600 * QuareTecMdl01.ScrRate2
            Text80.Height = QuareTecMdl01.ScrRate * 300
            Text80.Width = QuareTecMdl01.ScrRate2 * 2000
            ' WORKSHEET pre-fills Text80 with "WORKSHEET" instead of clearing it, so the user does
            ' not need to type a name.
            Text80.Text = "WORKSHEET"

            CmdChoose0.Visible = True
            CmdChoose0.Top = 2000 * QuareTecMdl01.ScrRate
            CmdChoose0.Left = 0 * QuareTecMdl01.ScrRate2
            CmdChoose0.Height = QuareTecMdl01.ScrRate * 600
            CmdChoose0.Width = QuareTecMdl01.ScrRate2 * 9600
            ' The confirm caption here refers to storing the mapping under WORKSHEET, which
            ' matches the pre-filled value.
            CmdChoose0.Text = "好後, 請點此一下 !! 以便將你設定或修改的對應欄位存入WORKSHEET !!!"

        End If

    End Sub

End Class
