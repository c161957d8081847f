' Opens one of several password-protected Jet databases, chosen by the form's Para mode. It seeks
' the record keyed "GENERAL" through the CODE index and copies its thirty remark fields into
' Text4(30) through Text4(59), or blanks those boxes when no such record exists. Each branch first
' calls the list-loading routine for the same mode, then assigns the form-level Conn1 and Rs1,
' which this method does not close. The print handler routes on the same Para values to either the
' remark printer or the factory list printer.
Imports Microsoft.Office.Interop


Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When Para matches none of the six modes, Rs1 is not reassigned, so the Requery and Seek
    ''' below act on whatever recordset Rs1 already holds.
    ''' </summary>
    Sub CallRs1File()
        If Para = "CHPARTSFA" Then
            AdoChinaPartsFaList()
            ' Mdb1 ends with a semicolon so the password keyword appended next starts a new
            ' connection-string setting, e.g. LmfaDir & "CHPARTFA.MDB;" followed by "Jet
            ' OLEDB:Database Password=...".
            Mdb1 = LmfaDir & "CHPARTFA.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Setting Index before opening names the CODE index that Seek uses; it is set again
            ' after Requery.
            Rs1.Index = "CODE"
            ' The arguments are adOpenKeyset (1), adLockOptimistic (3) and adCmdTableDirect (512);
            ' opening the table directly with a server-side cursor is what lets Jet support Index
            ' and Seek.
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        End If
        If Para = "CHMATIFA" Then
            AdoChinaMatialFaList()
            Mdb1 = LmfaDir & "CHMATIFA.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        End If
        If Para = "TWPARTSFA" Then
            AdoTaiwanPartsFaList()
            Mdb1 = LmfaDir & "TWPARTFA.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        End If
        If Para = "TWMATIFA" Then
            AdoTaiwanMatialFaList()
            Mdb1 = LmfaDir & "TWMATIFA.MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.ActiveConnection = Conn1
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        End If
        ' Order-remark mode reads the same China parts database as CHPARTSFA; Conn1 is given to
        ' Open directly instead of being assigned to ActiveConnection first.
        If Para = "CHODRMK" Then
            AdoChinaPartsFaList()
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Mdb1 = LmfaDir & "CHPARTFA.MDB;"
            SqlString1 = "TABLE1"
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        End If
        ' Taiwan order-remark mode likewise shares TWPARTFA.MDB with TWPARTSFA.
        If Para = "TWODRMK" Then
            AdoTaiwanPartsFaList()
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Mdb1 = LmfaDir & "TWPARTFA.MDB;"
            SqlString1 = "TABLE1"
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "CODE"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
        End If
        ' Requery reloads the table's rows before the lookup, and the index is named again so Seek
        ' searches on CODE.
        Rs1.Requery()
        Rs1.Index = "CODE"
        ' Seek looks for the row whose CODE key equals "GENERAL"; when no row matches, the cursor
        ' lands on EOF, which the next test checks.
        Rs1.Seek("GENERAL")
        If Not Rs1.EOF Then
            ' Field RMKnn maps to box Text4(29 + nn), e.g. RMK01 goes to Text4(30) and RMK30 goes
            ' to Text4(59).
            Text4(30).Text = Rs1.Fields("RMK01").Value
            Text4(31).Text = Rs1.Fields("RMK02").Value
            Text4(32).Text = Rs1.Fields("RMK03").Value
            Text4(33).Text = Rs1.Fields("RMK04").Value
            Text4(34).Text = Rs1.Fields("RMK05").Value
            Text4(35).Text = Rs1.Fields("RMK06").Value
            Text4(36).Text = Rs1.Fields("RMK07").Value
            Text4(37).Text = Rs1.Fields("RMK08").Value
            Text4(38).Text = Rs1.Fields("RMK09").Value
            Text4(39).Text = Rs1.Fields("RMK10").Value
            Text4(40).Text = Rs1.Fields("RMK11").Value
            Text4(41).Text = Rs1.Fields("RMK12").Value
            Text4(42).Text = Rs1.Fields("RMK13").Value
            Text4(43).Text = Rs1.Fields("RMK14").Value
            Text4(44).Text = Rs1.Fields("RMK15").Value
            Text4(45).Text = Rs1.Fields("RMK16").Value
            Text4(46).Text = Rs1.Fields("RMK17").Value
            Text4(47).Text = Rs1.Fields("RMK18").Value
            Text4(48).Text = Rs1.Fields("RMK19").Value
            Text4(49).Text = Rs1.Fields("RMK20").Value
            Text4(50).Text = Rs1.Fields("RMK21").Value
            Text4(51).Text = Rs1.Fields("RMK22").Value
            Text4(52).Text = Rs1.Fields("RMK23").Value
            Text4(53).Text = Rs1.Fields("RMK24").Value
            Text4(54).Text = Rs1.Fields("RMK25").Value
            Text4(55).Text = Rs1.Fields("RMK26").Value
            Text4(56).Text = Rs1.Fields("RMK27").Value
            Text4(57).Text = Rs1.Fields("RMK28").Value
            Text4(58).Text = Rs1.Fields("RMK29").Value
            Text4(59).Text = Rs1.Fields("RMK30").Value
        Else
            ' Clearing every box keeps remarks loaded under a previous mode from showing when this
            ' database has no GENERAL row.
            Text4(30).Text = ""
            Text4(31).Text = ""
            Text4(32).Text = ""
            Text4(33).Text = ""
            Text4(34).Text = ""
            Text4(35).Text = ""
            Text4(36).Text = ""
            Text4(37).Text = ""
            Text4(38).Text = ""
            Text4(39).Text = ""
            Text4(40).Text = ""
            Text4(41).Text = ""
            Text4(42).Text = ""
            Text4(43).Text = ""
            Text4(44).Text = ""
            Text4(45).Text = ""
            Text4(46).Text = ""
            Text4(47).Text = ""
            Text4(48).Text = ""
            Text4(49).Text = ""
            Text4(50).Text = ""
            Text4(51).Text = ""
            Text4(52).Text = ""
            Text4(53).Text = ""
            Text4(54).Text = ""
            Text4(55).Text = ""
            Text4(56).Text = ""
            Text4(57).Text = ""
            Text4(58).Text = ""
            Text4(59).Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Printing is routed by mode: the two order-remark modes print the remark list, and the four
    ''' factory-list modes print the factory list.
    ''' </summary>
    Private Sub CmdPrt_Click(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If Para = "CHODRMK" Or Para = "TWODRMK" Then OdrRmkListPrt()
        If Para = "CHPARTSFA" Or Para = "TWPARTSFA" Or Para = "CHMATIFA" Or Para = "TWMATIFA" Then
            ' FSTPRT is set to "Y" before each factory-list print, so FctyListPrt sees the flag
            ' already set on every call from here.
            FSTPRT = "Y"
            FctyListPrt()
        End If
    End Sub

    Private Sub CmdPrtA_Click()
        If Para = "CHODRMK" Or Para = "TWODRMK" Then
        End If
        ' FSTPRT is set to "Y" whatever the value of Para.
        FSTPRT = "Y"
    End Sub

End Class
