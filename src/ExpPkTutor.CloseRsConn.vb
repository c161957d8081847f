' Releases the form's ADODB recordsets, and in some modes their connections as well. There are
' twenty slots, and each one is a triple: recordset RsN, connection ConnN and flag RsOpN. A flag
' of "Y" marks the recordset as open, and an empty string marks the slot as free, so a repeat call
' skips it. Only flagged slots are touched, so whatever opens a recordset must set its flag if it
' is to be released here.
Imports ADODB
Partial Public Class ExpPkTutor
    Inherits Form

    Sub ControlHide2()

    End Sub

    ''' <summary>
    ''' Branches on GoVer. If GoVer is neither "LOCAL" nor "AZURE", each flagged slot closes its
    ''' recordset and then its own connection. In "LOCAL" or "AZURE" mode, only the recordsets are
    ''' closed, except for slots 15 and 18. For example, with GoVer = "AZURE" and RsOp3 = "Y", Rs3
    ''' is closed, Conn3 stays open and RsOp3 becomes "".
    ''' </summary>
    Sub CloseRsConn()
        ' Both inequalities must hold, so an empty GoVer or any value other than the two named
        ' ones takes the close-both path.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOp1 = "Y" Then
                ' The recordset is closed before its connection. The flag is cleared only after
                ' both Close calls return, so if either call throws, the slot stays marked "Y".
                Rs1.Close()
                Conn1.Close()
                ' Clearing the flag makes a later call a no-op for this slot until something sets
                ' it to "Y" again.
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
        Else
            ' In "LOCAL" or "AZURE" mode, each ConnN is left open here, so only the recordset is
            ' released and the flag cleared.
            If RsOp1 = "Y" Then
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
                ' Slot 15 is one of the two slots that close their connection even in "LOCAL" or
                ' "AZURE" mode.
                Rs15.Close()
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
                ' Slot 18 likewise closes its connection in this mode, matching the first branch
                ' for this slot.
                Rs18.Close()
                Conn18.Close()
                RsOp18 = ""
            End If

            If RsOp19 = "Y" Then
                Rs19.Close()
                RsOp19 = ""
            End If

            ' Slot 20 is the last one checked. Any slot beyond the twenty handled here is not
            ' released by this method.
            If RsOp20 = "Y" Then
                Rs20.Close()
                RsOp20 = ""
            End If
        End If

    End Sub

End Class
