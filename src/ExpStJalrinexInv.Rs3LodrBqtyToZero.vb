' Walks every record of the Rs3 recordset and finds records where any of the ten pack slots, PK01
' through PK10, holds the current ExpTableStru.PKNO. In each such record it zeros the quantity in
' the paired BQ slot and recomputes TSHQTY. Rs3 and ExpTableStru are form state that must be open
' and filled before this runs. ChkPknoInPi is called once per record before the match test, and
' the cursor is left at EOF afterwards.
Imports System.IO 'ì®îÚ System.IO ñÍÇºÝ°ÀëÉ•n‡
Imports System.Data.OleDb 'ì®îÚ System.Data.OleDb ñÍç²¼Ý¸ÞŽØ‚xÂÙ°ÀëÉ•n‡ https://docs.microsoft.com/zh-tw/dotnet/api/system.data.oledb?view=netframework-4.8
Imports System.Text 'System.Text ñÍÂ¹¼ÓØ„nÄÞ°À

Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub Rs3LodrBqtyToZero()
        ' Starts from the first record so that every row is visited, wherever the cursor was left
        ' before.
        Rs3.MoveFirst()
        Do While Rs3.EOF <> True
            Me.Text = " *********  檢查 " & ExpTableStru.PINO & "  在  " & ExpTableStru.PKNO & " 中的數量 ************"

            Call ChkPknoInPi() '»¸Ó¼Ó: ê²ÚÛÝ¿ÝÐê²ÚæØ±³×¸±Ñ
            ' The comparison uses trimmed text, so a padded value such as "A1 " matches "A1".
            ' Records with no matching slot are left untouched and are not updated.
            If Trim(Rs3.Fields("PK01").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK02").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK03").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK04").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK05").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK06").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK07").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK08").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK09").Value) = Trim(ExpTableStru.PKNO) Or Trim(Rs3.Fields("PK10").Value) = Trim(ExpTableStru.PKNO) Then
                ' Each slot is tested separately, so if the pack number appears in several slots,
                ' each of those quantities is zeroed.
                If Trim(Rs3.Fields("PK01").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ01").Value = 0
                End If
                If Trim(Rs3.Fields("PK02").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ02").Value = 0
                End If
                If Trim(Rs3.Fields("PK03").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ03").Value = 0
                End If
                If Trim(Rs3.Fields("PK04").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ04").Value = 0
                End If
                If Trim(Rs3.Fields("PK05").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ05").Value = 0
                End If
                If Trim(Rs3.Fields("PK06").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ06").Value = 0
                End If
                If Trim(Rs3.Fields("PK07").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ07").Value = 0
                End If
                If Trim(Rs3.Fields("PK08").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ08").Value = 0
                End If
                If Trim(Rs3.Fields("PK09").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ09").Value = 0
                End If
                If Trim(Rs3.Fields("PK10").Value) = Trim(ExpTableStru.PKNO) Then
                    Rs3.Fields("BQ10").Value = 0
                End If
                Rs3.Update()
                ' The total is summed from all ten BQ slots after zeroing. For example, with
                ' BQ01=5, BQ03=7, the others 0 and PK03 matching, TSHQTY becomes 5.
                Rs3.Fields("TSHQTY").Value = Rs3.Fields("BQ01").Value + Rs3.Fields("BQ02").Value + Rs3.Fields("BQ03").Value + Rs3.Fields("BQ04").Value + Rs3.Fields("BQ05").Value + Rs3.Fields("BQ06").Value + Rs3.Fields("BQ07").Value + Rs3.Fields("BQ08").Value + Rs3.Fields("BQ09").Value + Rs3.Fields("BQ10").Value
                Rs3.Update()
            End If
            ' Advances for matched and unmatched records alike, so the loop always moves toward
            ' EOF.
            Rs3.MoveNext()
        Loop
    End Sub

End Class 'Class
