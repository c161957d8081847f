' Handles the form's Do button by switching on the shared mode string PIQT, with each mode tested
' in its own If block. For the PI and QT modes, a blank number closes Rs5 and Conn5 and returns to
' EXPALL; otherwise the number is run through WildChrChk and CreatePiQtFile is called. For
' FAXLSTOSTM, a new password-protected Jet database named after Text40 is built with ADOX, and
' FaXlsToAllFaMdb is then called with Conn1 and Rs1 open on its TABLE1. For WORKSHEET, the work
' goes to CreateTempWorkSheet.
Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System
Imports System.Math
Imports System.IO
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trimmed Text40 text, used to build both the database path and Mdb1 in CreateTempMfaFile.
    ''' </summary>
    Dim TempMfa As String
    Private Sub CmdDo_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDo.Click
      If PIQT = "CSXLSINPI" Then
         If Trim(TextPiNo.Text) = "" Then
            MsgBox("PI 文件編號不能空白 !!!", MsgBoxStyle.OkOnly)
            ' Shared Rs5 and Conn5 are closed before the form closes, and control returns to
            ' EXPALL without building any file.
            Rs5.Close() : Conn5.Close() : Me.Close()
            EXPALL.Show()
         Else
            ' WildChrChk reads WCStr and reports through WCChk and NewStr; when WCChk is "R", the
            ' text box takes NewStr so the user sees the altered number before CreatePiQtFile
            ' runs.
            WCStr = Trim(TextPiNo.Text)
            WildChrChk()
            If WCChk = "R" Then : MsgBox("你在編 P/I 編號時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!", MsgBoxStyle.OkOnly) : TextPiNo.Text = NewStr : End If
            CreatePiQtFile()
         End If
      End If
      If PIQT = "CSXLSINQT" Then
         If Trim(TextPiNo.Text) = "" Then
            MsgBox(" QT 文件編號不能空白 !!!", MsgBoxStyle.OkOnly)
            ' Unlike the PI branch, this branch also sets RsOp5 to "N" after closing Rs5 and
            ' Conn5.
            Rs5.Close() : Conn5.Close() : RsOp5 = "N" : Me.Close()
            EXPALL.Show()
         Else
            WCStr = Trim(TextPiNo.Text)
            WildChrChk()
            If WCChk = "R" Then : MsgBox("你在編 QT 編號時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!", MsgBoxStyle.OkOnly) : TextPiNo.Text = NewStr : End If
            CreatePiQtFile()
         End If
      End If
      If PIQT = "FAXLSTOSTM" Then
         ' MFA is set here and again at the start of CreateTempMfaFile, both from the trimmed
         ' Text40.
         MFA = Trim(Text40.Text)
         CreateTempMfaFile()
      End If

      If PIQT = "WORKSHEET" Then
         CreateTempWorkSheet()
      End If
    End Sub

    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
      Me.Close()
      EXPALL.Show()
    End Sub
    Sub CreateTempMfaFile()

      MFA = Trim(Text40.Text)
      TempMfa = Trim(Text40.Text)
      ' With Text40 holding " A12 ", the trim gives the path C:\TOPEXP\OPERATE\A12.MDB.
      DbsNameA = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB"
      TblName = "TABLE1"
      ' Dir returns an empty string when the file is absent; otherwise the old file is killed
      ' first, because Catalog.Create fails on an existing file. Either way the result is an empty
      ' database with password PSWD.
      If Trim(Dir(DbsNameA)) = "" Then
         strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
         Cat = New ADOX.Catalog()
         Cat.Create(strConn)
         ' Closing the creating connection releases the file so it can be reopened below.
         CType(Cat.ActiveConnection, ADODB.Connection).Close()
         Cat = Nothing
      Else
         Kill(DbsNameA)
         strConn = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";"
         Cat = New ADOX.Catalog()
         Cat.Create(strConn)
         CType(Cat.ActiveConnection, ADODB.Connection).Close()
         Cat = Nothing
      End If


      ' The file is reopened through an explicit connection so the catalog can add the table
      ' definition to it.
      Cat = New ADOX.Catalog
      CatConn = New ADODB.Connection
      CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsNameA & ";" & "Jet OLEDB:Database Password=" & PSWD & ";", "", "")
      Cat.ActiveConnection = CatConn
      tbl = New ADOX.Table
      With tbl
         .ParentCatalog = Cat
         .Name = TblName
         ' The third argument is the defined size; for the adVarWChar columns it caps the text
         ' length, for example 22 characters for the three part-number columns.
         .Columns.Append("ITMREC", ADOX.DataTypeEnum.adDouble, 6)
         .Columns.Append("OURNBR", ADOX.DataTypeEnum.adVarWChar, 22)
         .Columns.Append("NBR", ADOX.DataTypeEnum.adVarWChar, 22)
         .Columns.Append("BRAND", ADOX.DataTypeEnum.adVarWChar, 15)
         .Columns.Append("MODELA", ADOX.DataTypeEnum.adVarWChar, 15)
         .Columns.Append("MODELB", ADOX.DataTypeEnum.adVarWChar, 15)
         .Columns.Append("YEA", ADOX.DataTypeEnum.adVarWChar, 15)
         .Columns.Append("DES1", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES2", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES3", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES4", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES5", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES6", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES7", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES8", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES9", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("DES10", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("PIQ", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("TPQ", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("TSQ", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("UNIT", ADOX.DataTypeEnum.adVarWChar, 5)
         .Columns.Append("FCTY", ADOX.DataTypeEnum.adVarWChar, 8)
         .Columns.Append("HUP", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("HQRAT", ADOX.DataTypeEnum.adDouble, 7)
         .Columns.Append("HCRY", ADOX.DataTypeEnum.adVarWChar, 3)
         .Columns.Append("HIPRC", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("HDTE", ADOX.DataTypeEnum.adDate, 10)
         .Columns.Append("PUP", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("PQRAT", ADOX.DataTypeEnum.adDouble, 7)
         .Columns.Append("PCRY", ADOX.DataTypeEnum.adVarWChar, 3)
         .Columns.Append("NOWPRC", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("PDTE", ADOX.DataTypeEnum.adDate, 10)
         .Columns.Append("LUP", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("LQRAT", ADOX.DataTypeEnum.adDouble, 7)
         .Columns.Append("LCRY", ADOX.DataTypeEnum.adVarWChar, 3)
         .Columns.Append("BSTPRC", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("LDTE", ADOX.DataTypeEnum.adDate, 10)
         .Columns.Append("FCTYNBR", ADOX.DataTypeEnum.adVarWChar, 22)
         .Columns.Append("QNTY", ADOX.DataTypeEnum.adDouble, 5)
         .Columns.Append("PACK", ADOX.DataTypeEnum.adDouble, 6)
         .Columns.Append("NW", ADOX.DataTypeEnum.adDouble, 7)
         .Columns.Append("GW", ADOX.DataTypeEnum.adDouble, 7)
         .Columns.Append("QUP", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("QQRAT", ADOX.DataTypeEnum.adDouble, 7)
         .Columns.Append("QCRY", ADOX.DataTypeEnum.adVarWChar, 3)
         .Columns.Append("QPRC", ADOX.DataTypeEnum.adDouble, 10)
         .Columns.Append("QDTE", ADOX.DataTypeEnum.adDate, 10)
         .Columns.Append("MEA", ADOX.DataTypeEnum.adDouble, 8)
         .Columns.Append("SASONBR", ADOX.DataTypeEnum.adVarWChar, 22)
         .Columns.Append("SDES1", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("SDES2", ADOX.DataTypeEnum.adVarWChar, 30)
         .Columns.Append("SPMARKFCTY", ADOX.DataTypeEnum.adVarWChar, 30)
         Dim col As Integer
         ' Every appended column, counted through tbl.Columns.Count, is marked nullable, so a row
         ' may be added with any field left empty.
         For col = 0 To tbl.Columns.Count - 1
            .Columns(col).Attributes = ADOX.ColumnAttributesEnum.adColNullable
         Next
         ' Each index takes the name of the column it covers; no unique flag is set here.
         .Indexes.Append("NBR", "NBR")
         .Indexes.Append("OURNBR", "OURNBR")
         .Indexes.Append("FCTYNBR", "FCTYNBR")
      End With
      ' The table exists in the file only once it is appended to the catalog; the catalog is
      ' released before CatConn is closed.
      Cat.Tables.Append(tbl)
      tbl = Nothing
      Cat = Nothing
      CatConn.Close()
      ' Mdb1 ends in ";" so that the concatenation on the open below reads "Data
      ' Source=...\A12.MDB;Jet OLEDB:Database Password=...".
      Mdb1 = "C:\TOPEXP\OPERATE\" & TempMfa & ".MDB;"
      SqlString1 = "TABLE1"
      Conn1 = New ADODB.Connection
      Rs1 = New ADODB.Recordset
      Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
      Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
      ' A server-side keyset cursor with optimistic locking, opened with adCmdTableDirect, gives
      ' an updatable recordset bound straight to TABLE1. RsOp1 then marks Rs1 as open in shared
      ' state before FaXlsToAllFaMdb runs.
      Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
      RsOp1 = "Y"
      FaXlsToAllFaMdb()
   End Sub


End Class
