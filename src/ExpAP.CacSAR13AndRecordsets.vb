' CacSAR13 fills the current row of Rs33 from form-level amounts, discount and percentage values,
' then commits it. It computes a discount amount and a percentage share of the discounted amount,
' with tax on that share, and rounds each value to two decimals. Each Open routine first calls a
' module routine, then builds a path to a Jet .MDB file and opens its TABLE1 directly with a
' keyset cursor, optimistic locking and a named index. Each marks its recordset as open by setting
' the matching RsOp flag to "Y". CacSAR13 reads Rs8 and Rs5 and writes Rs33, so those recordsets
' must already be open.
Imports ADODB
Imports System.Type
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Sub CacSAR13()
        ' Requery refreshes Rs8 before the lookup. Index is set before Seek because Seek searches
        ' on the current index, here for ACFA in CODE.
        ProSinMdl01.Rs8.Requery()
        ProSinMdl01.Rs8.Index = "CODE"
        ProSinMdl01.Rs8.Seek(ACFA)
        If ProSinMdl01.Rs8.EOF = False Then
            MSINM = ""
        Else
            MSINM = ""
        End If

        ProSinMdl01.Rs33.Fields("ACCT4").Value = "2211"
        ProSinMdl01.Rs33.Fields("PINUMBER").Value = OPKPI
        ProSinMdl01.Rs33.Fields("CODE").Value = ARMOD.MADOPIMORETLE
        ProSinMdl01.Rs33.Fields("SNME").Value = MSINM
        ' Format with "#########0.00" and CDbl rounds to two decimals, so 1234.567 becomes
        ' 1234.57. SAMT is then overwritten with that rounded value, so every later calculation
        ' uses it.
        ProSinMdl01.Rs33.Fields("PSHAMT").Value = CDbl(Format(SAMT, "#########0.00"))
        SAMT = CDbl(Format(SAMT, "#########0.00"))
        ProSinMdl01.Rs33.Fields("PKODR").Value = ExpTableStru.PPINO
        ProSinMdl01.Rs33.Fields("PKNO").Value = OPKBT
        ProSinMdl01.Rs33.Fields("ADVAMT").Value = MADV
        ProSinMdl01.Rs33.Fields("ADVREST").Value = MADR
        ProSinMdl01.Rs33.Fields("ADVUSED").Value = MADU
        ProSinMdl01.Rs33.Fields("ODRAMT").Value = MODAM
        ProSinMdl01.Rs33.Fields("NETAMT").Value = MODNE
        ProSinMdl01.Rs33.Fields("DSCNT").Value = MODNT  '100%

        ProSinMdl01.Rs33.Fields("DSCNTAMT").Value = MODDA
        ProSinMdl01.Rs33.Fields("ODRNBR").Value = MODNB
        ' The discount amount is SAMT times MODNT percent, rounded. For example, SAMT 1000 and
        ' MODNT 5 give 50.00. P keeps the same value so it can be subtracted below.
        ProSinMdl01.Rs33.Fields("PDCNTAMT").Value = CDbl(Format(SAMT * MODNT / 100, "#########0.00"))
        Dim P As Object

        P = CDbl(Format(SAMT * MODNT / 100, "#########0.00")) 'หน่วยส่วนลด %

        ' When TFRMRK has a value other than exactly "N " (with the trailing space), the UN fields
        ' are filled only if UNNETAMT is null or zero, or if PREO is Y. When TFRMRK is null it is
        ' set to empty and the UN fields are always filled. When TFRMRK is "N ", they are left as
        ' they are.
        If IsDBNull(ProSinMdl01.Rs33.Fields("TFRMRK").Value) = False Then
            If ProSinMdl01.Rs33.Fields("TFRMRK").Value <> "N " Then

                If IsDBNull(ProSinMdl01.Rs33.Fields("UNNETAMT").Value) = True OrElse ProSinMdl01.Rs33.Fields("UNNETAMT").Value = 0 Then
                    ProSinMdl01.Rs33.Fields("UNPCNT").Value = UNIP
                    ' Worked example: SAMT 1000, P 50, UNIP 3 and MtaxAR 0.1 give UNNETAMT
                    ' 950*3/100 = 28.50, UNTAXAMT 2.85 and UNINVAMT 31.35. UNINVAMT adds the two
                    ' separately rounded parts, so it always equals the stored net plus the stored
                    ' tax.
                    ProSinMdl01.Rs33.Fields("UNNETAMT").Value = CDbl(Format((SAMT - P) * UNIP / 100, "#########0.00"))
                    ProSinMdl01.Rs33.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - P) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                    ProSinMdl01.Rs33.Fields("UNINVAMT").Value = CDbl(Format((SAMT - P) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - P) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                Else
                    ' PREO is trimmed and compared to both cases of Y, so "y " still recomputes
                    ' the amounts. Any other value keeps the existing UN amounts.
                    If Trim(PREO) = "Y" Or Trim(PREO) = "y" Then
                        ProSinMdl01.Rs33.Fields("UNPCNT").Value = UNIP
                        ProSinMdl01.Rs33.Fields("UNNETAMT").Value = CDbl(Format((SAMT - P) * UNIP / 100, "#########0.00"))
                        ProSinMdl01.Rs33.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - P) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                        ProSinMdl01.Rs33.Fields("UNINVAMT").Value = CDbl(Format((SAMT - P) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - P) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
                    End If
                End If
            End If
        Else
            ProSinMdl01.Rs33.Fields("TFRMRK").Value = ""
            ProSinMdl01.Rs33.Fields("UNPCNT").Value = UNIP
            ProSinMdl01.Rs33.Fields("UNNETAMT").Value = CDbl(Format((SAMT - P) * UNIP / 100, "#########0.00"))
            ProSinMdl01.Rs33.Fields("UNTAXAMT").Value = CDbl(Format(((SAMT - P) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
            ProSinMdl01.Rs33.Fields("UNINVAMT").Value = CDbl(Format((SAMT - P) * UNIP / 100, "#########0.00")) + CDbl(Format(((SAMT - P) * UNIP / 100) * ARMOD.MtaxAR, "#########0.00"))
        End If

        ' The number is the posting date as eight digits in yyyyMMdd form followed by Rs5's
        ' UNINVAMTARFOUR value. Rs5 must therefore be open and on a record, as set up by
        ' OpenTemOdracnt.
        ProSinMdl01.Rs33.Fields("UNINVAMTARNO").Value = Trim(Format(APMOD.MAdoOdrAcntAPARDate, "yyyyMMdd") & ProSinMdl01.Rs5.Fields("UNINVAMTARFOUR").Value)
        ProSinMdl01.Rs33.Fields("ARDATE").Value = APMOD.MAdoOdrAcntAPARDate
        ProSinMdl01.Rs33.Fields("ARDATEPOSI").Value = Trim(ProSinMdl01.Rs5.Fields("UNINVAMTARFOUR").Value)
        ProSinMdl01.Rs33.Fields("ARDATEPOSINO").Value = Trim(Format(APMOD.MAdoOdrAcntAPARDate, "yyyyMMdd") & ProSinMdl01.Rs5.Fields("UNINVAMTARFOUR").Value)
        ' ARDATEP and ARDATEA get the zero value of an OLE Automation date, which is how a Jet
        ' date field stores zero.
        ProSinMdl01.Rs33.Fields("ARDATEP").Value = #12/30/1899#
        ProSinMdl01.Rs33.Fields("ARDATEA").Value = #12/30/1899#
        ProSinMdl01.Rs33.Fields("NRNO").Value = ""
        ProSinMdl01.Rs33.Fields("BANKAC").Value = ""
        ' Update writes every field assigned above to the current Rs33 row in one step. Nothing is
        ' saved if this line is not reached.
        ProSinMdl01.Rs33.Update()

    End Sub
    ''' <summary>
    ''' TODES is set to "TEM" before AdoOdrAcntAP runs, so that call sees it. The file is named
    ''' after PINO in the OTemAcntDirAP folder.
    ''' </summary>
    Sub OpenTemOdracnt()
        ExpTableStru.TODES = "TEM"
        APMOD.AdoOdrAcntAP()
        ' The trailing semicolon in the path ends the Data Source entry, so the password entry can
        ' be appended straight after it.
        ProSinMdl01.Mdb5 = ProSinMdl01.OTemAcntDirAP & ExpTableStru.PINO & ".MDB;"
        ProSinMdl01.Conn5 = New ConnectionClass
        ProSinMdl01.Rs5 = New Recordset
        ProSinMdl01.Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb5 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' A server-side cursor with adCmdTableDirect is needed for ADO to use the Index property
        ' with Jet. Without it, setting Index has no effect, and later Seek calls such as the one
        ' in CacSAR13 fail.
        ProSinMdl01.Rs5.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs5.Index = "CODEPINO"
        ProSinMdl01.SqlString5 = "TABLE1"
        ProSinMdl01.Rs5.Open(ProSinMdl01.SqlString5, ProSinMdl01.Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp5 = "Y"
    End Sub
    ''' <summary>
    ''' The file is named after ARMOD.MADOPIMORETLE, the same value CacSAR13 stores in Rs33's CODE
    ''' field.
    ''' </summary>
    Sub OpenRS32()
        APMOD.AdoOdrAcntAPC()
        ProSinMdl01.Mdb32 = ProSinMdl01.OTemAcntDirAPC & ARMOD.MADOPIMORETLE & ".MDB;"
        ProSinMdl01.Conn32 = New ConnectionClass
        ProSinMdl01.Rs32 = New Recordset
        ProSinMdl01.Conn32.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb32 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs32.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs32.Index = "CODEPINO"
        ProSinMdl01.SqlString32 = "TABLE1"
        ProSinMdl01.Rs32.Open(ProSinMdl01.SqlString32, ProSinMdl01.Conn32, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp32 = "Y"
    End Sub
    ''' <summary>
    ''' Rs33 always opens the fixed file APGROUP.MDB in the OTemAcntDirARA folder, which is the
    ''' table CacSAR13 writes to.
    ''' </summary>
    Sub OpenRS33()
        APMOD.AdoOdrAcntAPA()
        ProSinMdl01.Mdb33 = ProSinMdl01.OTemAcntDirARA & "APGROUP.MDB;"
        ProSinMdl01.Conn33 = New ConnectionClass
        ProSinMdl01.Rs33 = New Recordset
        ProSinMdl01.Conn33.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb33 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs33.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs33.Index = "CODEPINO"
        ProSinMdl01.SqlString33 = "TABLE1"
        ProSinMdl01.Rs33.Open(ProSinMdl01.SqlString33, ProSinMdl01.Conn33, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp33 = "Y"
    End Sub
    ''' <summary>
    ''' Rs34 opens the fixed file TEMPrs34.MDB in the folder OTemAcntDirAPcJRN.
    ''' </summary>
    Sub OpenRs34()
        APMOD.AdoOdrAcntAPcJRN()
        ProSinMdl01.Mdb34 = ProSinMdl01.OTemAcntDirAPcJRN & "TEMPrs34.MDB;"
        ProSinMdl01.Conn34 = New ConnectionClass
        ProSinMdl01.Rs34 = New Recordset
        ProSinMdl01.Conn34.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb34 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs34.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs34.Index = "CODEPINO"
        ProSinMdl01.SqlString34 = "TABLE1"
        ProSinMdl01.Rs34.Open(ProSinMdl01.SqlString34, ProSinMdl01.Conn34, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp34 = "Y"
    End Sub
    ''' <summary>
    ''' Rs35 opens on the CODEARMO index instead of CODEPINO, so seeks on it use that key.
    ''' </summary>
    Sub OpenRs35()
        APMOD.AdoOdrAcntAPCBal()
        ProSinMdl01.Mdb35 = ProSinMdl01.OTemAcntDirAPCBal & ARMOD.MADOPIMORETLE & ".MDB;"
        ProSinMdl01.Conn35 = New ConnectionClass
        ProSinMdl01.Rs35 = New Recordset
        ProSinMdl01.Conn35.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb35 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs35.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs35.Index = "CODEARMO"
        ProSinMdl01.SqlString35 = "TABLE1"
        ProSinMdl01.Rs35.Open(ProSinMdl01.SqlString35, ProSinMdl01.Conn35, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp35 = "Y"
    End Sub
    ''' <summary>
    ''' The file is in an ARJRNC subfolder and named after APMOD.MAdoOdrAcntAPJANCACCT4. That value
    ''' is read after AdoOdrAcntAPCJRNC has run.
    ''' </summary>
    Sub OpenRs36()
        APMOD.AdoOdrAcntAPCJRNC()
        ProSinMdl01.Mdb36 = ProSinMdl01.OTemAcntDirARA & "ARJRNC\" & APMOD.MAdoOdrAcntAPJANCACCT4 & ".MDB;"
        ProSinMdl01.Conn36 = New ConnectionClass
        ProSinMdl01.Rs36 = New Recordset
        ProSinMdl01.Conn36.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb36 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs36.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs36.Index = "CODEARMO"
        ProSinMdl01.SqlString36 = "TABLE1"
        ProSinMdl01.Rs36.Open(ProSinMdl01.SqlString36, ProSinMdl01.Conn36, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp36 = "Y"
    End Sub
    ''' <summary>
    ''' Rs37 opens the fixed file AAPJRN.MDB with the CODEARMO index.
    ''' </summary>
    Sub OpenRs37()
        APMOD.AdoOdrAcntAPCJRNA()
        ProSinMdl01.Mdb37 = ProSinMdl01.OTemAcntDirAPA & "AAPJRN.MDB;"
        ProSinMdl01.Conn37 = New ConnectionClass
        ProSinMdl01.Rs37 = New Recordset
        ProSinMdl01.Conn37.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb37 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs37.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
        ProSinMdl01.Rs37.Index = "CODEARMO"
        ProSinMdl01.SqlString37 = "TABLE1"
        ProSinMdl01.Rs37.Open(ProSinMdl01.SqlString37, ProSinMdl01.Conn37, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
        ProSinMdl01.RsOp37 = "Y"
    End Sub
    ''' <summary>
    ''' TODES is set to "ACNT" before either branch runs. For any GoVer other than LOCAL or AZURE,
    ''' Rs6 gets its own Conn6. For LOCAL and AZURE, it opens on TempConn instead.
    ''' </summary>
    Sub OpenRs6()
        ExpTableStru.TODES = "ACNT"
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            ExpTableStru.AdoOdrAcnt()
            ProSinMdl01.Conn6 = New ConnectionClass
            ProSinMdl01.Rs6 = New Recordset
            ' Unlike the TEM paths, PINO is trimmed here, so stray spaces do not end up in the
            ' file name.
            ProSinMdl01.Mdb6 = ProSinMdl01.OOdrAcntDir & Trim(ExpTableStru.PINO) & ".MDB;"
            ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb6 & " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs6.CursorLocation = CursorLocationEnum.adUseServer 'กำหนดเบราเซอร์
            ProSinMdl01.Rs6.Index = "CODE"
            ProSinMdl01.SqlString6 = "TABLE1"
            ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect) 'กำหนดให้เปิดตารางปัจจุบัน
            ProSinMdl01.RsOp6 = "Y"
        Else
            ' The form caption is set to "OPEN 6" while this branch runs.
            Text = "OPEN 6"
            ' TempMdb has no trailing semicolon, unlike Mdb6, because here it is also passed to
            ' Dir to test whether the file exists.
            TempMdb = ProSinMdl01.OOdrAcntDir & Trim(ExpTableStru.PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' Dir returns an empty string when the file is missing, so AdoOdrAcnt runs only then.
            ' In the other branch it runs every time.
            If Trim(Dir(TempMdb)) = "" Then
                ExpTableStru.AdoOdrAcnt()
            End If
            ' TempMdb and TempsqlStr are assigned before CheckDbConnecting is called. Rs6 is
            ' opened on TempConn only after that call.
            CheckDbConnecting()
            ProSinMdl01.Rs6 = New Recordset
            ProSinMdl01.Rs6.CursorLocation = CursorLocationEnum.adUseServer
            ProSinMdl01.Rs6.Index = "CODE"
            ProSinMdl01.Rs6.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp6 = "Y"
        End If
    End Sub
End Class
