' Saves one record of up to thirty P/I number, batch and department triples from the form's text
' boxes into the ADO recordset Rs7. The first triple is required. If any of its three boxes is
' blank after trimming, nothing is written and CmbRcdShow is called instead. Para2 picks the mode:
' "CMBRCAD" finds or creates the row keyed by the first P/I number and batch, and "CMBRCAM" edits
' the row Rs7 is already on. Any other Para2 value skips both branches and still writes to the
' current row, and every path that passes the check ends with the same field assignments and one
' final Update.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub CmbRcrdSave()
        ' Only the first triple is checked, so later boxes may be empty and are saved as empty
        ' strings. Input made only of spaces counts as blank.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" And Trim(Text12.Text) <> "" Then

            ' In add mode, if a row with the same P/I number and batch already exists, Seek leaves
            ' the cursor on it. The assignments below then overwrite that row instead of adding a
            ' duplicate.
            If Para2 = "CMBRCAD" Then
                ' Requery refreshes Rs7 so that rows saved earlier are visible to the Seek. ADO
                ' allows Seek only on a recordset opened with a cursor that supports indexes.
                Rs7.Requery()
                Rs7.Index = "PINOBTH"
                ' Seeks on both key parts of the PINOBTH index, and no match leaves Rs7 at EOF.
                Rs7.Seek(New Object() {Trim(Text10.Text), Trim(Text11.Text)}, SeekEnum.adSeekFirstEQ)
                If Rs7.EOF Then
                    ' A new row starts with every column filled, text columns with empty strings
                    ' and all others with zero, so no column is left null.
                    Rs7.AddNew()
                    For I As Integer = 0 To Rs7.Fields.Count - 1
                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs7.Fields(I).Value = ""
                        Else
                            Rs7.Fields(I).Value = 0
                        End If
                    Next I
                    ' The blank row is committed first so that RecordCount includes it. For
                    ' example, 41 rows before the add give 42, which goes into ITMREC and is
                    ' written by the final Update.
                    Rs7.Update()
                    Rs7.Fields("ITMREC").Value = Rs7.RecordCount
                End If
            End If

            ' Modify mode works on the row the cursor already points to. Any column that is still
            ' null gets the same defaults used for new rows, with a commit after each one.
            If Para2 = "CMBRCAM" Then
                For I As Integer = 0 To Rs7.Fields.Count - 1
                    If IsDBNull(Rs7.Fields(I).Value) Then
                        If Rs7.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs7.Fields(I).Value = ""
                        Else
                            Rs7.Fields(I).Value = 0
                        End If
                        Rs7.Update()
                    End If
                Next I
            End If

            ' Text boxes map to columns three at a time in screen order: Text10 to Text12 fill
            ' triple 01 and Text13 to Text15 fill triple 02. Text110 follows Text19, and Text187
            ' to Text189 fill triple 30.
            Rs7.Fields("PI01").Value = Trim(Text10.Text)
            Rs7.Fields("BTH01").Value = Trim(Text11.Text)
            Rs7.Fields("DPT01").Value = Trim(Text12.Text)
            Rs7.Fields("PI02").Value = Trim(Text13.Text)
            Rs7.Fields("BTH02").Value = Trim(Text14.Text)
            Rs7.Fields("DPT02").Value = Trim(Text15.Text)
            Rs7.Fields("PI03").Value = Trim(Text16.Text)
            Rs7.Fields("BTH03").Value = Trim(Text17.Text)
            Rs7.Fields("DPT03").Value = Trim(Text18.Text)
            Rs7.Fields("PI04").Value = Trim(Text19.Text)
            Rs7.Fields("BTH04").Value = Trim(Text110.Text)
            Rs7.Fields("DPT04").Value = Trim(Text111.Text)
            Rs7.Fields("PI05").Value = Trim(Text112.Text)
            Rs7.Fields("BTH05").Value = Trim(Text113.Text)
            Rs7.Fields("DPT05").Value = Trim(Text114.Text)
            Rs7.Fields("PI06").Value = Trim(Text115.Text)
            Rs7.Fields("BTH06").Value = Trim(Text116.Text)
            Rs7.Fields("DPT06").Value = Trim(Text117.Text)
            Rs7.Fields("PI07").Value = Trim(Text118.Text)
            Rs7.Fields("BTH07").Value = Trim(Text119.Text)
            Rs7.Fields("DPT07").Value = Trim(Text120.Text)
            Rs7.Fields("PI08").Value = Trim(Text121.Text)
            Rs7.Fields("BTH08").Value = Trim(Text122.Text)
            Rs7.Fields("DPT08").Value = Trim(Text123.Text)
            Rs7.Fields("PI09").Value = Trim(Text124.Text)
            Rs7.Fields("BTH09").Value = Trim(Text125.Text)
            Rs7.Fields("DPT09").Value = Trim(Text126.Text)
            Rs7.Fields("PI10").Value = Trim(Text127.Text)
            Rs7.Fields("BTH10").Value = Trim(Text128.Text)
            Rs7.Fields("DPT10").Value = Trim(Text129.Text)
            Rs7.Fields("PI11").Value = Trim(Text130.Text)
            Rs7.Fields("BTH11").Value = Trim(Text131.Text)
            Rs7.Fields("DPT11").Value = Trim(Text132.Text)
            Rs7.Fields("PI12").Value = Trim(Text133.Text)
            Rs7.Fields("BTH12").Value = Trim(Text134.Text)
            Rs7.Fields("DPT12").Value = Trim(Text135.Text)
            Rs7.Fields("PI13").Value = Trim(Text136.Text)
            Rs7.Fields("BTH13").Value = Trim(Text137.Text)
            Rs7.Fields("DPT13").Value = Trim(Text138.Text)
            Rs7.Fields("PI14").Value = Trim(Text139.Text)
            Rs7.Fields("BTH14").Value = Trim(Text140.Text)
            Rs7.Fields("DPT14").Value = Trim(Text141.Text)
            Rs7.Fields("PI15").Value = Trim(Text142.Text)
            Rs7.Fields("BTH15").Value = Trim(Text143.Text)
            Rs7.Fields("DPT15").Value = Trim(Text144.Text)
            Rs7.Fields("PI16").Value = Trim(Text145.Text)
            Rs7.Fields("BTH16").Value = Trim(Text146.Text)
            Rs7.Fields("DPT16").Value = Trim(Text147.Text)
            Rs7.Fields("PI17").Value = Trim(Text148.Text)
            Rs7.Fields("BTH17").Value = Trim(Text149.Text)
            Rs7.Fields("DPT17").Value = Trim(Text150.Text)
            Rs7.Fields("PI18").Value = Trim(Text151.Text)
            Rs7.Fields("BTH18").Value = Trim(Text152.Text)
            Rs7.Fields("DPT18").Value = Trim(Text153.Text)
            Rs7.Fields("PI19").Value = Trim(Text154.Text)
            Rs7.Fields("BTH19").Value = Trim(Text155.Text)
            Rs7.Fields("DPT19").Value = Trim(Text156.Text)
            Rs7.Fields("PI20").Value = Trim(Text157.Text)
            Rs7.Fields("BTH20").Value = Trim(Text158.Text)
            Rs7.Fields("DPT20").Value = Trim(Text159.Text)
            Rs7.Fields("PI21").Value = Trim(Text160.Text)
            Rs7.Fields("BTH21").Value = Trim(Text161.Text)
            Rs7.Fields("DPT21").Value = Trim(Text162.Text)
            Rs7.Fields("PI22").Value = Trim(Text163.Text)
            Rs7.Fields("BTH22").Value = Trim(Text164.Text)
            Rs7.Fields("DPT22").Value = Trim(Text165.Text)
            Rs7.Fields("PI23").Value = Trim(Text166.Text)
            Rs7.Fields("BTH23").Value = Trim(Text167.Text)
            Rs7.Fields("DPT23").Value = Trim(Text168.Text)
            Rs7.Fields("PI24").Value = Trim(Text169.Text)
            Rs7.Fields("BTH24").Value = Trim(Text170.Text)
            Rs7.Fields("DPT24").Value = Trim(Text171.Text)
            Rs7.Fields("PI25").Value = Trim(Text172.Text)
            Rs7.Fields("BTH25").Value = Trim(Text173.Text)
            Rs7.Fields("DPT25").Value = Trim(Text174.Text)
            Rs7.Fields("PI26").Value = Trim(Text175.Text)
            Rs7.Fields("BTH26").Value = Trim(Text176.Text)
            Rs7.Fields("DPT26").Value = Trim(Text177.Text)
            Rs7.Fields("PI27").Value = Trim(Text178.Text)
            Rs7.Fields("BTH27").Value = Trim(Text179.Text)
            Rs7.Fields("DPT27").Value = Trim(Text180.Text)
            Rs7.Fields("PI28").Value = Trim(Text181.Text)
            Rs7.Fields("BTH28").Value = Trim(Text182.Text)
            Rs7.Fields("DPT28").Value = Trim(Text183.Text)
            Rs7.Fields("PI29").Value = Trim(Text184.Text)
            Rs7.Fields("BTH29").Value = Trim(Text185.Text)
            Rs7.Fields("DPT29").Value = Trim(Text186.Text)
            Rs7.Fields("PI30").Value = Trim(Text187.Text)
            Rs7.Fields("BTH30").Value = Trim(Text188.Text)
            Rs7.Fields("DPT30").Value = Trim(Text189.Text)
            ' One Update commits all ninety assignments together, and then the confirmation
            ' message is shown.
            Rs7.Update()
            MsgBox("此筆資料的添加或修改已經存檔 !!")
        Else
            ' The record is not saved, and CmbRcdShow is then called with BeginShow set to "Y".
            MsgBox("為首的 P/I 編號, 批次 及 部門 不得空白 !!  此筆沒存檔 !!")
            BeginShow = "Y"
            CmbRcdShow()
        End If
    End Sub
End Class
