' Button handlers for a form that pages through ADODB data views and returns to the EXPALL form.
' TxtR1Show picks the active view, and each handler branches on it to choose which of Rs2, Rs7,
' Rs12 or Rs15 to use and which display routine to call. Paging state is kept in PageBeginItem
' (plus PageBeginItem2 for two-key views). Cmd40 moves that start key back by Seek and
' MovePrevious, Cmd41 replaces it with PageEndItem, and the display routine is then called to
' redraw. The return buttons branch on Para to close open objects, clear their open flags, and
' either refresh the form or close it.
Imports ADODB
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the first row on the current page. Each paging handler passes it to Seek and then
    ''' rewrites it before calling a display routine.
    ''' </summary>
    Private PageBeginItem As String
    ''' <summary>
    ''' Only read here: when Seek on the current start key succeeds, Cmd41 copies it into
    ''' PageBeginItem to page forward.
    ''' </summary>
    Private PageEndItem As String
    ''' <summary>
    ''' Set to "Y" by Cmd43 just before PkBthMeaItemChoose is called after the sort order changes.
    ''' </summary>
    Private BeginShow As String
    ''' <summary>
    ''' Second key (BTH01) for the CMBRCRD and BTHMEA views. It is updated together with
    ''' PageBeginItem from the same row.
    ''' </summary>
    Private PageBeginItem2 As String
    ''' <summary>
    ''' BTHMEA counterpart of PageEndItem; Cmd41 copies it into PageBeginItem2 along with the first
    ''' key.
    ''' </summary>
    Private PageEndItem2 As String
    ''' <summary>
    ''' TxtR1Show is compared with literal view codes in every button handler. OperMode is only
    ''' written here, set to "AM" by CmdReturn1.
    ''' </summary>
    Private TxtR1Show, OperMode As String

    '********************************** PI 引出項目控制 *****************************************
    '
    Private Sub Cmd40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd40.Click

        '歸搬運移動

        'PAKING LIST PROCESS

        '數量統計表

        If TxtR1Show = "ODQTRCD" Then
            ' Positions on the first row whose key equals the current page start. If no row
            ' matches, EOF is true and the page start stays as it was.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                DD = 1
                ' Steps back at most 15 rows, taking each row's key as the new start. Starting at
                ' row 40, fifteen successful steps leave PageBeginItem at row 25's key. Starting
                ' at row 5, four steps succeed, the fifth reaches BOF, and the start becomes row
                ' 1's key.
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' MovePrevious past the first row leaves the cursor on BOF, where Fields
                        ' cannot be read. MoveNext returns to the first row so its key can be
                        ' taken.
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                ' The self-assignment keeps the old start key, so the redraw below shows the same
                ' page after the message.
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If

        '貨況數量統計
        If TxtR1Show = "CMBRCRD" Then
            ' Same backward paging, but it keeps PI01 and BTH01 from the same row. Seek uses only
            ' PageBeginItem, so PageBeginItem2 just follows whichever row the loop stops on.
            Rs7.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs7.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs7.MovePrevious()
                    If Not Rs7.BOF Then
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = DD + 1
                    Else
                        Rs7.MoveNext()
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            CmbRcdShow()
        End If

        '計量單位
        If TxtR1Show = "MEA" Then
            ' MEA pages Rs12 on its PI01 column only, ignoring BTH01.
            Rs12.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs12.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs12.MovePrevious()
                    If Not Rs12.BOF Then
                        PageBeginItem = Rs12.Fields("PI01").Value
                        DD = DD + 1
                    Else
                        Rs12.MoveNext()
                        PageBeginItem = Rs12.Fields("PI01").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            MeaRcdShow()
        End If


        '計量單位
        If TxtR1Show = "MEAAMT" Then
            ' MEAAMT pages Rs15, taking the start key from the FCTY column.
            Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs15.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs15.MovePrevious()
                    If Not Rs15.BOF Then
                        PageBeginItem = Rs15.Fields("FCTY").Value
                        DD = DD + 1
                    Else
                        Rs15.MoveNext()
                        PageBeginItem = Rs15.Fields("FCTY").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkMeaItemChoose()
        End If

        ' BTHMEA uses the same Rs12 as MEA but tracks the second key as well, like the CMBRCRD
        ' branch.
        If TxtR1Show = "BTHMEA" Then
            Rs12.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs12.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs12.MovePrevious()
                    If Not Rs12.BOF Then
                        PageBeginItem = Rs12.Fields("PI01").Value
                        PageBeginItem2 = Rs12.Fields("BTH01").Value
                        DD = DD + 1
                    Else
                        Rs12.MoveNext()
                        PageBeginItem = Rs12.Fields("PI01").Value
                        PageBeginItem2 = Rs12.Fields("BTH01").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            BthMeaRcdShow()
        End If

        '單價 AMOUNT
        If TxtR1Show = "BTHMEAAMT" Then
            Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs15.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs15.MovePrevious()
                    If Not Rs15.BOF Then
                        ' The column read depends on the active index: FCTY under FCTYPINO, PIODNB
                        ' otherwise. This keeps the stored key in the form the next Seek on that
                        ' index expects. Cmd43 switches between the two indexes.
                        If Rs15.Index = "FCTYPINO" Then
                            PageBeginItem = Rs15.Fields("FCTY").Value
                        Else
                            PageBeginItem = Rs15.Fields("PIODNB").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs15.MoveNext()
                        If Rs15.Index = "FCTYPINO" Then
                            PageBeginItem = Rs15.Fields("FCTY").Value
                        Else
                            PageBeginItem = Rs15.Fields("PIODNB").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkBthMeaItemChoose()
        End If

    End Sub

    '數量統計表

    Private Sub Cmd41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd41.Click

        '歸搬運移動
        'PAKING LIST PROCESS

        '數量計數
        If TxtR1Show = "ODQTRCD" Then
            ' Forward paging happens only if the current start key is still found. Otherwise the
            ' start is unchanged and the same page is redrawn, with no message, unlike Cmd40.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If

        '貨態分類
        If TxtR1Show = "CMBRCRD" Then
        End If

        '計量單位
        If TxtR1Show = "MEA" Then
            Rs12.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs12.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            MeaRcdShow()
        End If

        '單價

        If TxtR1Show = "MEAAMT" Then
            Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs15.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkMeaItemChoose()
        End If

        ' Both halves of the two-key start are replaced together from the stored end keys.
        If TxtR1Show = "BTHMEA" Then
            Rs12.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs12.EOF Then
                PageBeginItem = PageEndItem
                PageBeginItem2 = PageEndItem2
            Else
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            BthMeaRcdShow()
        End If

        '單價
        If TxtR1Show = "BTHMEAAMT" Then
            ' Seek uses whichever Rs15 index Cmd43 last set, so PageBeginItem must hold a key of
            ' that index.
            Rs15.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs15.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkBthMeaItemChoose()
        End If

    End Sub

    '輸入搜尋資料

    Private Sub Cmd42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd42.Click

        '數量計數 
        If TxtR1Show = "ODQTRCD" Then RcrdItemSeek()

        '貨況數量統計

        If TxtR1Show = "CMBRCRD" Then RcrdItemSeek()

        '計量單位

        If TxtR1Show = "MEA" Then

        End If

        '計量單位

        If TxtR1Show = "MEAAMT" Then


        End If

        '數量統計

        If TxtR1Show = "BTHMEA" Then RcrdItemSeek()

        '單價

        If TxtR1Show = "BTHMEAAMT" Then


        End If


    End Sub


    ''' <summary>
    ''' Only the BTHMEAAMT view reacts to this button.
    ''' </summary>
    Private Sub Cmd43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd43.Click

        '數量計數
        If TxtR1Show = "ODQTRCD" Then

        End If

        '計量單位
        If TxtR1Show = "CMBRCRD" Then

        End If

        '計量單位
        If TxtR1Show = "MEA" Then

        End If

        '單價
        If TxtR1Show = "MEAAMT" Then


        End If

        '單價

        If TxtR1Show = "BTHMEA" Then


        End If

        '單價
        If TxtR1Show = "BTHMEAAMT" Then
            ' Toggles Rs15 between FCTYPINO and PINOFCTY order, and relabels Cmd42 and Cmd43 to
            ' match the new order. Rs15.Index is what Cmd40 checks when choosing which column to
            ' save as the page start.
            If Rs15.Index = "FCTYPINO" Then
                Rs15.Index = "PINOFCTY"
                Cmd42.Text = "輸某PI編號搜尋 "
                Cmd43.Text = "改成工廠排序"
            Else
                Rs15.Index = "FCTYPINO"
                Cmd42.Text = "輸某工廠代碼搜尋 "
                Cmd43.Text = "改成P/I編號排序"
            End If
            ' Marked before the redraw so PkBthMeaItemChoose is called with BeginShow "Y" after
            ' the order change.
            BeginShow = "Y"
            PkBthMeaItemChoose()
        End If

    End Sub

    Private Sub Cmd44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd44.Click


        '數量計數
        If TxtR1Show = "ODQTRCD" Then

        End If

        '貨況數量統計
        If TxtR1Show = "CMBRCRD" Then

        End If

        '計量單位
        If TxtR1Show = "MEA" Then

        End If


        '計量單位
        If TxtR1Show = "MEAAMT" Then

        End If

        If TxtR1Show = "BTHMEA" Then

        End If

        '單價
        If TxtR1Show = "BTHMEAAMT" Then


        End If

    End Sub

    Private Sub Cmd45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd45.Click


        '數量計數
        If TxtR1Show = "ODQTRCD" Then


        End If

        '貨況數量統計
        If TxtR1Show = "CMBRCRD" Then

        End If


        '計量單位
        If TxtR1Show = "MEA" Then

        End If


        '計量單位
        If TxtR1Show = "MEAAMT" Then

        End If

        '單價
        If TxtR1Show = "BTHMEA" Then

        End If

        '單價
        If TxtR1Show = "BTHMEAAMT" Then


        End If

    End Sub

    Private Sub Cmd46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd46.Click

        '數量計數
        If TxtR1Show = "ODQTRCD" Then
        End If


        '計量單位
        If TxtR1Show = "MEA" Then
        End If

        '單價計數

        If TxtR1Show = "BTHMEA" Then
        End If

        '單價
        If TxtR1Show = "BTHMEAAMT" Then


        End If

    End Sub

    Private Sub Cmd47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd47.Click

        '數量計數
        If TxtR1Show = "ODQTRCD" Then
        End If

        '計量單位
        If TxtR1Show = "MEA" Then
        End If


        '計量單位
        If TxtR1Show = "MEAAMT" Then
        End If

        '單價
        If TxtR1Show = "BTHMEA" Then
        End If


        '單價
        If TxtR1Show = "BTHMEAAMT" Then

        End If


    End Sub

    Private Sub Cmd48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd48.Click

        '數量計數        
        If TxtR1Show = "ODQTRCD" Then
        End If

        '貨況數量統計        
        If TxtR1Show = "CMBRCRD" Then
        End If

        If TxtR1Show = "MEA" Then
        End If

        If TxtR1Show = "MEAAMT" Then
        End If

        '數量及單位重量

        If TxtR1Show = "BTHMEA" Then
        End If


        '數量及單位重量
        If TxtR1Show = "BTHMEAAMT" Then
            ' Only the BTHMEAAMT view reaches this. PRTFORM and Para2 are both set to "PKBTHXLS"
            ' before PkBthAdviseKind is called.
            PRTFORM = "PKBTHXLS"
            Para2 = "PKBTHXLS"
            PkBthAdviseKind()
        End If

    End Sub

    ''' <summary>
    ''' The checks below are separate Ifs, not ElseIf, so several can run on one click. With Para
    ''' "PIR" and TxtR1Show "ODQTRCD", the first block closes Rs2 and sets RsOp2 to "N", so the PIR
    ''' block's RsOp2 check then skips a second Close.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click

        ' CMB closes Rs7 before Conn7, marks RsOp7 "N", then hides this form behind EXPALL.
        If Para = "CMB" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N"
            Me.Close()
            EXPALL.Show()
        End If


        '數量計數        
        If TxtR1Show = "ODQTRCD" Then
            ' The recordset is closed before its connection. RsOp2 is then set to "N" so the later
            ' RsOp2 check sees the state after this close.
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            ControlHide()
            FormReNew()
        End If

        '數量單位計算計量

        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODQTRCD" Then
            End If
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "PIR" Or Para = "QTR" Then
            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
            End If
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "ADVISE" Then
            FormReNew()
        End If

        ' Rs18 is closed only when RsOp18 shows it open. CloseRsConn runs afterwards for both the
        ' PIMEA and PKBTHMEA modes.
        If Para = "PIMEA" Or Para = "PKBTHMEA" Then
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = "N"
            End If
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If

    End Sub

    ''' <summary>
    ''' Unlike CmdReturn0, this button keeps the form open for ODAM or QTAM and only changes Para2
    ''' and OperMode there.
    ''' </summary>
    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click

        If Para = "CMB" Then
        End If

        '數量計數        
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            ControlHide()
            FormReNew()
        End If

        '數量單位計算計量
        'PAKING LIST PROCESS
        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODQTRCD" Then
            End If
            ' Para2 "AD", "IN" or "PR" all become "AM", with OperMode set to match. For example,
            ' "IN" becomes "AM", while any other Para2 value is left alone.
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
            End If
            If Para2 = "PR" Then
                Para2 = "AM"
                OperMode = "AM"
            End If
        End If

        '數量單位計算計量
        If Para = "PIR" Or Para = "QTR" Then
            ' For PIR or QTR, Rs2 and Conn2 are closed, RsOp2 is set to "N", and control goes back
            ' to EXPALL.
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "ADVISE" Then
            FormReNew()
        End If

        If Para = "PIMEA" Or Para = "PKBTHMEA" Then
            FormReNew()
        End If

    End Sub

    ''' <summary>
    ''' Same branches as CmdReturn1, except that the ODAM/QTAM branch changes no state.
    ''' </summary>
    Private Sub CmdReturn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn2.Click

        If Para = "CMB" Then
        End If

        '數量計數        
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            ControlHide()
            FormReNew()
        End If

        '數量單位計算計量

        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODQTRCD" Then
            End If
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            End If
        End If

        ' Closes Rs2 before Conn2, as in CmdReturn0, then closes this form and shows EXPALL.
        If Para = "PIR" Or Para = "QTR" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "ADVISE" Then
            FormReNew()
        End If

        If Para = "PIMEA" Or Para = "PKBTHMEA" Then
            FormReNew()
        End If

    End Sub


End Class
