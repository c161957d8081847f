' Loads company header details into ExpTableStru by seeking the code placed in Text50 on the CODE
' index of recordset Rs8, then copies each contact field with a label; a miss blanks every field.
Imports JRO
Imports ADODB
Imports Microsoft.Win32
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Sub OurNameChk()

        Text50.Text = "A000"
        If Trim(Text50.Text) <> "" Or Trim(Text51.Text) <> "" Then
            ' Requery refreshes Rs8 first; Index must be set before Seek, which finds the first
            ' row whose CODE equals the trimmed code.
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek(Trim(Text50.Text), ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                If Trim(Rs8.Fields("NAME").Value) <> "" Then
                    ExpTableStru.OURCO = Trim(Rs8.Fields("NAME").Value)
                Else
                    ExpTableStru.OURCO = ""
                End If
                ' ADD2 is appended with no separator, and only when ADD1 is non-blank; e.g. "12
                ' Main St" and "Unit 5" give "12 Main StUnit 5".
                If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    ExpTableStru.OURADD1 = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                Else
                    ExpTableStru.OURADD1 = ""
                End If
                ' A label prefix is added only to a non-blank value, e.g. TEL1 "555-0100" becomes
                ' "TEL: 555-0100".
                If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    ExpTableStru.OURTEL = "TEL: " + Trim(Rs8.Fields("TEL1").Value)
                Else
                    ExpTableStru.OURTEL = ""
                End If
                If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    ExpTableStru.OURFAX = "FAX: " + Trim(Rs8.Fields("FAX1").Value)
                Else
                    ExpTableStru.OURFAX = ""
                End If
                If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
                    ExpTableStru.OUREMAIL = "E-MAIL: " + Trim(Rs8.Fields("EMAIL1").Value)
                Else
                    ExpTableStru.OUREMAIL = ""
                End If
            Else
                ' No matching code, so every header field, OURADD2 included, is cleared.
                ExpTableStru.OURCO = ""
                ExpTableStru.OURADD1 = ""
                ExpTableStru.OURADD2 = ""
                ExpTableStru.OURTEL = ""
                ExpTableStru.OURFAX = ""
                ExpTableStru.OUREMAIL = ""
            End If
        Else
            ExpTableStru.OURCO = ""
            ExpTableStru.OURADD1 = ""
            ExpTableStru.OURADD2 = ""
            ExpTableStru.OURTEL = ""
            ExpTableStru.OURFAX = ""
            ExpTableStru.OUREMAIL = ""
        End If
    End Sub
End Class
