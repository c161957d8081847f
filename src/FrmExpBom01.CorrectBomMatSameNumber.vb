' Adds missing material records and converts part numbers between two character codes.
' CorrectBomMatSameNumber opens the ABOM01, A000 and MAT1 Jet tables under ProdDir. It then
' creates a MAT1 row for each "B" entry in A000 that has no matching MATNBR, filling the row from
' A000 and from the form's Text1 boxes. ChkBomA000HaveOrNo seeks in the Rs1 and Rs2 recordsets,
' which that routine leaves open. The last two routines are inverse character mappings between MON
' and MATN.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every added row takes the same Text1 values, so only MATNBR, OURNBR and PUNIT differ between
    ''' rows. All three connections stay open afterwards, with their RsOp flags set to "Y".
    ''' </summary>
    Public Sub CorrectBomMatSameNumber()
        MGrade = "A"
        BomFile = "ABOM01"
        AllBomFile()
        ' Mdb1 ends in ";", which ends the Data Source part once it is joined with "Jet
        ' OLEDB:Database Password=" below.
        Mdb1 = ProdDir & BomFile & ".MDB;"
        SqlString1 = BomFile
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.ActiveConnection = Conn1
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Seek works only on a server-side table cursor and searches by the current Index.
        Rs1.Index = "PRONBR"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp1 = "Y"
        Call AdoA000()
        Mdb2 = ProdDir & "A000" & ".MDB;"
        SqlString2 = "A000"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.ActiveConnection = Conn2
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' ChkBomA000HaveOrNo seeks Rs2 without setting an index, so it relies on OURNBR being set
        ' here.
        Rs2.Index = "OURNBR"
        Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp2 = "Y"
        'RS4
        MatTurn = 1
        Call AllMatList()
        Mdb4 = ProdDir & "MAT1" & ".MDB;"
        SqlString4 = "MAT1"
        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.ActiveConnection = Conn4
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Index = "MATNBR"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp4 = "Y"
        Rs2.Requery()
        Rs2.Index = "OURNBR"
        Rs2.MoveFirst()
        Do While Not Rs2.EOF
            ' Only rows whose trimmed AORB is "B" are checked; all other rows are skipped.
            If Trim(Rs2.Fields("AORB").Value) = "B" Then
                MATN = Rs2.Fields("OURNBR").Value
                ' Requerying before each Seek makes rows added earlier in this loop visible. If
                ' A000 repeats an OURNBR, the second occurrence is found and not added again.
                Rs4.Requery()
                Rs4.Index = "MATNBR"
                Rs4.Seek(MATN)
                ' When no MATNBR matches, Seek leaves the cursor at EOF, and only then is a row
                ' created.
                If Rs4.EOF Then
                    Rs4.AddNew()
                    ' Each column gets a default so the row can be saved: type 202, ADO's
                    ' adVarWChar string, gets "" and every other type gets 0.
                    For I1 As Integer = 0 To Rs4.Fields.Count - 1
                        If Rs4.Fields(I1).Type = 202 Then
                            Rs4.Fields(I1).Value = ""
                        Else
                            Rs4.Fields(I1).Value = 0
                        End If
                    Next I1
                    ' This Update saves the all-default row; the assignments below edit that same
                    ' row, and the final Update commits them.
                    Rs4.Update()
                    Rs4.Fields("MATNBR").Value = Rs2.Fields("OURNBR").Value
                    Rs4.Fields("OURNBR").Value = Rs2.Fields("OURNBR").Value
                    Rs4.Fields("PUNIT").Value = Rs2.Fields("PUNIT").Value
                    Rs4.Fields("PH").Value = "2"
                    Rs4.Fields("SFCTY").Value = ""
                    ' MATNME02 through MATNME22 take Text1(9) through Text1(29), so each box index
                    ' is the field number plus seven.
                    Rs4.Fields("MATNME02").Value = Text1(9).Text
                    Rs4.Fields("MATNME03").Value = Text1(10).Text
                    Rs4.Fields("MATNME04").Value = Text1(11).Text
                    Rs4.Fields("MATNME05").Value = Text1(12).Text
                    Rs4.Fields("MATNME06").Value = Text1(13).Text
                    Rs4.Fields("MATNME07").Value = Text1(14).Text
                    Rs4.Fields("MATNME08").Value = Text1(15).Text
                    Rs4.Fields("MATNME09").Value = Text1(16).Text
                    Rs4.Fields("MATNME10").Value = Text1(17).Text
                    Rs4.Fields("MATNME11").Value = Text1(18).Text
                    Rs4.Fields("MATNME12").Value = Text1(19).Text
                    Rs4.Fields("MATNME13").Value = Text1(20).Text
                    Rs4.Fields("MATNME14").Value = Text1(21).Text
                    Rs4.Fields("MATNME15").Value = Text1(22).Text
                    Rs4.Fields("MATNME16").Value = Text1(23).Text
                    Rs4.Fields("MATNME17").Value = Text1(24).Text
                    Rs4.Fields("MATNME18").Value = Text1(25).Text
                    Rs4.Fields("MATNME19").Value = Text1(26).Text
                    Rs4.Fields("MATNME20").Value = Text1(27).Text
                    Rs4.Fields("MATNME21").Value = Text1(28).Text
                    Rs4.Fields("MATNME22").Value = Text1(29).Text
                    ' A numeric column stores the box text only when IsNumeric accepts it; for
                    ' example "12.5" is stored as 12.5, while "" or "abc" stores 0.
                    If IsNumeric(Text1(30).Text) Then Rs4.Fields("MLEN").Value = Text1(30).Text Else Rs4.Fields("MLEN").Value = 0
                    If IsNumeric(Text1(31).Text) Then Rs4.Fields("MWID").Value = Text1(31).Text Else Rs4.Fields("MWID").Value = 0
                    If IsNumeric(Text1(32).Text) Then Rs4.Fields("MHIG").Value = Text1(32).Text Else Rs4.Fields("MHIG").Value = 0
                    If IsNumeric(Text1(33).Text) Then Rs4.Fields("GLEN").Value = Text1(33).Text Else Rs4.Fields("GLEN").Value = 0
                    If IsNumeric(Text1(34).Text) Then Rs4.Fields("GWID").Value = Text1(34).Text Else Rs4.Fields("GWID").Value = 0
                    If IsNumeric(Text1(35).Text) Then Rs4.Fields("GHIG").Value = Text1(35).Text Else Rs4.Fields("GHIG").Value = 0
                    If IsNumeric(Text1(36).Text) Then Rs4.Fields("MANW").Value = Text1(36).Text Else Rs4.Fields("MANW").Value = 0
                    If IsNumeric(Text1(37).Text) Then Rs4.Fields("MAGW").Value = Text1(37).Text Else Rs4.Fields("MAGW").Value = 0
                    Rs4.Fields("CACTYPE").Value = Text1(38).Text
                    Rs4.Fields("CODE1TO3").Value = Text1(39).Text
                    Rs4.Fields("NOBUYMAT").Value = Text1(40).Text
                    ' Five factory groups follow, each reading four consecutive boxes for FCTYn,
                    ' INSPn, COSTn and FANBR through FENBR; group 1 uses Text1(41) to Text1(44)
                    ' and group 5 uses Text1(57) to Text1(60).
                    Rs4.Fields("FCTY1").Value = Text1(41).Text
                    Rs4.Fields("INSP1").Value = Text1(42).Text
                    If IsNumeric(Text1(43).Text) Then Rs4.Fields("COST1").Value = Text1(43).Text Else Rs4.Fields("COST1").Value = 0
                    Rs4.Fields("FANBR").Value = Text1(44).Text
                    Rs4.Fields("FCTY2").Value = Text1(45).Text
                    Rs4.Fields("INSP2").Value = Text1(46).Text
                    If IsNumeric(Text1(47).Text) Then Rs4.Fields("COST2").Value = Text1(47).Text Else Rs4.Fields("COST2").Value = 0
                    Rs4.Fields("FBNBR").Value = Text1(48).Text
                    Rs4.Fields("FCTY3").Value = Text1(49).Text
                    Rs4.Fields("INSP3").Value = Text1(50).Text
                    If IsNumeric(Text1(51).Text) Then Rs4.Fields("COST3").Value = Text1(51).Text Else Rs4.Fields("COST3").Value = 0
                    Rs4.Fields("FCNBR").Value = Text1(52).Text
                    Rs4.Fields("FCTY4").Value = Text1(53).Text
                    Rs4.Fields("INSP4").Value = Text1(54).Text
                    If IsNumeric(Text1(55).Text) Then Rs4.Fields("COST4").Value = Text1(55).Text Else Rs4.Fields("COST4").Value = 0
                    Rs4.Fields("FDNBR").Value = Text1(56).Text
                    Rs4.Fields("FCTY5").Value = Text1(57).Text
                    Rs4.Fields("INSP5").Value = Text1(58).Text
                    If IsNumeric(Text1(59).Text) Then Rs4.Fields("COST5").Value = Text1(59).Text Else Rs4.Fields("COST5").Value = 0
                    Rs4.Fields("FENBR").Value = Text1(60).Text
                    Rs4.Fields("ATTR").Value = Trim(Text1(61).Text)
                    Rs4.Fields("MATCODE").Value = Trim(Text1(62).Text)
                    Rs4.Update()
                End If
            End If
            Rs2.MoveNext()
        Loop
        ' Shown once after the whole A000 table has been walked, whether or not any row was added.
        MsgBox("FINISHED  !!!!")
    End Sub
    ''' <summary>
    ''' Seeks TxtNbr(0) in Rs1 by PRONBR, then in Rs2, and if still not found, seeks TxtNbr(1) in
    ''' Rs2. When TxtNbr(0) is blank, only TxtNbr(1) is tried. The branches hold no statements, so
    ''' the only effect is where each Seek leaves the cursor: on the matching row or at EOF.
    ''' </summary>
    Public Sub ChkBomA000HaveOrNo()
        If Trim(TxtNbr(0).Text) <> "" Then
            Rs1.Requery()
            Rs1.Index = "PRONBR"
            Rs1.Seek(Trim(TxtNbr(0).Text))
            If Not Rs1.EOF Then
            Else
                Rs2.Requery()
                Rs2.Seek(Trim(TxtNbr(0).Text))
                If Not Rs2.EOF Then
                Else
                    If Trim(TxtNbr(1).Text) <> "" Then
                        Rs2.Requery()
                        Rs2.Seek(Trim(TxtNbr(1).Text))
                        If Not Rs2.EOF Then
                        Else
                        End If
                    Else
                    End If
                End If
            End If
        Else
            If Trim(TxtNbr(1).Text) <> "" Then
                Rs2.Requery()
                Rs2.Seek(Trim(TxtNbr(1).Text))
                If Not Rs2.EOF Then
                Else
                End If
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds MATN from MON one character at a time: a digit d becomes d-1 with 0 becoming 9, P
    ''' becomes A, T becomes X, and any other character is copied. For example, MON "P10T" gives
    ''' "A09X". A blank MON leaves MATN empty.
    ''' </summary>
    Public Sub AldaRixToSelreliaToPronbr()
        MATN = ""
        If Trim(MON) <> "" Then
            Dim A1, B1 As String
            If Len(MON) > 0 Then
                ' The loop runs to the untrimmed length but reads the trimmed text, so positions
                ' added by surrounding spaces make Mid return "", which appends nothing.
                For I As Integer = 1 To Len(MON)
                    A1 = "MN" & I
                    If IsNumeric(Mid(Trim(MON), I, 1)) = True Then
                        If Mid(Trim(MON), I, 1) = 0 Then
                            A1 = "9"
                        Else
                            B1 = Mid(Trim(MON), I, 1) - 1
                            A1 = B1
                        End If
                    Else
                        If Mid(Trim(MON), I, 1) = "P" Then
                            A1 = "A"
                        Else
                            If Mid(Trim(MON), I, 1) = "T" Then
                                A1 = "X"
                            Else
                                A1 = Mid(Trim(MON), I, 1)
                            End If
                        End If
                    End If
                    MATN = MATN & A1
                Next I
            End If
        End If
    End Sub
    ''' <summary>
    ''' The inverse of AldaRixToSelreliaToPronbr: a digit d becomes d+1 with 9 wrapping to 0, A
    ''' becomes P and X becomes T, so MATN "A09X" gives MON "P10T".
    ''' </summary>
    Public Sub MatnbrToAldarix()
        MON = ""
        If Trim(MATN) <> "" Then
            Dim A1, B1 As String
            If Len(MATN) > 0 Then
                For I As Integer = 1 To Len(MATN)
                    A1 = "MN" & I
                    If IsNumeric(Mid(Trim(MATN), I, 1)) = True Then
                        If Mid(Trim(MATN), I, 1) = 9 Then
                            A1 = "0"
                        Else
                            ' The digit text is converted for the addition and the result back to
                            ' text, so "4" gives "5".
                            B1 = Mid(Trim(MATN), I, 1) + 1
                            A1 = B1
                        End If
                    Else
                        If Mid(Trim(MATN), I, 1) = "A" Then
                            A1 = "P"
                        Else
                            If Mid(Trim(MATN), I, 1) = "X" Then
                                A1 = "T"
                            Else
                                A1 = Mid(Trim(MATN), I, 1)
                            End If
                        End If
                    End If
                    MON = MON + A1
                Next I
            End If
        End If
    End Sub
End Class
