' Closes the ten numbered ADODB recordset slots Rs1 to Rs10, each guarded by a matching RsOp flag
' that must equal "Y". After closing a slot, its flag is reset to an empty string, so a later call
' skips that slot. The setting GoVer decides whether each slot's connection Conn1 to Conn10 is
' closed too.
Imports ADODB

Partial Public Class ExpPiQtStmNew
    Inherits System.Windows.Forms.Form

    Public Sub CloseRsConn()
        ' Any GoVer value other than "LOCAL" or "AZURE", including an empty string, takes this
        ' branch and closes the connections as well as the recordsets.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            If RsOp1 = "Y" Then
                ' The recordset is closed before its connection. Each slot is checked on its own,
                ' so closed slots are skipped and only those flagged "Y" are touched.
                Rs1.close()
                Conn1.Close()
                RsOp1 = ""
            End If

            If RsOp2 = "Y" Then
                Rs2.close()
                Conn2.Close()
                RsOp2 = ""
            End If

            If RsOp3 = "Y" Then
                Rs3.close()
                Conn3.Close()
                RsOp3 = ""
            End If

            If RsOp4 = "Y" Then
                Rs4.close()
                Conn4.Close()
                RsOp4 = ""
            End If

            If RsOp5 = "Y" Then
                Rs5.close()
                Conn5.Close()
                RsOp5 = ""
            End If

            If RsOp6 = "Y" Then
                Rs6.close()
                Conn6.Close()
                RsOp6 = ""
            End If

            If RsOp7 = "Y" Then
                Rs7.close()
                Conn7.Close()
                RsOp7 = ""
            End If

            If RsOp8 = "Y" Then
                Rs8.close()
                Conn8.Close()
                RsOp8 = ""
            End If

            If RsOp9 = "Y" Then
                Rs9.close()
                Conn9.Close()
                RsOp9 = ""
            End If

            If RsOp10 = "Y" Then
                Rs10.close()
                Conn10.Close()
                RsOp10 = ""
            End If

        Else

            ' For "LOCAL" and "AZURE" only the recordsets are closed, and Conn1 to Conn10 are left
            ' as they are.
            If RsOp1 = "Y" Then
                Rs1.close()
                RsOp1 = ""
            End If

            If RsOp2 = "Y" Then
                Rs2.close()
                RsOp2 = ""
            End If

            If RsOp3 = "Y" Then
                Rs3.close()
                RsOp3 = ""
            End If

            If RsOp4 = "Y" Then
                Rs4.close()
                RsOp4 = ""
            End If

            If RsOp5 = "Y" Then
                Rs5.close()
                RsOp5 = ""
            End If

            If RsOp6 = "Y" Then
                Rs6.close()
                RsOp6 = ""
            End If

            If RsOp7 = "Y" Then
                Rs7.close()
                RsOp7 = ""
            End If

            If RsOp8 = "Y" Then
                Rs8.close()
                RsOp8 = ""
            End If

            If RsOp9 = "Y" Then
                Rs9.close()
                RsOp9 = ""
            End If

            If RsOp10 = "Y" Then
                Rs10.close()
                RsOp10 = ""
            End If
        End If
    End Sub

End Class
