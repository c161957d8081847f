Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Public Sub TEXTX()
    End Sub


    Public Sub ControlHide2()


    End Sub

    ''' <summary>
    ''' Closes every record set whose RsOp flag is "Y" and resets that flag to "", so a second call
    ''' closes nothing twice. A slot whose flag holds any other value is left alone.
    ''' </summary>
    Public Sub CloseRsConn()
        ' Any GoVer other than "LOCAL" or "AZURE", including an empty one, takes the server path,
        ' which also closes each flagged slot's connection.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then


            ' Slot 1 alone also drops its record set and connection references. Slots 2 to 20 keep
            ' theirs after closing.
            If RsOp1 = "Y" Then
                ' Each record set is closed before its connection. The flag is cleared only after
                ' the Close calls return, so if one throws, the slot stays "Y".
                Rs1.Close()
                Rs1 = Nothing
                Conn1.Close()
                Conn1 = Nothing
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

            ' On a local or cloud database the connections stay open. Only Conn15 and Conn18 are
            ' closed on this path.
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
                ' Conn15 is closed on both paths, as Conn18 is further down.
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
                Rs18.Close()
                Conn18.Close()
                RsOp18 = ""
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
                Rs20.Close()
                RsOp20 = ""
            End If

        End If

    End Sub


End Class
