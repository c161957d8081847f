' Looks up the sender's company in the Rs8 recordset by code and copies its name, address, phone,
' fax and e-mail into the OUR strings for the packing list. If no row matches, all six strings are
' cleared.
Imports ADODB
Imports ADOX

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Office.Interop


Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Sub OurNameChk()
        Text50.Text = "A000" ''Consigned From
        If Trim(Text50.Text) <> "" Or Trim(Text51.Text) <> "" Then
            ''FOR PACKING LIST SHOW THE LOCAL ADDRESS
            Rs8.Requery()
            ' Seek needs an index to be set; CODE lets the seek land on the first row whose code
            ' equals the trimmed Text50, or on EOF when none does.
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
            If Rs8.EOF = False Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    OURCO = ""
                End If
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    ' ADD1 and ADD2 are joined with no separator, and ADD2 is read only when ADD1
                    ' is non-blank.
                    OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                Else
                    OURADD1 = ""
                End If
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    ' Labels are added only to non-blank values, so a blank field gives an empty
                    ' string rather than a bare label.
                    OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                Else
                    OURTEL = ""
                End If
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                Else
                    OURFAX = ""
                End If
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                    OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    OUREMAIL = ""
                End If
            Else
                OURCO = ""
                OURADD1 = ""
                OURADD2 = ""
                OURTEL = ""
                OURFAX = ""
                OUREMAIL = ""
            End If
        Else
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
        End If

    End Sub

End Class
