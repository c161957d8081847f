' Seeks an item record in Rs1 by its ITMREC number, taken from TxtShowItem on the ODAM and QTAM
' screens or from TxtNbr(0) on the ODCHK screen. When a match is found, Para2 chooses the action:
' amend, delete or insert, each handing off to another routine, while ODCHK only shows ship
' quantities. PageBeginItem records the item the next display starts from.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub LodQtItemSeek()
        If (TxtR1Show = "ODAM") Or (TxtR1Show = "QTAM") Then
            ' Requery refreshes the records before the index is set and Seek runs.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' Non-numeric item text is reported as not found. On no match, Seek leaves EOF set.
            If IsNumeric(TxtShowItem.Text) Then Rs1.Seek(CDbl(TxtShowItem.Text), SeekEnum.adSeekFirstEQ)
            If Not IsNumeric(TxtShowItem.Text) OrElse Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                If Para2 = "AM" Then
                    ' Only items whose MAMK is Y may be amended; any other item gets a warning and
                    ' the list is shown again.
                    If Trim(CStr(Rs1.Fields("MAMK").Value)) <> "Y" Then
                        MsgBox("此項是由 非" & "MRP" & " 展開時所增加的製程項目, 你不能修改此項目 !!")
                        Call LodrQtItemShow()
                    Else
                        PageBeginItem = CStr(Rs1.Fields("ITMREC").Value)
                        ScreenTurns = "1"
                        REC = Rs1.Fields("ITMREC").Value
                        MATN = CStr(Rs1.Fields("MATNBR").Value)
                        Call ModAmdReChkMatList()
                    End If
                End If
                If Para2 = "DL" Then
                    MsgResponse = MsgBox("你確定要刪除這筆資料 !", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        ' Stepping back first captures the preceding item's number as the new page
                        ' start; if the deleted item was first, BOF is hit and PageBeginItem keeps
                        ' its value.
                        Rs1.MovePrevious()
                        If Rs1.BOF = True Then
                            Rs1.MoveNext()
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                            PageBeginItem = PageBeginItem
                        Else
                            PageBeginItem = CStr(Rs1.Fields("ITMREC").Value)
                            Rs1.MoveNext()
                            Rs1.Delete(AffectEnum.adAffectCurrent)
                        End If
                        ' Renumbers ITMREC from 1 so the numbers stay consecutive; deleting item 3
                        ' of 5 turns 1,2,4,5 into 1,2,3,4.
                        Lti = 1
                        Rs1.MoveFirst()
                        While Not Rs1.EOF
                            Rs1.Fields("ITMREC").Value = Lti
                            Lti = Lti + 1
                            Rs1.MoveNext()
                        End While
                    End If
                    Call LodrQtItemShow()
                End If
                If Para2 = "IN" Then
                    PageBeginItem = CStr(Rs1.Fields("ITMREC").Value)
                    ' InsertRec carries the chosen item's number to LOdrQtNbrAdd.
                    InsertRec = CDbl(Rs1.Fields("ITMREC").Value)
                    Call LOdrQtNbrAdd()
                End If
                If Para2 = "PR" Then

                End If
            End If
        End If
        If TxtR1Show = "ODCHK" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If IsNumeric(TxtNbr(0).Text) Then Rs1.Seek(CDbl(TxtNbr(0).Text), SeekEnum.adSeekFirstEQ)
            If Not IsNumeric(TxtNbr(0).Text) OrElse Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                PageBeginItem = CStr(Rs1.Fields("ITMREC").Value)
                Call LodrShipQtyShow()
            End If
        End If
    End Sub
End Class
