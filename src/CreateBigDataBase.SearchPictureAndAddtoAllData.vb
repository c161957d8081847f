' Copies part records from a fixed source ALLGROUP.MDB into the AUTODATA table under OperDir, and
' copies each record's JPG picture into PictDir. Only records whose part number has a picture in
' the source picture folder and whose NBR is not already in the target are copied. Both tables are
' opened directly with the NBR index. The source is read row by row, and for each row the target
' is searched with Seek. New rows are saved twice: once with blank defaults and once with the
' copied values.
Imports Microsoft.Office.Interop
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ClsImportExcel
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source picture folder; each picture file is named after the part number plus ".JPG".
    ''' </summary>
    Private PictureDir As String

    Public Sub SearchPictureAndAddtoAllData()
        AdoAllFile()
        MdbAuto = OperDir + "ALLGROUP.MDB;"
        SqlAuto = "AUTODATA"
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset
        ' MdbAuto ends with ";", which closes the Data Source so the Jet password option can
        ' follow it directly.
        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" + PSWD + ";", , , -1)
        RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The index is set before Open because Seek needs adCmdTableDirect, a server cursor and an
        ' active index.
        RsAuto.Index = "NBR"
        RsAuto.Open(SqlAuto, ConnAuto, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOpAuto = "Y"
        ' The source database and picture folder are fixed paths, not derived from OperDir.
        PictureDir = "C:\CSTMDATA\ZENRETIX20131007ISNEW\TOPEXP01\PICTURE\"
        Mdb1 = "C:\CSTMDATA\ZENRETIX20131007ISNEW\TOPEXP01\OPERATE\ALLGROUP.MDB;"
        SqlString1 = "AUTODATA"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" + PSWD + ";", , , -1)
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "NBR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        ' On an empty source table EOF is already true, so the loop body never runs.
        If Rs1.EOF = False Then Rs1.MoveFirst()
        Do While Rs1.EOF = False
            MNBR = Trim(Rs1.Fields("NBR").Value)
            WCStr = Trim(Rs1.Fields("OURNBR").Value)
            ' OURNBR may hold several lines; only the first line names the picture, e.g. "A12" CR
            ' LF "B7" gives WCPos 4 and MON "A12".
            If InStr(1, Trim(WCStr), Chr(13) + Chr(10)) Then
                WCPos = InStr(1, Trim(WCStr), Chr(13) + Chr(10))
                NewStr = Trim(Mid(WCStr, 1, WCPos - 1))
                MON = NewStr
            Else
                MON = WCStr
            End If
            ' Rows with a blank part number are skipped, because they would otherwise test for a
            ' file named just ".JPG".
            If Trim(MON) <> "" Then
            ' Dir returns "" when the file is missing, so rows without a picture are skipped.
            If Dir(Trim(PictureDir + MON + ".JPG")) <> "" Then
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                ' With adSeekFirstEQ, a missing NBR leaves EOF true, so only NBRs absent from the
                ' target get added.
                RsAuto.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
                If RsAuto.EOF = True Then
                    RsAuto.AddNew()
                    Dim Pmcn As Integer
                    ' The new row is first saved with no nulls: type 202 (adVarWChar, text) gets
                    ' "", and every other type gets 0.
                    For Pmcn = 0 To RsAuto.Fields.Count - 1
                        If RsAuto.Fields(Pmcn).Type = 202 Then
                            RsAuto.Fields(Pmcn).Value = ""
                        Else
                        RsAuto.Fields(Pmcn).Value = 0
                        End If
                    Next
                    RsAuto.Update()
                    ' After the first Update the cursor stays on the new row, so these assignments
                    ' edit it until the Update below.
                    RsAuto.Fields("NBR").Value = Rs1.Fields("NBR").Value
                    RsAuto.Fields("OURNBR").Value = Rs1.Fields("OURNBR").Value
                    RsAuto.Fields("BRAND").Value = Rs1.Fields("BRAND").Value
                    RsAuto.Fields("MODELA").Value = Rs1.Fields("MODELA").Value
                    RsAuto.Fields("MODELB").Value = Rs1.Fields("MODELB").Value
                    RsAuto.Fields("YEA").Value = Rs1.Fields("YEA").Value
                    RsAuto.Fields("UNIT").Value = Rs1.Fields("UNIT").Value
                    RsAuto.Fields("DES1").Value = Rs1.Fields("DES1").Value
                    RsAuto.Fields("DES2").Value = Rs1.Fields("DES2").Value
                    RsAuto.Fields("DES3").Value = Rs1.Fields("DES3").Value
                    RsAuto.Fields("DES4").Value = Rs1.Fields("DES4").Value
                    RsAuto.Fields("DES5").Value = Rs1.Fields("DES5").Value
                    RsAuto.Fields("DES6").Value = Rs1.Fields("DES6").Value
                    RsAuto.Fields("DES7").Value = Rs1.Fields("DES7").Value
                    RsAuto.Fields("DES8").Value = Rs1.Fields("DES8").Value
                    RsAuto.Fields("DES9").Value = Rs1.Fields("DES9").Value
                    RsAuto.Fields("DES10").Value = Rs1.Fields("DES10").Value
                    ' Each of the five supplier groups A to E gets factory "TEST", a blank factory
                    ' number and cost 10, while its quantity, packing and weights are copied from
                    ' the source.
                    RsAuto.Fields("FCTY1").Value = "TEST"
                    RsAuto.Fields("FANBR").Value = ""
                    RsAuto.Fields("COST1").Value = 10
                    RsAuto.Fields("AQNTY").Value = Rs1.Fields("AQNTY").Value
                    RsAuto.Fields("APACK").Value = Rs1.Fields("APACK").Value
                    RsAuto.Fields("ANW").Value = Rs1.Fields("ANW").Value
                    RsAuto.Fields("AGW").Value = Rs1.Fields("AGW").Value
                    RsAuto.Fields("FCTY2").Value = "TEST"
                    RsAuto.Fields("FBNBR").Value = ""
                    RsAuto.Fields("COST2").Value = 10
                    RsAuto.Fields("BQNTY").Value = Rs1.Fields("BQNTY").Value
                    RsAuto.Fields("BPACK").Value = Rs1.Fields("BPACK").Value
                    RsAuto.Fields("BNW").Value = Rs1.Fields("BNW").Value
                    RsAuto.Fields("BGW").Value = Rs1.Fields("BGW").Value
                    RsAuto.Fields("FCTY3").Value = "TEST"
                    RsAuto.Fields("FCNBR").Value = ""
                    RsAuto.Fields("COST3").Value = 10
                    RsAuto.Fields("CQNTY").Value = Rs1.Fields("CQNTY").Value
                    RsAuto.Fields("CPACK").Value = Rs1.Fields("CPACK").Value
                    RsAuto.Fields("CNW").Value = Rs1.Fields("CNW").Value
                    RsAuto.Fields("CGW").Value = Rs1.Fields("CGW").Value
                    RsAuto.Fields("FCTY4").Value = "TEST"
                    RsAuto.Fields("FDNBR").Value = ""
                    RsAuto.Fields("COST4").Value = 10
                    RsAuto.Fields("DQNTY").Value = Rs1.Fields("DQNTY").Value
                    RsAuto.Fields("DPACK").Value = Rs1.Fields("DPACK").Value
                    RsAuto.Fields("DNW").Value = Rs1.Fields("DNW").Value
                    RsAuto.Fields("DGW").Value = Rs1.Fields("DGW").Value
                    RsAuto.Fields("FCTY5").Value = "TEST"
                    RsAuto.Fields("FENBR").Value = ""
                    RsAuto.Fields("COST5").Value = 10
                    RsAuto.Fields("EQNTY").Value = Rs1.Fields("EQNTY").Value
                    RsAuto.Fields("EPACK").Value = Rs1.Fields("EPACK").Value
                    RsAuto.Fields("ENW").Value = Rs1.Fields("ENW").Value
                    RsAuto.Fields("EGW").Value = Rs1.Fields("EGW").Value
                    ' The picture is copied only after this second save succeeds; rows that
                    ' already existed get no copy.
                    RsAuto.Update()
                    ''一切OK
                    Microsoft.VisualBasic.FileCopy(PictureDir + MON + ".JPG", PictDir + MON + ".JPG")
                End If
            End If
            End If
            ' This runs for every source row, skipped or not, so the loop always advances.
            Rs1.MoveNext()
        Loop
        ' The message appears once, after all source rows are processed.
        MsgBox("轉好了")
    End Sub
End Class
