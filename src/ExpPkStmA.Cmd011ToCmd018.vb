' Handles buttons 11 to 18 of ExpPkStmA, each branching on the mode string Para: "CMB", "PIMEA" or
' "PKBTHMEA". In merge mode the buttons read keys from the current row of Rs7 into shared globals:
' PINO from PI01, and PKNO from BTH01 followed by PI01. Cmd011 runs the merge itself. The print
' buttons also set PIQT to "CMB" and PRTFORM to pick the output, then close Rs7 and Conn7, mark
' RsOp7 "N", close this form and show a print form. The other two modes take PINO from Rs12 and
' run statistics, and Cmd018 resets or redisplays the form.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits Form

    '*****************************************************
    '*  為首的 PI NO, 進行合併
    '*****************************************************
    Private Sub Cmd011_Click(sender As Object, e As EventArgs) Handles Cmd011.Click
        ' In merge mode, PI01, BTH01 and DPT01 on the current Rs7 row must all be non-blank after
        ' trimming. If any is blank, nothing is set and only a message is shown.
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    If Trim(.Fields("PI01").Value) <> "" And _
                       Trim(.Fields("BTH01").Value) <> "" And _
                       Trim(.Fields("DPT01").Value) <> "" Then
                        CC = "CMB"
                        PINO = Trim(.Fields("PI01").Value)
                        ' PKNO is the batch followed by the PI number, so BTH01 "B2" and PI01
                        ' "P100" give "B2P100".
                        PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                        ' OPINO and OPKNO keep the keys as they stand before the three calls below
                        ' run.
                        OPINO = PINO
                        OPKNO = PKNO
                        Call AdoPkFile()
                        ' InvKind is "CMB" only for the AdoInFile call and is reset to empty right
                        ' after it. Any later AdoInFile call therefore runs without the merge
                        ' kind, and DoCmbOperation runs last.
                        InvKind = "CMB" : Call ExpOdrToHistory.AdoInFile() : InvKind = ""
                        Call DoCmbOperation()
                    Else
                        MsgBox("為首的 P/I 編號或部門或批次沒有填, 無法進行合併作業 !!!!")
                    End If
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        If Para = "PIMEA" Then
            ' Outside merge mode, PINO comes from the current row of Rs12 rather than Rs7. The
            ' mode's statistics routine then runs with it.
            PINO = Trim(Rs12.Fields("PI01").Value)
            Call DoMeaAmtStat()
        End If
        If Para = "PKBTHMEA" Then
            PINO = Trim(Rs12.Fields("PI01").Value)
            Call DoBthMeaShpOdrStat()
        End If
    End Sub
    '*****************************************************
    '*  列印箱單 
    '*****************************************************
    Private Sub Cmd012_Click(sender As Object, e As EventArgs) Handles Cmd012.Click
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    PINO = Trim(.Fields("PI01").Value)
                    PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                    PKTRN = Trim(.Fields("BTH01").Value)
                    PIQT = "CMB"
                    PRTFORM = "PKPRNT"
                    ' Rs7 and Conn7 are closed and RsOp7 set to "N" before this form closes. The
                    ' values left in PINO, PKNO, PKTRN, PIQT and PRTFORM are the state in place
                    ' when ExpPkInvPrt is shown.
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    Me.Close()
                    ExpPkInvPrt.Show()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        ' In these two modes this button does nothing, as in Cmd013 to Cmd017.
        If Para = "PIMEA" Then
        End If
        If Para = "PKBTHMEA" Then
        End If
    End Sub
    '*****************************************************
    '*  列印發票
    '*****************************************************
    Private Sub Cmd013_Click(sender As Object, e As EventArgs) Handles Cmd013.Click
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    PINO = Trim(.Fields("PI01").Value)
                    PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                    PKTRN = Trim(.Fields("BTH01").Value)
                    PIQT = "CMB"
                    ' This button does the same as Cmd012, with the same target form ExpPkInvPrt.
                    ' Only PRTFORM differs, set here to "INPRNT".
                    PRTFORM = "INPRNT"
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    Me.Close()
                    ExpPkInvPrt.Show()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        If Para = "PIMEA" Then
        End If
        If Para = "PKBTHMEA" Then
        End If
    End Sub
    '*****************************************************
    '*  列印 JALRINEX 箱單/發票
    '*****************************************************
    Private Sub Cmd014_Click(sender As Object, e As EventArgs) Handles Cmd014.Click
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    PINO = Trim(.Fields("PI01").Value)
                    PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                    PKTRN = Trim(.Fields("BTH01").Value)
                    PIQT = "CMB"
                    ' Here the certificate form is opened instead, with PRTFORM "JALRINEX".
                    PRTFORM = "JALRINEX"
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    Me.Close()
                    ' ExpOrigin is the form shown here, the same one Cmd017 shows.
                    ExpOrigin.Show()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        If Para = "PIMEA" Then
        End If
        If Para = "PKBTHMEA" Then
        End If
    End Sub
    '*****************************************************
    '*  列印箱單 server
    '*****************************************************
    Private Sub Cmd015_Click(sender As Object, e As EventArgs) Handles Cmd015.Click
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    PINO = Trim(.Fields("PI01").Value)
                    PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                    PKTRN = Trim(.Fields("BTH01").Value)
                    PIQT = "CMB"

                    PRTFORM = "PKPRNT"
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    Me.Close()
                    ' The values are set exactly as in Cmd012, but the form shown is ExpPkInvP
                    ' rather than ExpPkInvPrt.
                    ExpPkInvP.Show()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        If Para = "PIMEA" Then
        End If
        If Para = "PKBTHMEA" Then
        End If
    End Sub
    '*****************************************************
    '*  列印發票 server
    '*****************************************************
    Private Sub Cmd016_Click(sender As Object, e As EventArgs) Handles Cmd016.Click
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    PINO = Trim(.Fields("PI01").Value)
                    PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                    PKTRN = Trim(.Fields("BTH01").Value)
                    PIQT = "CMB"
                    ' This pairs with Cmd013 the way Cmd015 pairs with Cmd012: PRTFORM is "INPRNT"
                    ' and the target form is ExpPkInvP.
                    PRTFORM = "INPRNT"
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    Me.Close()
                    ExpPkInvP.Show()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        If Para = "PIMEA" Then
        End If
        If Para = "PKBTHMEA" Then
        End If
    End Sub
    '*****************************************************
    '*  列印 xls jalrinex
    '*****************************************************
    Private Sub Cmd017_Click(sender As Object, e As EventArgs) Handles Cmd017.Click
        If Para = "CMB" Then
            With Rs7
                If .RecordCount > 0 Then
                    PINO = Trim(.Fields("PI01").Value)
                    PKNO = Trim(.Fields("BTH01").Value) + Trim(.Fields("PI01").Value)
                    PKTRN = Trim(.Fields("BTH01").Value)
                    PIQT = "CMB"
                    ' The target form is ExpOrigin, as in Cmd014, and only PRTFORM "XLSCBC" tells
                    ' the two buttons apart.
                    PRTFORM = "XLSCBC"
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    Me.Close()
                    ExpOrigin.Show()
                Else
                    MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
                End If
            End With
        End If
        If Para = "PIMEA" Then
        End If
        If Para = "PKBTHMEA" Then
        End If
    End Sub
    '*****************************************************
    '*  重新開啟
    '*****************************************************
    Private Sub Cmd018_Click(sender As Object, e As EventArgs) Handles Cmd018.Click
        If Para = "CMB" Then
            ' If merge rows remain, CmbRcdShow shows them again and Rs7 stays open. Only an empty
            ' merge list closes Rs7 and Conn7, marks RsOp7 "N" and resets the form.
            If Rs7.RecordCount > 0 Then
                CmbRcdShow()
            Else
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                Call FormReNew()
            End If
        End If
        If Para = "PIMEA" Then
            ' Both statistics modes hide the two control groups before FormReNew resets the form.
            ' The PKBTHMEA branch below repeats these steps.
            Call ControlHide()
            Call ControlHide2()
            Call FormReNew()
        End If
        If Para = "PKBTHMEA" Then
            Call ControlHide()
            Call ControlHide2()
            Call FormReNew()
        End If
    End Sub
End Class
