' Copies the values buffered in fldsqty, position by position, into the current row of a shared
' recordset, swaps in PINUMBER from the trimmed, upper-cased TextPiNo text, and saves the row.
' Index i pairs fldsqty with field position, so fldsqty must be filled first.
Imports System.Data.OleDb
Imports ADODB
Imports PELNEREX.FncGrd
Imports PELNEREX.General
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.Database
Imports PELNEREX.USempn
Imports PELNEREX.XLSMDL02
Imports PELNEREX.MdlUtility
Imports PELNEREX.Documento
Imports PELNEREX.Skin
Imports office = Microsoft.Office.Core
Imports System.Data.SqlClient

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Dim fldsqty(255) As Object      ' a Jet table holds at most 255 fields

    Sub QtrcToPirc()
        For i As Integer = 0 To ProSinMdl01.Rs5.Fields.Count - 1
            If ProSinMdl01.Rs5.Fields(i).Name <> "PINUMBER" Then
                ProSinMdl01.Rs5.Fields(i).Value = fldsqty(i)
            Else
                ProSinMdl01.Rs5.Fields("PINUMBER").Value = UCase(Trim(TextPiNo.Text))
            End If
        Next

        ' These assignments run after the loop, so they overwrite whatever was just copied into
        ' these four fields.
        ProSinMdl01.Rs5.Fields("ODRDTE").Value = Today
        ProSinMdl01.Rs5.Fields("PUMRK").Value = ""
        ProSinMdl01.Rs5.Fields("ODRNBR").Value = ""
        ProSinMdl01.Rs5.Fields("CSODR").Value = ""
        ProSinMdl01.Rs5.Update()
    End Sub

    Sub NbPiQtrcToLanPiQtrc()
        For i As Integer = 0 To ProSinMdl01.Rs10.Fields.Count - 1
            If ProSinMdl01.Rs10.Fields(i).Name <> "PINUMBER" Then
                ProSinMdl01.Rs10.Fields(i).Value = fldsqty(i)
            Else
                ProSinMdl01.Rs10.Fields("PINUMBER").Value = UCase(Trim(TextPiNo.Text))
            End If
        Next

        ' Unlike QtrcToPirc, this copies every field as buffered, keeping the source date and
        ' order fields.
        ProSinMdl01.Rs10.Update()
    End Sub

End Class
