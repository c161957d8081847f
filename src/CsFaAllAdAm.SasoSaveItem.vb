' Saves the form's twenty-two text boxes to the recordset row keyed by the SASO number in Text11.
' It updates the matching row if one exists, and otherwise appends one. Once the save or rejection
' is done, the mode in Para2 decides whether SasoItemShow or SasoNbrAdd runs next.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Public Sub SasoSaveItem()
        ' Whitespace-only input counts as blank. The untrimmed text is still what gets sought and
        ' stored.
        If Trim(Text11.Text) <> "" Then
            ' Requery refreshes the rows before the indexed Seek, and the index must be set before
            ' Seek is called.
            Rs1.Requery()
            Rs1.Index = "SASONBR"
            Rs1.Seek(Text11.Text)
            ' When Seek finds no matching SASONBR it leaves EOF true, so this branch creates a new
            ' row.
            If Rs1.EOF = True Then
                Rs1.AddNew()
                ' Wide-string fields are set to an empty string and every other field to zero. The
                ' first Update then saves a row with a value in each column before the real values
                ' are written.
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                Next I
                Rs1.Update()
                ' This runs after the first Update, so RecordCount already includes the new row.
                ' For example, five existing rows give the new row an ITMREC of 6.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                Rs1.Fields("SASONBR").Value = Text11.Text
                Rs1.Fields("FCTY").Value = Text12.Text
                Rs1.Fields("SDES1").Value = Text13.Text
                Rs1.Fields("SDES2").Value = Text14.Text
                Rs1.Fields("DES1").Value = Text15.Text
                Rs1.Fields("DES2").Value = Text16.Text
                Rs1.Fields("DES3").Value = Text17.Text
                Rs1.Fields("DES4").Value = Text18.Text
                Rs1.Fields("DES5").Value = Text19.Text
                Rs1.Fields("DES6").Value = Text110.Text
                Rs1.Fields("DES7").Value = Text111.Text
                Rs1.Fields("DES8").Value = Text112.Text
                Rs1.Fields("DES9").Value = Text113.Text
                Rs1.Fields("DES10").Value = Text114.Text
                Rs1.Fields("DES11").Value = Text115.Text
                Rs1.Fields("DES12").Value = Text116.Text
                Rs1.Fields("DES13").Value = Text117.Text
                Rs1.Fields("DES14").Value = Text118.Text
                Rs1.Fields("DES15").Value = Text119.Text
                Rs1.Fields("DES16").Value = Text120.Text
                Rs1.Fields("DES17").Value = Text121.Text
                Rs1.Fields("DES18").Value = Text122.Text
                Rs1.Fields("DES19").Value = Text123.Text
                Rs1.Fields("DES20").Value = Text124.Text
                Rs1.Update()
            Else
                ' An existing row gets the same assignments as a new one, but ITMREC keeps its old
                ' value.
                Rs1.Fields("SASONBR").Value = Text11.Text
                Rs1.Fields("FCTY").Value = Text12.Text
                Rs1.Fields("SDES1").Value = Text13.Text
                Rs1.Fields("SDES2").Value = Text14.Text
                Rs1.Fields("DES1").Value = Text15.Text
                Rs1.Fields("DES2").Value = Text16.Text
                Rs1.Fields("DES3").Value = Text17.Text
                Rs1.Fields("DES4").Value = Text18.Text
                Rs1.Fields("DES5").Value = Text19.Text
                Rs1.Fields("DES6").Value = Text110.Text
                Rs1.Fields("DES7").Value = Text111.Text
                Rs1.Fields("DES8").Value = Text112.Text
                Rs1.Fields("DES9").Value = Text113.Text
                Rs1.Fields("DES10").Value = Text114.Text
                Rs1.Fields("DES11").Value = Text115.Text
                Rs1.Fields("DES12").Value = Text116.Text
                Rs1.Fields("DES13").Value = Text117.Text
                Rs1.Fields("DES14").Value = Text118.Text
                Rs1.Fields("DES15").Value = Text119.Text
                Rs1.Fields("DES16").Value = Text120.Text
                Rs1.Fields("DES17").Value = Text121.Text
                Rs1.Fields("DES18").Value = Text122.Text
                Rs1.Fields("DES19").Value = Text123.Text
                Rs1.Fields("DES20").Value = Text124.Text
                Rs1.Update()
            End If
            ' Any Para2 value other than AM or AD runs neither follow-up.
            If Para2 = "AM" Then SasoItemShow()
            If Para2 = "AD" Then SasoNbrAdd()
        Else
            ' Nothing is written to the recordset, but the same follow-up still runs afterwards.
            MsgBox("SASO 編號不能空白 !! 此筆輸入或修改無效 !!!")
            If Para2 = "AM" Then SasoItemShow()
            If Para2 = "AD" Then SasoNbrAdd()
        End If
    End Sub

End Class
