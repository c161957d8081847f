' Closes the form's numbered recordsets, and in some modes their connections, as one cleanup step.
' Twenty slots are tracked, each with a recordset, a connection and a string flag; a flag holding
' "Y" marks that slot as open. CloseRsConn closes each flagged slot and blanks its flag, so
' calling it again skips slots it already closed. GoVer picks between two close patterns: one
' closes recordsets and connections, the other mostly recordsets only. Code that opens a slot has
' to set its flag to "Y", or this cleanup will never close it.
Partial Public Class ExpPkReport
    Inherits Form

    Public Sub ControlHide2()

    End Sub


    ''' <summary>
    ''' Works through slots 1 to 20 in a fixed order, checking each slot's flag on its own, so any
    ''' mix of open and closed slots is handled. Nothing here catches errors, so a Close that throws
    ''' stops the run: that slot keeps its "Y" flag and the slots after it stay open.
    ''' </summary>
    Public Sub CloseRsConn()
        '--------------------------
        'FUNCTION:關閉所有資料集與連接
        '--------------------------
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            '------------------
            '關閉所有資料集
            If RsOp1 = "Y" Then
                ' Within each slot the recordset is closed before its connection.
                Rs1.Close()
                Conn1.Close()
                ' The flag is blanked only after both Close calls return, so a slot counts as
                ' closed only once both closes succeeded.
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
            ' Slots 10 to 20 follow the same close-then-clear pattern as slots 1 to 9.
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
        Else
            '------------------
            '關閉所有資料集
            If RsOp1 = "Y" Then
                ' In the "LOCAL" or "AZURE" branch most slots close only their recordset, and
                ' their connection objects are not touched here.
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
            If RsOp11 = "Y" Then
                Rs11.Close()
                RsOp11 = ""
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
                Rs13.Close()
                RsOp13 = ""
            End If
            If RsOp14 = "Y" Then
                Rs14.Close()
                RsOp14 = ""
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                ' Slot 15 is one of two slots in this branch that also close their connection.
                Conn15.Close()
                RsOp15 = ""
            End If
            If RsOp16 = "Y" Then
                Rs16.Close()
                RsOp16 = ""
            End If
            If RsOp17 = "Y" Then
                Rs17.Close()
                RsOp17 = ""
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                ' Slot 18 is the other slot in this branch whose connection is closed along with
                ' its recordset.
                Conn18.Close()
                RsOp18 = ""
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                RsOp19 = ""
            End If
            ' The last slot; after this the flag of every slot reached is blank, whichever branch
            ' ran.
            If RsOp20 = "Y" Then
                Rs20.Close()
                RsOp20 = ""
            End If
        End If

    End Sub


End Class
