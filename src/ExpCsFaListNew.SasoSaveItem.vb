' Saves one SASO item from the form's text boxes into the recordset Rs1, keyed by the SASO number
' typed in Text11. The code refreshes Rs1 and seeks that number on the SASONBR index. When no
' match is found it appends a blank row, fills it and writes it; when a match is found it
' overwrites that row in place. Para2 then chooses the next screen: "AM" calls SasoItemShow and
' "AD" calls SasoNbrAdd. That choice runs even when the save is refused because the number is
' blank.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Public Sub SasoSaveItem()
        Dim I As Integer
        ' Trim makes a number of only spaces count as blank, so it goes to the refusal branch
        ' below.
        If Trim(Text11.Text) <> "" Then
            ' The seek then runs against the table's current rows, not a stale snapshot.
            Rs1.Requery()             '重新查詢資料
            Rs1.Index = "SASONBR"

            Rs1.Seek(Text11.Text, 1)

            ' EOF after the seek means no row has this SASO number, so a new row is created.
            If Rs1.EOF Then
                Rs1.AddNew()
                ' Every field is preset: type 202 gets "" and any other type gets 0, so the first
                ' Update writes no empty values.
                For I = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(I).Type = 202 Then '字串
                        Rs1.Fields(I).Value = ""
                    Else                          '數值
                        Rs1.Fields(I).Value = 0
                    End If
                Next
                Rs1.Update()          '寫入記錄
                ' RecordCount is read after the first Update, so it includes the new row; with 4
                ' existing rows, ITMREC becomes 5.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount  '資料筆數
                ' Text15 through Text124 map in order onto DES1 through DES20; for example Text110
                ' goes to DES6.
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
                ' An existing row keeps its ITMREC, and only the text fields are rewritten.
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
            ' Any Para2 value other than "AM" or "AD" leaves the form as it is.
            If Para2 = "AM" Then SasoItemShow()
            If Para2 = "AD" Then SasoNbrAdd()

        Else
            ' Nothing is written to Rs1 here, yet the same follow-up screen still runs.
            MsgBox("SASO 編號不能空白 !! 此筆輸入或修改無效 !!!")
            If Para2 = "AM" Then SasoItemShow()
            If Para2 = "AD" Then SasoNbrAdd()
        End If
    End Sub
End Class
