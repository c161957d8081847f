' Handles keyboard movement through the Text4 input array and saves those inputs to the matching
' PI record, then prepares and runs printing. Text4 inputs are copied into shared fields on Page
' Down, and the print handler reuses ZZD and SSA from them. The print handler reads Text5 by one
' of two layouts, chosen by PRTFORM, before calling PkInPiRcChk.
Imports ADODB

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form


    Private Sub Text4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Dim objSender As Object
        Dim i As Integer
        ' Navigation uses each control's TabIndex as its array index, so every keystroke first
        ' resets Text4(i).TabIndex to i.
        For i = 0 To 30
            Text4(i).TabIndex = i
        Next i

        objSender = sender
        ' Enter moves forward through boxes 0 to 18 and wraps from 18 back to 0. Up stops at 0,
        ' and Down stops at 18.
        If e.KeyCode = Keys.Enter Then
            If objSender.TabIndex < 18 Then
                Text4(objSender.TabIndex + 1).Focus()
            Else
                Text4(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If objSender.TabIndex > 0 Then
                Text4(objSender.TabIndex - 1).Focus()
            Else
                Text4(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If objSender.TabIndex < 18 Then
                Text4(objSender.TabIndex + 1).Focus()
            Else
                Text4(18).Focus()
            End If
        End If

        ' Keys.Next is Page Down. It copies boxes 0 to 18 into shared fields and writes them to
        ' the PI record.
        If e.KeyCode = Keys.Next Then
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
            '讀入資料PS/PI總檔
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
            ' If no row matches PINO, nothing is saved, but ScreenTurns is still set to "2".
            If Rs2.EOF = False Then
                '儲存資料到PI檔
                Rs2.Fields("ODRDTE").Value = ODDTE      '訂單日期
                Rs2.Fields("DELDTE").Value = DLDTE      '交貨日期
                Rs2.Fields("DSCNT").Value = ZZD         '折扣率
                Rs2.Fields("DSCNTAMT").Value = SSA      '折扣金額
                Rs2.Fields("SHMK1").Value = SPMK1       '運送標記1
                Rs2.Fields("SHMK2").Value = SPMK2       '運送標記2
                Rs2.Fields("SHMK3").Value = SPMK3       '運送標記3
                Rs2.Fields("SHMK4").Value = SPMK4       '運送標記4
                Rs2.Fields("SHMK5").Value = SPMK5       '運送標記5
                Rs2.Fields("SHMK6").Value = SPMK6       '運送標記6
                Rs2.Fields("SHMK7").Value = SPMK7       '運送標記7
                Rs2.Fields("SHMK8").Value = SPMK8       '運送標記8
                Rs2.Fields("SHMK9").Value = SPMK9       '運送標記9
                Rs2.Fields("SHMK10").Value = SPMK10     '運送標記10
                Rs2.Fields("NOTA").Value = MNOTA        '資料備註(PI-A)
                Rs2.Fields("NOTB").Value = MNOTB        '資料備註(PI-B)
                Rs2.Fields("NOTC").Value = MNOTC        '資料備註(PI-C)
                Rs2.Fields("NOTD").Value = MNOTD        '資料備註(PI-D)
                Rs2.Fields("NOTE").Value = MNOTE        '資料備註(PI-E)
                Rs2.Update()
            End If
            ScreenTurns = "2"
        End If
    End Sub

    Private Sub CmdPrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        ' Top and Left become zero, and the size scales with ScrRate and ScrRate2. For example,
        ' ScrRate = 1 gives a Height of 7200.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ControlHide()
        Me.Refresh()

        If PRTFORM = "CAC" Then
            UNIP = Text5(1).Text
            PREO = Trim$(Text5(2).Text)
            IOON = Trim$(Text5(3).Text)
            PORN = Trim$(Text5(4).Text)
            DORS = Trim$(Text5(5).Text)
            CHNB = Trim$(Text5(6).Text)
            ' Text that is not a number falls back to 1. For example, "3" gives 3, while "abc"
            ' gives 1.
            If IsNumeric(Text5(8).Text) = True Then MoreRec = CDbl(Text5(8).Text) Else MoreRec = 1
            Call OpenRs6()
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(PKNO, SeekEnum.adSeekFirstEQ)
            ' The packing record is updated only when PKNO is found and Text5(7) holds a valid
            ' date. ZZD and SSA come from the last Page Down save.
            If Rs6.EOF = False Then
                If IsDate(Text5(7).Text) = True Then
                    Rs6.Fields("SENDDATE").Value = Text5(7).Text
                    Rs6.Fields("DSCNT").Value = ZZD
                    Rs6.Fields("DSCNTAMT").Value = SSA
                    Rs6.Update()
                End If
            End If
            Rs6.Close()
            Conn6.Close()
            ' RsOp6 = "N" marks that Rs6 and its connection are now closed.
            RsOp6 = "N"
        Else
            ' In this layout, Text5(3) feeds TXJN rather than IOON. UNIP is fixed at 100, and IOON
            ' is forced to "Y".
            UNIP = 100
            SORM = Trim$(Text5(1).Text)
            PREO = Trim$(Text5(2).Text)
            TXJN = Trim$(Text5(3).Text)
            TAXP = Trim$(Text5(4).Text)
            PORN = Trim$(Text5(5).Text)
            IOON = "Y"
            OSORM = Trim$(SORM)
        End If

        Call PkInPiRcChk()
    End Sub

End Class
