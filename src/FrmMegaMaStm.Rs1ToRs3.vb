' Adds a row to the ADO recordset Rs3 for each of twenty form text boxes whose entry has no
' matching MATNBR yet, so that every number typed on the form exists in that table. The single
' method Rs1ToRs3 runs twenty identical blocks in a fixed order. Block n reads its key from
' Text1(61 + 4n) and its mode from the box three slots later, Text1(64 + 4n), for n from 0 to 19.
' Each block refreshes Rs3, seeks the key on the MATNBR index and inserts only on a miss, so
' existing rows are never changed. Rs3 must be open and the Text1 control array must hold indices
' up to 140 before the call.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.Odbc
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Blocks run in ascending box order, and each one commits its own insert with Update before
    ''' the next begins. No error handler is present, so an exception in a later block leaves the
    ''' earlier inserts in place. Nothing is returned, and existing rows are left untouched,
    ''' including rows whose MAMODE differs from the form.
    ''' </summary>
    Public Sub Rs1ToRs3()

        ' Reused as the field-position counter by the blank-filling loop in every block.
        Dim II As Integer

        ' Blank or whitespace-only entries are skipped, but the seek and the stored values below
        ' use the untrimmed text, so surrounding spaces become part of the key.
        If Trim(Text1(61).Text) <> "" Then  'ผู้จำนอง

            ' Refreshes from the table so that a row inserted by an earlier block is found and not
            ' added twice, for example when the same number is typed in boxes 61 and 65.
            Rs3.Requery()
            ' Seek searches on the current index, which is set again before every seek. Index and
            ' Seek need a recordset opened table-direct on a provider that supports them;
            ' otherwise ADO raises an error.
            Rs3.Index = "MATNBR"
            ' adSeekFirstEQ positions on the first row whose MATNBR equals the key. When no row
            ' matches, the cursor is left at EOF, which is how a miss is detected.
            Rs3.Seek(Text1(61).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                ' Starts a pending row whose values stay unsaved until Update.
                Rs3.AddNew()
                ' Every field gets an explicit starting value, so the new row carries no Nulls in
                ' columns the form does not supply.
                For II = 0 To Rs3.Fields.Count - 1
                    ' Type 202 is ADO's adVarWChar, and only that type gets an empty string. Other
                    ' text types, such as fixed-length or long text, fall to the Else branch and
                    ' receive 0.
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        ' Numeric, date, boolean and all other non-202 fields start at 0.
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                ' The key is written to all three number columns, so MATNBR, NBR and OURNBR hold
                ' the same text. These assignments come after the loop so they override its
                ' blanks.
                Rs3.Fields("MATNBR").Value = Text1(61).Text
                Rs3.Fields("NBR").Value = Text1(61).Text
                Rs3.Fields("OURNBR").Value = Text1(61).Text
                ' MAMODE comes from the box three positions after the key box, here 64 for key 61,
                ' and a blank mode box stores an empty string. Example: Text1(61) = A100 and
                ' Text1(64) = 2, with no A100 row, gives a row with A100 in the three number
                ' columns, 2 in MAMODE, empty strings in the other 202 fields and 0 elsewhere.
                Rs3.Fields("MAMODE").Value = Text1(64).Text
                ' Saves the row. If the provider rejects it, the error leaves the method and the
                ' remaining boxes are not processed.
                Rs3.Update()

            End If
        End If

        ' Slot 2 of 20: key in Text1(65), mode in Text1(68), handled exactly like the first block.
        If Trim(Text1(65).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(65).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(65).Text
                Rs3.Fields("NBR").Value = Text1(65).Text
                Rs3.Fields("OURNBR").Value = Text1(65).Text
                Rs3.Fields("MAMODE").Value = Text1(68).Text
                Rs3.Update()

            End If
        End If

        ' Slot 3: key Text1(69), mode Text1(72). Because Rs3 is requeried inside each block, rows
        ' added in slots 1 and 2 are visible to this seek.
        If Trim(Text1(69).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(69).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(69).Text
                Rs3.Fields("NBR").Value = Text1(69).Text
                Rs3.Fields("OURNBR").Value = Text1(69).Text
                Rs3.Fields("MAMODE").Value = Text1(72).Text
                Rs3.Update()

            End If
        End If

        ' Slot 4: key Text1(73), mode Text1(76).
        If Trim(Text1(73).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(73).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(73).Text
                Rs3.Fields("NBR").Value = Text1(73).Text
                Rs3.Fields("OURNBR").Value = Text1(73).Text
                Rs3.Fields("MAMODE").Value = Text1(76).Text
                Rs3.Update()

            End If
        End If

        ' Slot 5: key Text1(77), mode Text1(80).
        If Trim(Text1(77).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(77).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(77).Text
                Rs3.Fields("NBR").Value = Text1(77).Text
                Rs3.Fields("OURNBR").Value = Text1(77).Text
                Rs3.Fields("MAMODE").Value = Text1(80).Text
                Rs3.Update()

            End If
        End If

        ' Slot 6: key Text1(81), mode Text1(84).
        If Trim(Text1(81).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(81).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(81).Text
                Rs3.Fields("NBR").Value = Text1(81).Text
                Rs3.Fields("OURNBR").Value = Text1(81).Text
                Rs3.Fields("MAMODE").Value = Text1(84).Text
                Rs3.Update()

            End If
        End If

        ' Slot 7: key Text1(85), mode Text1(88).
        If Trim(Text1(85).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(85).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(85).Text
                Rs3.Fields("NBR").Value = Text1(85).Text
                Rs3.Fields("OURNBR").Value = Text1(85).Text
                Rs3.Fields("MAMODE").Value = Text1(88).Text
                Rs3.Update()

            End If
        End If

        ' Slot 8: key Text1(89), mode Text1(92).
        If Trim(Text1(89).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(89).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(89).Text
                Rs3.Fields("NBR").Value = Text1(89).Text
                Rs3.Fields("OURNBR").Value = Text1(89).Text
                Rs3.Fields("MAMODE").Value = Text1(92).Text
                Rs3.Update()

            End If
        End If

        ' Slot 9: key Text1(93), mode Text1(96).
        If Trim(Text1(93).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(93).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(93).Text
                Rs3.Fields("NBR").Value = Text1(93).Text
                Rs3.Fields("OURNBR").Value = Text1(93).Text
                Rs3.Fields("MAMODE").Value = Text1(96).Text
                Rs3.Update()

            End If
        End If

        ' Slot 10: key Text1(97), mode Text1(100). The key-to-mode offset stays at 3 in every
        ' slot.
        If Trim(Text1(97).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(97).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(97).Text
                Rs3.Fields("NBR").Value = Text1(97).Text
                Rs3.Fields("OURNBR").Value = Text1(97).Text
                Rs3.Fields("MAMODE").Value = Text1(100).Text
                Rs3.Update()

            End If
        End If

        ' Slot 11: key Text1(101), mode Text1(104).
        If Trim(Text1(101).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(101).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(101).Text
                Rs3.Fields("NBR").Value = Text1(101).Text
                Rs3.Fields("OURNBR").Value = Text1(101).Text
                Rs3.Fields("MAMODE").Value = Text1(104).Text
                Rs3.Update()

            End If
        End If

        ' Slot 12: key Text1(105), mode Text1(108).
        If Trim(Text1(105).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(105).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(105).Text
                Rs3.Fields("NBR").Value = Text1(105).Text
                Rs3.Fields("OURNBR").Value = Text1(105).Text
                Rs3.Fields("MAMODE").Value = Text1(108).Text
                Rs3.Update()

            End If
        End If

        ' Slot 13: key Text1(109), mode Text1(112).
        If Trim(Text1(109).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(109).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(109).Text
                Rs3.Fields("NBR").Value = Text1(109).Text
                Rs3.Fields("OURNBR").Value = Text1(109).Text
                Rs3.Fields("MAMODE").Value = Text1(112).Text
                Rs3.Update()

            End If
        End If

        ' Slot 14: key Text1(113), mode Text1(116).
        If Trim(Text1(113).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(113).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(113).Text
                Rs3.Fields("NBR").Value = Text1(113).Text
                Rs3.Fields("OURNBR").Value = Text1(113).Text
                Rs3.Fields("MAMODE").Value = Text1(116).Text
                Rs3.Update()

            End If
        End If

        ' Slot 15: key Text1(117), mode Text1(120).
        If Trim(Text1(117).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(117).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(117).Text
                Rs3.Fields("NBR").Value = Text1(117).Text
                Rs3.Fields("OURNBR").Value = Text1(117).Text
                Rs3.Fields("MAMODE").Value = Text1(120).Text
                Rs3.Update()

            End If
        End If

        ' Slot 16: key Text1(121), mode Text1(124).
        If Trim(Text1(121).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(121).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(121).Text
                Rs3.Fields("NBR").Value = Text1(121).Text
                Rs3.Fields("OURNBR").Value = Text1(121).Text
                Rs3.Fields("MAMODE").Value = Text1(124).Text
                Rs3.Update()

            End If
        End If

        ' Slot 17: key Text1(125), mode Text1(128).
        If Trim(Text1(125).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(125).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(125).Text
                Rs3.Fields("NBR").Value = Text1(125).Text
                Rs3.Fields("OURNBR").Value = Text1(125).Text
                Rs3.Fields("MAMODE").Value = Text1(128).Text
                Rs3.Update()

            End If
        End If

        ' Slot 18: key Text1(129), mode Text1(132).
        If Trim(Text1(129).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(129).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(129).Text
                Rs3.Fields("NBR").Value = Text1(129).Text
                Rs3.Fields("OURNBR").Value = Text1(129).Text
                Rs3.Fields("MAMODE").Value = Text1(132).Text
                Rs3.Update()

            End If
        End If

        ' Slot 19: key Text1(133), mode Text1(136).
        If Trim(Text1(133).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(133).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(133).Text
                Rs3.Fields("NBR").Value = Text1(133).Text
                Rs3.Fields("OURNBR").Value = Text1(133).Text
                Rs3.Fields("MAMODE").Value = Text1(136).Text
                Rs3.Update()

            End If
        End If

        ' Slot 20, the last: key Text1(137), mode Text1(140), the highest Text1 index this method
        ' reads.
        If Trim(Text1(137).Text) <> "" Then  'ผู้จำนอง

            Rs3.Requery()
            Rs3.Index = "MATNBR"
            Rs3.Seek(Text1(137).Text, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = True Then
                Rs3.AddNew()
                For II = 0 To Rs3.Fields.Count - 1
                    If Rs3.Fields(II).Type = 202 Then 'chr
                        Rs3.Fields(II).Value = ""
                    Else
                        Rs3.Fields(II).Value = 0
                    End If
                Next
                Rs3.Fields("MATNBR").Value = Text1(137).Text
                Rs3.Fields("NBR").Value = Text1(137).Text
                Rs3.Fields("OURNBR").Value = Text1(137).Text
                Rs3.Fields("MAMODE").Value = Text1(140).Text
                ' Final insert. After this, every nonblank key box has a matching MATNBR row,
                ' provided each Update succeeded.
                Rs3.Update()

            End If
        End If


    End Sub

End Class
