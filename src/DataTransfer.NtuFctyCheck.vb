' Copies rows from the first worksheet of the Excel file CHOFILE into shared form variables and
' calls PiToFcty for each part number found in the AUTODATA table. AUTODATA in ALLGROUP.MDB and
' TABLE1 in the factory database named by Text40 are opened as table-direct recordsets, so Seek on
' index NBR works. Excel is started only to learn the sheet name. The sheet is then queried
' through OLE DB, and rows with no AUTODATA match are skipped.
Imports Microsoft.Office.Interop
Imports ADODB
Imports System
Imports System.Runtime.InteropServices
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the first sheet's name, which the OLE DB query needs with a trailing "$".
    ''' </summary>
    Dim WkSheet As String
    Dim oBook As Excel.Workbook
    Dim oSheet As Excel.Worksheet
    Dim NOWDATE As DateTime
    Sub NtuFctyCheck()
        Call AdoAllFile()
        ConnAuto = New Connection
        RsAuto = New Recordset

        MdbAuto = OperDir & "ALLGROUP.MDB" & ";"

        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto _
        & "Jet OLEDB:Database Password=" & PSWD & ";")
        RsAuto.CursorLocation = CursorLocationEnum.adUseServer
        RsAuto.Index = "NBR"
        SqlAuto = "AUTODATA"
        ' Uses a keyset cursor, optimistic locking and adCmdTableDirect (512); table-direct access
        ' is what allows Index and Seek.
        RsAuto.Open(SqlAuto, ConnAuto, 1, 3, 512)
        RsOpAuto = "Y"
        MFA = Trim(Text40.Text)
        Call AdoFctyFile()
        Mdb8 = OFctyDir & MFA & ".MDB" & ";"
        SqlString8 = "TABLE1"
        Conn8 = New Connection
        Rs8 = New Recordset
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 _
        & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = CursorLocationEnum.adUseServer
        Rs8.Index = "NBR"
        Rs8.Open(SqlString8, Conn8, 1, 3, 512)
        RsOp8 = "Y"
        B4ConnMfa = MFA
        RecordBgn = "N"

        oXL = New Excel.Application

        ' The Finally releases every COM reference so the Excel process can exit, even if Open
        ' fails.
        Try
            oBook = oXL.Workbooks.Open(CHOFILE)
            oSheet = oBook.Worksheets(1)
            WkSheet = oSheet.Name
            oBook.Close()
        Finally
            oXL.Quit()
            If oSheet IsNot Nothing AndAlso Marshal.IsComObject(oSheet) Then Marshal.ReleaseComObject(oSheet)
            If oBook IsNot Nothing AndAlso Marshal.IsComObject(oBook) Then Marshal.ReleaseComObject(oBook)
            If Marshal.IsComObject(oXL) Then Marshal.ReleaseComObject(oXL)
            oSheet = Nothing
            oBook = Nothing
            oXL = Nothing
        End Try

        Conn3 = New Connection
        Rs3 = New Recordset
        Mdb3 = CHOFILE
        SqlString3 = WkSheet & "$"
        '檢查EXCEL版本

        If ExcelVer > 10 Then
            Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";" & "Extended Properties=" & Chr(34) & "Excel 12.0; HDR=No;" & Chr(34) & " ")
        Else
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";" & "Extended Properties=" & Chr(34) & "Excel 8.0; HDR=No;" & Chr(34) & " ")
        End If

        Rs3.CursorType = 2
        Rs3.LockType = 3
        ' A client-side cursor gives a real RecordCount, which the empty check below depends on.
        Rs3.CursorLocation = 3
        Rs3.ActiveConnection = Conn3
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
        Rs3.Open()

        If Rs3.RecordCount = 0 Then
            MsgBox("此份 EXCEL 表沒有任何資料 !! 不用轉 !!!")
            Rs3.Close()
            Conn3.Close()
            RsOp3 = "N"
            Me.Close()
            EXPALL.Show()
        Else

            ' Skips the first two rows. The EOF guard stops a one-row sheet from moving past the
            ' end, so for that sheet the loop never runs.
            Rs3.MoveFirst()
            Rs3.MoveNext()
            If Rs3.EOF = False Then Rs3.MoveNext()

            Do Until Rs3.EOF = True
                ' A numeric part number is kept whole; any other value loses its first character
                ' and is cut to 21 characters.
                If IsNumeric(Rs3.Fields(1).Value) Then
                    MNBR = RTrim(Rs3.Fields(1).Value)
                Else
                    MNBR = Mid(Rs3.Fields(1).Value, 2, 21)
                End If
                MDLR = Mid(Rs3.Fields(3).Value, 1, 3)
                Text1106.Text = Trim(Rs3.Fields(4).Value)

                DD = Len(Text1106.Text)
                ' Drops the last character of column 4, and Math.Max keeps the length at zero for
                ' an empty cell: "120X" gives 120, while "" or "AB" give 0.
                MC = Mid(Text1106.Text, 1, Math.Max(Len(Text1106.Text) - 1, 0))

                If IsNumeric(MC) Then
                    MC = MC
                Else
                    MC = 0
                End If

                NOWDATE = Rs3.Fields(6).Value
                ' Only NTD and USD set the currency and rate (1 and 28.5); other codes keep the
                ' values from an earlier row.
                If Trim(MDLR) = "NTD" Then
                    MDLR = "NT$"
                    PiQtMfaDlr = MDLR
                    PiQtMfaRate = 1
                End If

                If Trim(MDLR) = "USD" Then
                    MDLR = "US$"
                    PiQtMfaDlr = MDLR
                    PiQtMfaRate = 28.5
                End If

                ' Requeries the table and sets the index again before each Seek; 1 is
                ' adSeekFirstEQ, so a missing number leaves EOF true.
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                RsAuto.Seek(MNBR, 1)


                If RsAuto.EOF = False Then

                    MON = RsAuto.Fields("OURNBR").Value
                    FNBR = ""
                    PIN = ""
                    MBND = RsAuto.Fields("BRAND").Value
                    MDLA = RsAuto.Fields("MODELA").Value
                    MDLB = RsAuto.Fields("MODELB").Value
                    MYE = RsAuto.Fields("YEA").Value
                    MDS1 = RsAuto.Fields("DES1").Value
                    MDS2 = RsAuto.Fields("DES2").Value
                    MDS3 = RsAuto.Fields("DES3").Value
                    MDS4 = RsAuto.Fields("DES4").Value
                    MDS5 = RsAuto.Fields("DES5").Value
                    MDS6 = RsAuto.Fields("DES6").Value
                    MDS7 = RsAuto.Fields("DES7").Value
                    MDS8 = RsAuto.Fields("DES8").Value
                    MDS9 = RsAuto.Fields("DES9").Value
                    MDS10 = RsAuto.Fields("DES10").Value

                    ' Descriptions, packing and measures are passed as blanks or zeros, and the
                    ' unit is KPC. MNOW takes the column 4 quantity, and MDLA, MDLB and MYE end up
                    ' empty although they were read above.
                    MDP1 = ""
                    MDP2 = ""
                    MDP3 = ""
                    MDP4 = ""
                    MDP5 = ""
                    MDP6 = ""
                    MDP7 = ""
                    MDP8 = ""
                    MDP9 = ""
                    MDP10 = ""

                    MQ = ""
                    MU = "KPC"
                    MQUP = 0
                    MUP = 0
                    MFA = MFA
                    MC = MC
                    MNOW = MC
                    MPIC = 0
                    MMEA = 0
                    MPQ = 0
                    MCFT = 0
                    MNW = 0
                    MGW = 0
                    MSASONB = ""
                    MBARCODENB = ""
                    MNCMNBR = ""
                    SPMRK42 = ""
                    SPMRK43 = ""
                    LofLWH = 0
                    WofLWH = 0
                    HofLWH = 0
                    LWHtype = ""
                    FNBR = ""
                    PIN = ""
                    MBND = RsAuto.Fields("BRAND").Value
                    MDLA = ""
                    MDLB = ""
                    MYE = ""

                    TODES = "Y"
                    ' Called once per matched row, with TODES set to "Y".
                    PiToFcty()
                End If
                ' Advances whether or not a match was found.
                Rs3.MoveNext()

            Loop
        End If

    End Sub
End Class
