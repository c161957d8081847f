' Handles keyboard navigation across the nineteen Text4 boxes, saves their values to the Rs2
' record found by PINO, and prepares printing from the Text5 boxes. On PageDown each box is copied
' into a shared variable before the record is written. ZZD and SSA, set by that save, are also
' written to the Rs6 record when printing in CAC mode, so the PageDown save should come first for
' those values to be current. The print handler stores its Text5 inputs in shared variables and
' then calls PkInPiRcChk.
Imports ADODB
Imports System.Math
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form
    Private Sub Text4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' TabIndex is reset to the array position on every key press, so F.Tabindex below also
        ' serves as the index of the box that raised the event.
        For I = 0 To 18
            Text4(I).TabIndex = I
        Next
        Dim F = sender
        ' Enter wraps around, going from box 18 back to box 0, while Up and Down stop at the first
        ' and last box.
        If e.KeyCode = Keys.Enter Then
            If F.Tabindex < 18 Then
                Text4(F.Tabindex + 1).Focus()
            Else
                Text4(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If F.Tabindex > 0 Then
                Text4(F.Tabindex - 1).Focus()
            Else
                Text4(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If F.Tabindex < 18 Then
                Text4(F.Tabindex + 1).Focus()
            Else
                Text4(18).Focus()
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Values are held in shared variables, so ZZD and SSA stay available to the print
            ' handler after this save.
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
            With Rs2
                ' Requery refreshes the recordset before Seek looks up PINO on the PINUMBER index.
                ' If nothing matches, EOF is true and no field is written.
                .Requery()
                .Index = "PINUMBER"
                .Seek(PINO)
                If Not .EOF Then
                    .Fields("ODRDTE").Value = ODDTE
                    .Fields("DELDTE").Value = DLDTE
                    .Fields("DSCNT").Value = ZZD
                    .Fields("DSCNTAMT").Value = SSA
                    .Fields("SHMK1").Value = SPMK1
                    .Fields("SHMK2").Value = SPMK2
                    .Fields("SHMK3").Value = SPMK3
                    .Fields("SHMK4").Value = SPMK4
                    .Fields("SHMK5").Value = SPMK5
                    .Fields("SHMK6").Value = SPMK6
                    .Fields("SHMK7").Value = SPMK7
                    .Fields("SHMK8").Value = SPMK8
                    .Fields("SHMK9").Value = SPMK9
                    .Fields("SHMK10").Value = SPMK10
                    .Fields("NOTA").Value = MNOTA
                    .Fields("NOTB").Value = MNOTB
                    .Fields("NOTC").Value = MNOTC
                    .Fields("NOTD").Value = MNOTD
                    .Fields("NOTE").Value = MNOTE
                    .Update()
                End If
            End With
            ' The screen state becomes 2 whether or not a record was found.
            ScreenTurns = "2"
        End If
    End Sub
    Private Sub CmdPrt_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Moves the form to the origin and sizes it to 7200 by 9600 units scaled by ScrRate and
        ' ScrRate2, then hides controls and repaints before reading inputs.
        Me.Top = (ScrRate * 0)
        Me.Left = (ScrRate2 * 0)
        Me.Height = ScrRate * (7200)
        Me.Width = ScrRate2 * (9600)
        ControlHide()
        Me.Refresh()
        If PRTFORM = "CAC" Then
            UNIP = Text5(1).Text
            PREO = Trim(Text5(2).Text)
            IOON = Trim(Text5(3).Text)
            PORN = Trim(Text5(4).Text)
            DORS = Trim(Text5(5).Text)
            CHNB = Trim(Text5(6).Text)
            ' A blank or non-numeric count falls back to 1, so "abc" gives MoreRec = 1.
            If IsNumeric(Text5(8).Text) Then
                MoreRec = Text5(8).Text
            Else
                MoreRec = 1
            End If
            OpenRs6()
            With Rs6
                .Requery()
                .Index = "PKNO"
                .Seek(PKNO)
                If Not .EOF Then
                    ' The send date and both discount fields are written only when Text5(7) parses
                    ' as a date. Otherwise the record stays unchanged.
                    If IsDate(Text5(7).Text) Then
                        .Fields("SENDDATE").Value = Text5(7).Text
                        .Fields("DSCNT").Value = ZZD
                        .Fields("DSCNTAMT").Value = SSA
                        .Update()
                    End If
                End If
                ' Rs6 and Conn6 are closed and RsOp6 is set to N whether or not the update ran.
                .Close()
                Conn6.Close()
                RsOp6 = "N"
            End With
        Else
            ' For any other print form, UNIP is fixed at 100, IOON at Y, and the Text5 slots are
            ' read as different fields.
            UNIP = 100
            SORM = Trim(Text5(1).Text)
            PREO = Trim(Text5(2).Text)
            TXJN = Trim(Text5(3).Text)
            TAXP = Trim(Text5(4).Text)
            PORN = Trim(Text5(5).Text)
            IOON = "Y"
            OSORM = Trim(SORM)
        End If
        ' Runs after either branch, once the shared values are set.
        PkInPiRcChk()
    End Sub
    Private Sub CmdPrtA_Click()
    End Sub
End Class
