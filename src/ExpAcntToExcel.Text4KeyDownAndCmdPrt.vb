' Handles keyboard entry and printing on the form. Text4_KeyDown moves focus among the first
' nineteen Text4 boxes. On PageDown it copies them into shared fields and writes those fields to
' the Rs2 record found by PINO. CmdPrt_Click resizes the form, hides controls and reads the Text5
' boxes into shared fields according to PRTFORM. For CAC it may also write a send date and the
' discount fields ZZD and SSA to the Rs6 record found by PKNO, then it calls PkInPiRcChk. A
' PageDown save before printing is one way ZZD and SSA get filled.
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Private Sub Text4_KeyDown(sender As Object, e As KeyEventArgs)
        Dim CTL As Object
        Dim Ctr As Integer
        ' Renumbering makes each box's TabIndex equal its array index, and the navigation below
        ' uses TabIndex plus or minus one to find the neighbouring box.
        For Ctr = 0 To 30
            Text4(Ctr).TabIndex = Ctr
        Next Ctr
        CTL = sender
        If e.KeyCode = Keys.Enter Then
            ' Enter moves forward through boxes 0 to 18 and wraps from box 18 or higher back to 0,
            ' while Down stops at 18.
            If CTL.TabIndex < 18 Then
                Text4(CTL.TabIndex + 1).Focus()
            Else
                Text4(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            ' Up moves back one box and stays on box 0 at the start.
            If CTL.TabIndex > 0 Then
                Text4(CTL.TabIndex - 1).Focus()
            Else
                Text4(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If CTL.TabIndex < 18 Then
                Text4(CTL.TabIndex + 1).Focus()
            Else
                Text4(18).Focus()
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Boxes 0 to 18 map in order to the nineteen shared fields written to Rs2 below.
            ODDTE = Text4(0).Text
            DLDTE = Text4(1).Text
            ZZD = Text4(2).Text
            SSA = Text4(3).Text
            SPMK1 = Text4(4).Text
            SPMK2 = Text4(5).Text
            SPMK3 = Text4(6).Text
            SPMK4 = Text4(7).Text
            SPMK5 = Text4(8).Text
            SPMK6 = Text4(9).Text
            SPMK7 = Text4(10).Text
            SPMK8 = Text4(11).Text
            SPMK9 = Text4(12).Text
            SPMK10 = Text4(13).Text
            MNOTA = Text4(14).Text
            MNOTB = Text4(15).Text
            MNOTC = Text4(16).Text
            MNOTD = Text4(17).Text
            MNOTE = Text4(18).Text
            ''----------------訂單資料-----------------------
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            ' If no record matches PINO, EOF is true and nothing is written, yet ScreenTurns is
            ' still set to 2.
            Rs2.Seek(PINO)
            If Rs2.EOF = False Then
                Rs2.Fields("ODRDTE").Value = ODDTE
                Rs2.Fields("DELDTE").Value = DLDTE
                Rs2.Fields("DSCNT").Value = ZZD
                Rs2.Fields("DSCNTAMT").Value = SSA
                Rs2.Fields("SHMK1").Value = SPMK1
                Rs2.Fields("SHMK2").Value = SPMK2
                Rs2.Fields("SHMK3").Value = SPMK3
                Rs2.Fields("SHMK4").Value = SPMK4
                Rs2.Fields("SHMK5").Value = SPMK5
                Rs2.Fields("SHMK6").Value = SPMK6
                Rs2.Fields("SHMK7").Value = SPMK7
                Rs2.Fields("SHMK8").Value = SPMK8
                Rs2.Fields("SHMK9").Value = SPMK9
                Rs2.Fields("SHMK10").Value = SPMK10
                Rs2.Fields("NOTA").Value = MNOTA
                Rs2.Fields("NOTB").Value = MNOTB
                Rs2.Fields("NOTC").Value = MNOTC
                Rs2.Fields("NOTD").Value = MNOTD
                Rs2.Fields("NOTE").Value = MNOTE
                Rs2.Update()
            End If
            ScreenTurns = "2"
        End If
    End Sub
    Private Sub CmdPrt_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Multiplying by zero puts the form at the top-left corner, and its size is 9600 by 7200
        ' scaled by ScrRate2 and ScrRate.
        Top = ScrRate * 0
        Left = ScrRate2 * 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        ControlHide()
        Me.Refresh()
        If PRTFORM = "CAC" Then ''CAC用發票
            UNIP = Text5(1).Text
            PREO = Trim(Text5(2).Text)
            IOON = Trim(Text5(3).Text)
            PORN = Trim(Text5(4).Text)
            DORS = Trim(Text5(5).Text)
            CHNB = Trim(Text5(6).Text)
            ' A non-numeric Text5(8), such as a blank box, falls back to 1.
            If IsNumeric(Text5(8).Text) = True Then
                MoreRec = Text5(8).Text
            Else
                MoreRec = 1
            End If
            OpenRs6()
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(PKNO)
            If Rs6.EOF = False Then
                ' Rs6 changes only when the record exists and Text5(7) parses as a date. Otherwise
                ' it is closed unchanged.
                If IsDate(Text5(7).Text) = True Then
                    Rs6.Fields("SENDDATE").Value = Text5(7).Text
                    Rs6.Fields("DSCNT").Value = ZZD
                    Rs6.Fields("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
        Else
            ' Non-CAC forms take a fixed UNIP of 100 and set IOON to Y instead of reading them
            ' from Text5.
            UNIP = 100
            SORM = Trim(Text5(1).Text)
            PREO = Trim(Text5(2).Text)
            TXJN = Trim(Text5(3).Text)
            TAXP = Trim(Text5(4).Text)
            PORN = Trim(Text5(5).Text)
            IOON = "Y"
            OSORM = Trim(SORM)
        End If
        ' Both branches reach this call after the shared fields are filled.
        PkInPiRcChk()
    End Sub

End Class
