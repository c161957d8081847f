' Handles clicks on the Cmd0 button array, branching first on the shared Para mode ("A000" or
' "CSDATA") and then on the clicked button's TabIndex. Most branches set the shared Para2 code,
' plus BeginShow and TxtR1Show for item views, and then call a routine that runs after those
' values are set. Exit branches close and release recordsets and connections, close this form and
' show CMBALL. Sender is accessed late-bound through Object.
Imports ADODB
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    Private Sub Cmd0_Click(Sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        ' The branches below identify the clicked button only by its TabIndex, so each array
        ' element is reset to its own position on every click. Reordering these would send buttons
        ' to the wrong branch.
        Cmd0(0).TabIndex = 0
        Cmd0(1).TabIndex = 1
        Cmd0(2).TabIndex = 2
        Cmd0(3).TabIndex = 3
        Cmd0(4).TabIndex = 4
        Cmd0(5).TabIndex = 5
        Cmd0(6).TabIndex = 6
        Cmd0(7).TabIndex = 7
        Dim f As Object = Sender
        ' The two Para blocks are separate Ifs, and Para holds one value, so at most one block
        ' runs per click.
        If Para = "A000" Then
            If f.tabindex = 0 Then
                Para2 = "AD"
                A000NbrAdd()
            End If
            If f.tabindex = 1 Then
                ' An item view needs an existing record, so when RecordCount is 0 only a warning
                ' is shown and Para2 is left as it was.
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    Para2 = "AM"
                    BeginShow = "Y"
                    TxtR1Show = "A000"
                    A000ItemShow()
                End If
            End If
            If f.tabindex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    Para2 = "DL"
                    BeginShow = "Y"
                    TxtR1Show = "A000"
                    A000ItemShow()
                End If
            End If
            If f.tabindex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    Para2 = "CK"
                    BeginShow = "Y"
                    TxtR1Show = "A000"
                    A000ItemShow()
                End If
            End If
            ' When records exist, this branch takes no action.
            If f.tabindex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                End If
            End If
            If f.tabindex = 5 Then
                MsgBox("本廠檔使用頻繁 !!  請通知各工作站先暫時跳出製造統領系統 !!", MsgBoxStyle.OkOnly, )
                ' Rs1 and Conn1 are closed and released, with RsOp1 = "N", before MfaBom.AdoA000
                ' runs. MTN is "Y" only for the duration of that call and is then reset to "N",
                ' after which the form closes.
                Rs1.Close()
                Conn1.Close()
                Rs1 = Nothing
                Conn1 = Nothing
                RsOp1 = "N"
                MTN = "Y"
                Call MfaBom.AdoA000()
                MTN = "N"
                MsgBox("維修好了 !!!", MsgBoxStyle.OkOnly, )
                Me.Close()
                CMBALL.Show()
            End If
            If f.tabindex = 6 Then
                ' Para2 and Para3 must be set before CallA000, and BeginShow2 and TxtR1Show before
                ' PartNameItemShow.
                Para2 = "AM"
                Para3 = "PARTNAME"
                CallA000()
                BeginShow2 = "Y"
                TxtR1Show = "PARTSNAME"
                PartNameItemShow()
            End If
            If f.tabindex = 7 Then
                ' Rs1/Conn1 and Rs4/Conn4 are closed without checking, so they must already be
                ' open here. Rs10 is closed only when RsOp10 = "Y".
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                Rs1 = Nothing
                Conn1 = Nothing
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                If RsOp10 = "Y" Then
                    Rs10.Close()
                    Conn10.Close()
                    Rs10 = Nothing
                    Conn10 = Nothing
                    RsOp10 = "N"
                End If
                Me.Close()
                CMBALL.Show()
            End If
        End If
        ' This mode repeats the add/modify/delete/check pattern using MatNbrAdd and
        ' MatListItemShow with TxtR1Show "MATLIST". It has no branches for indexes 6 and 7.
        If Para = "CSDATA" Then
            If f.tabindex = 0 Then
                Para2 = "AD"
                MatNbrAdd()
            End If
            If f.tabindex = 1 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    Para2 = "AM"
                    BeginShow = "Y"
                    TxtR1Show = "MATLIST"
                    MatListItemShow()
                End If
            End If
            If f.tabindex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    Para2 = "DL"
                    BeginShow = "Y"
                    TxtR1Show = "MATLIST"
                    MatListItemShow()
                End If
            End If
            If f.tabindex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    Para2 = "CK"
                    BeginShow = "Y"
                    TxtR1Show = "MATLIST"
                    MatListItemShow()
                End If
            End If
            If f.tabindex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!", MsgBoxStyle.OkOnly, )
                Else
                    ' With records present, Para2 = "PR" is set before MatListPrtKind is called.
                    Para2 = "PR"
                    MatListPrtKind()
                End If
            End If
            If f.tabindex = 5 Then
                ' This exit closes only Rs1 and Conn1.
                Rs1.Close()
                Conn1.Close()
                Rs1 = Nothing
                Conn1 = Nothing
                Me.Close()
                CMBALL.Show()
            End If
        End If
    End Sub
End Class
