' Seeds a sign-picture database with four sample rows when it is missing, then writes images from
' the form's picture boxes to disk, then clears leftover PI and QT training data. Each image file
' is written only when Dir finds no file of that name, so files already on disk are never
' overwritten. The method relies on shared form state: connections and recordsets such as
' Conn29/Rs29 and Conn2/Rs2, the open flags RsOp29 and RsOp2, PSWD and the folders PictDir,
' OPIDIR, OQtDir, OPKDIR and OperDir. Each database is opened only after its helper
' (SignPictureFile, AdoPiRcFile, AdoQtrcFile) has been called.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Core
Imports ADODB
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scratch bitmap reused by every copy step below, and disposed right after each save.
    ''' </summary>
    Dim bm_source As Bitmap

    'Copy pictures from the picture boxes to disk
    Sub CopyPicture()
        ' Holds the result of each Dir probe, where an empty string means no matching file was
        ' found.
        Dim Mydir As String

        'If SIGNFILE2.MDB is missing, create it and load the sample picture records
        Mydir = Trim(Dir("C:\TOPEXP\SIGNFILE2.MDB", FileAttribute.Normal))
        ' Seeding runs only when the database file is absent, so an existing database and its rows
        ' are left untouched.
        If Mydir = "" Then
            ' The Open below expects SIGNFILE2.MDB to be present once this call returns.
            Call SignPictureFile()
            'Open SIGNFILE2.MDB as Source
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB" & ";"
            SqlString29 = "TABLE1"
            Conn29 = New ADODB.Connection
            Rs29 = New ADODB.Recordset
            ' Mdb29 already ends in ";", so the password key follows straight after the path.
            Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor opened with adCmdTableDirect is what lets the Jet provider
            ' honour the Index property set on the next line.
            Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs29.Index = "PICNAME"
            Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp29 = "Y"
            ' Rows are added only to an empty table, so running this again on a seeded table adds
            ' no duplicates.
            If Rs29.RecordCount = 0 Then
                ' Each new row is first committed with every field set, so no column is left Null.
                ' Type 202 is ADO's adVarWChar, which gets an empty string, and every other type
                ' gets 0.
                Rs29.AddNew()
                For I As Integer = 0 To Rs29.Fields.Count - 1
                    If Rs29.Fields(I).Type = 202 Then Rs29.Fields(I).Value = "" Else Rs29.Fields(I).Value = 0
                Next
                Rs29.Update()
                'load record data
                Rs29.Fields("PICNAME").Value = "LOGOSAMPLE"
                Rs29.Fields("PICTDES").Value = "LOGO FOR COMPANY"
                Rs29.Fields("PICPLEFT").Value = 20
                Rs29.Fields("PICPTOP").Value = 0
                Rs29.Fields("PICELEFT").Value = 0
                Rs29.Fields("PICETOP").Value = 0
                Rs29.Fields("PICPATH").Value = "C:\TOPEXP"
                Rs29.Fields("PICPRATEWIDTH").Value = 0.53
                Rs29.Fields("PICPRATEHEIGHT").Value = 0.54
                Rs29.Fields("PICERATEWIDTH").Value = 0.5
                Rs29.Fields("PICERATEHEIGHT").Value = 0.5
                Rs29.Update()
                Rs29.AddNew()
                For I As Integer = 0 To Rs29.Fields.Count - 1
                    If Rs29.Fields(I).Type = 202 Then Rs29.Fields(I).Value = "" Else Rs29.Fields(I).Value = 0
                Next
                Rs29.Update()
                'load record data
                Rs29.Fields("PICNAME").Value = "PIQTSAMPLE"
                Rs29.Fields("PICTDES").Value = "PI,QT"
                ' PIQTSAMPLE and ODRENSAMPLE get identical placement values (400, 0, 270, 0 and
                ' rates 0.322, 0.15, 0.28, 0.27), while LOGOSAMPLE and ORDERSAMPLE differ.
                Rs29.Fields("PICPLEFT").Value = 400
                Rs29.Fields("PICPTOP").Value = 0
                Rs29.Fields("PICELEFT").Value = 270
                Rs29.Fields("PICETOP").Value = 0
                Rs29.Fields("PICPATH").Value = "C:\TOPEXP"
                Rs29.Fields("PICPRATEWIDTH").Value = 0.322
                Rs29.Fields("PICPRATEHEIGHT").Value = 0.15
                Rs29.Fields("PICERATEWIDTH").Value = 0.28
                Rs29.Fields("PICERATEHEIGHT").Value = 0.27
                Rs29.Update()
                Rs29.AddNew()
                For I As Integer = 0 To Rs29.Fields.Count - 1
                    If Rs29.Fields(I).Type = 202 Then Rs29.Fields(I).Value = "" Else Rs29.Fields(I).Value = 0
                Next
                Rs29.Update()
                'load record data
                Rs29.Fields("PICNAME").Value = "ORDERSAMPLE"
                Rs29.Fields("PICTDES").Value = "ODR SIGN CHT"
                Rs29.Fields("PICPLEFT").Value = 0
                Rs29.Fields("PICPTOP").Value = 0
                Rs29.Fields("PICELEFT").Value = 0
                Rs29.Fields("PICETOP").Value = 0
                Rs29.Fields("PICPATH").Value = "C:\TOPEXP"
                ' ORDERSAMPLE is the only sample whose PICPRATEWIDTH and PICPRATEHEIGHT are both
                ' 1.
                Rs29.Fields("PICPRATEWIDTH").Value = 1
                Rs29.Fields("PICPRATEHEIGHT").Value = 1
                Rs29.Fields("PICERATEWIDTH").Value = 0.2
                Rs29.Fields("PICERATEHEIGHT").Value = 0.24
                Rs29.Update()
                Rs29.AddNew()
                For I As Integer = 0 To Rs29.Fields.Count - 1
                    If Rs29.Fields(I).Type = 202 Then Rs29.Fields(I).Value = "" Else Rs29.Fields(I).Value = 0
                Next
                Rs29.Update()
                'load record data
                Rs29.Fields("PICNAME").Value = "ODRENSAMPLE"
                Rs29.Fields("PICTDES").Value = "ODR SIGN ENG"
                Rs29.Fields("PICPLEFT").Value = 400
                Rs29.Fields("PICPTOP").Value = 0
                Rs29.Fields("PICELEFT").Value = 270
                Rs29.Fields("PICETOP").Value = 0
                Rs29.Fields("PICPATH").Value = "C:\TOPEXP"
                Rs29.Fields("PICPRATEWIDTH").Value = 0.322
                Rs29.Fields("PICPRATEHEIGHT").Value = 0.15
                Rs29.Fields("PICERATEWIDTH").Value = 0.28
                Rs29.Fields("PICERATEHEIGHT").Value = 0.27
                Rs29.Update()
                'Close DataSource files
                Rs29.Close()
                Rs29 = Nothing
                Conn29.Close()
                Conn29 = Nothing
            End If
        End If

        ' PictDir is joined to the name with no separator, so it must end in a backslash. For
        ' example, "C:\PICS\" yields "C:\PICS\07-0331-G1-0101.JPG".
        Mydir = Trim(Dir(PictDir & "07-0331-G1-0101.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            'Copy pictures from the picture boxes to disk for the report
            bm_source = New Bitmap(PicShow1.Image)
            bm_source.Save(PictDir & "07-0331-G1-0101.JPG", ImageFormat.Jpeg)
            ' Disposing right after the save releases the GDI+ handle before the field is reused
            ' for the next picture.
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "07-0331-MC1-QF.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow2.Image)
            bm_source.Save(PictDir & "07-0331-MC1-QF.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "07-0331-MC1-SF.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow3.Image)
            bm_source.Save(PictDir & "07-0331-MC1-SF.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "07-0331-UV1-0101.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow4.Image)
            bm_source.Save(PictDir & "07-0331-UV1-0101.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        ' The same probe, copy, save and dispose pattern repeats for PicShow5 through PicShow15,
        ' each paired with one fixed file name.
        Mydir = Trim(Dir(PictDir & "999257GY.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow5.Image)
            bm_source.Save(PictDir & "999257GY.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "999257PN.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow6.Image)
            bm_source.Save(PictDir & "999257PN.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "220901AC.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow7.Image)
            bm_source.Save(PictDir & "220901AC.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "099510B.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow8.Image)
            bm_source.Save(PictDir & "099510B.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "099510S.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow9.Image)
            bm_source.Save(PictDir & "099510S.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "0406-10NG.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow10.Image)
            bm_source.Save(PictDir & "0406-10NG.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If

        ' The PicShow11 image is saved only if 0406-10OR.JPG is absent, independently of whether
        ' 0406-10NG.JPG existed.
        Mydir = Trim(Dir(PictDir & "0406-10OR.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow11.Image)
            bm_source.Save(PictDir & "0406-10OR.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "1037D60N-24R.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow12.Image)
            bm_source.Save(PictDir & "1037D60N-24R.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "1037D60N-28R.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow13.Image)
            bm_source.Save(PictDir & "1037D60N-28R.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir(PictDir & "30610-15G01.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow14.Image)
            bm_source.Save(PictDir & "30610-15G01.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        ' PicShow15 is the last of the numbered boxes copied into PictDir.
        Mydir = Trim(Dir(PictDir & "16361-60100.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicShow15.Image)
            bm_source.Save(PictDir & "16361-60100.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If

        ' The three sample images go to the fixed folder C:\TOPEXP rather than PictDir. Their
        ' names match PICNAME values seeded above, and that folder matches the PICPATH stored in
        ' those rows.
        Mydir = Trim(Dir("C:\TOPEXP\LOGOSAMPLE.BMP", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicLogoA.Image)
            ' The logo sample is the one image stored as BMP; every other file is written as JPEG.
            bm_source.Save("C:\TOPEXP\LOGOSAMPLE.BMP", ImageFormat.Bmp)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir("C:\TOPEXP\PIQTSAMPLE.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicSignA.Image)
            bm_source.Save("C:\TOPEXP\PIQTSAMPLE.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If
        Mydir = Trim(Dir("C:\TOPEXP\ORDERSAMPLE.JPG", FileAttribute.Normal))
        If Mydir = "" Then
            bm_source = New Bitmap(PicOrderA.Image)
            bm_source.Save("C:\TOPEXP\ORDERSAMPLE.JPG", ImageFormat.Jpeg)
            bm_source.Dispose()
        End If

        'PI TRAIN
        Mydir = Trim(Dir(OPIDIR & "PIC-PITEST.MDB", FileAttribute.Normal))
        ' The test is inverted here, so the cleanup runs only when the PI training database is
        ' present.
        If Mydir <> "" Then
            ' AdoPiRcFile is called before PIRECORD.MDB in OperDir is opened.
            Call AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB" & ";"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            'remove trainning record
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek("PIC-PITEST")
            ' When no row has that key, Seek leaves the cursor at EOF and nothing is deleted.
            If Not Rs2.EOF Then
                Rs2.Delete(ADODB.AffectEnum.adAffectCurrent)
                Rs2.Update()
            End If
            ' The recordset and connection are closed and RsOp2 is reset before the file is
            ' deleted, so the training row is removed before its file.
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            ' Kill raises an error for a missing file, but the Dir check above ensures the file
            ' existed.
            Kill(OPIDIR & "PIC-PITEST.MDB")
        End If

        'QT TRAIN
        Mydir = Trim(Dir(OQtDir & "PIC-QTTEST.MDB", FileAttribute.Normal))
        ' The QT cleanup mirrors the PI one: it runs only when the QT training file exists.
        If Mydir <> "" Then
            Call AdoQtrcFile()
            Mdb2 = OperDir & "QTRECORD.MDB" & ";"
            SqlString2 = "QTRECORD"
            Conn2 = New ADODB.Connection
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The QTRECORD table is also searched through an index named PINUMBER.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            'remove trainning record
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            ' The key sought is "PIC-QTTEST", which matches the QT training file's stem.
            Rs2.Seek("PIC-QTTEST")
            If Not Rs2.EOF Then
                Rs2.Delete(ADODB.AffectEnum.adAffectCurrent)
                Rs2.Update()
            End If
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            ' The QT training database is deleted only after its record has been removed and the
            ' connection closed.
            Kill(OQtDir & "PIC-QTTEST.MDB")
        End If

        'Remove the PK training file
        Mydir = Trim(Dir(OPKDIR & "1PIC-PITEST.MDB", FileAttribute.Normal))
        ' The PK training file is only deleted, with no database record removed first, and only
        ' when Dir finds it.
        If Mydir <> "" Then
            Kill(OPKDIR & "1PIC-PITEST.MDB")
        End If

    End Sub

End Class
