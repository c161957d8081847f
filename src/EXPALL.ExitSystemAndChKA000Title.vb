' Handles program shutdown and the startup check of the company header records. ExitSystem
' releases whichever database objects the GoVer mode has open. In AZURE mode it first counts rows
' left in a local history table and offers to process them through ExpMix before quitting.
' ChKA000Title refreshes the customer list, may migrate its structure, and then seeks key "A000"
' in both the customer and factory tables. If the user declines the migration, it calls ExitSystem
' instead of doing the checks.
Imports Microsoft.Office.Interop
Imports ADODB
Imports System.Drawing.Printing


Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Public Sub ExitSystem()
        ' RsOp100 "Y" marks Rs100 and Conn100 as open; resetting it to "N" stops a later call from
        ' closing them twice.
        If RsOp100 = "Y" Then
            Rs100.Close()
            Conn100.Close()
            Conn100 = Nothing
            RsOp100 = "N"
        End If


        If GoVer = "AZURE" Then

            MdbPihis = OperDir & "TOHISTORY.MDB"
            SqlPiHis = "TABLE1"

            ' When Dir finds no file at MdbPihis, ChkPiToHistory is called before the connection
            ' below tries to open it.
            If Trim(Dir(MdbPihis)) = "" Then

                ChkPiToHistory()

            End If

            PiHisConn = New ADODB.Connection
            PiHisRs = New ADODB.Recordset


            PiHisConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbPihis & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
            PiHisRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' A keyset cursor lets RecordCount return the real row count, so GG1 > 0 means pending
            ' rows remain.
            PiHisRs.Open(SqlPiHis, PiHisConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            GG1 = PiHisRs.RecordCount
            If GG1 > 0 Then

                MSG = "目前還有" & GG1 & " 張 P/I, 報價需要整合到各資料庫 !! 這些工作是由別台電腦留下的 !!" & vbCrLf & "" & vbCrLf & "1. 如果要現在做, 請點 確認 (Yes), 不要關機, 你可直接下班或去做別的事 !" & vbCrLf & "" & vbCrLf & "2. 不要現在做, 要離開系統 ! 請點 否 (NO) " & vbCrLf & ""
                STYLE = MsgBoxStyle.YesNo
                MSGREPLY = MsgBox(MSG, STYLE)
                ' On Yes the PiHis recordset and this form stay open while ExpMix runs with PIQT
                ' set to "VMDOTOHISTORY".
                If MSGREPLY = MsgBoxResult.Yes Then
                    PIQT = "VMDOTOHISTORY"

                    ExpMix.Show()


                Else
                    PiHisRs.Close()
                    PiHisConn.Close()
                    Me.Dispose()

                    Me.Close()
                End If
            Else

                PiHisRs.Close()
                PiHisConn.Close()
                Me.Dispose()

                Me.Close()

            End If

        Else

            If GoVer = "LOCAL" Then

                Me.Text = "系統關擋中 !!! "
                ' The user connection is closed only when ConOPUser is "Y". The local and PiHis
                ' objects are closed unconditionally, so they must already be open here.
                If ConOPUser = "Y" Then ConnUser.Close()

                RsLocal.Close()
                ConnLocal.Close()

                PiHisRs.Close()
                PiHisConn.Close()

                Me.Dispose()

                Me.Close()

            Else


                ' Any other GoVer value closes the form without releasing any connection.
                Me.Dispose()

                Me.Close()

            End If

        End If

    End Sub
    Private Sub BtnLeave_Click(sender As Object, e As EventArgs) Handles BtnLeave.Click

    End Sub
    Private Sub BtnBack_Click(sender As Object, e As EventArgs) Handles BtnBack.Click

    End Sub


    Public Sub ChKA000Title()
        AdoCstmList()
        ' Editions ENT, PRO, STD and FREE migrate without asking. Any other CaseType asks first,
        ' and No sets DontDoNow to "Y".
        If CslistChange = "Y" Then
            If CaseType <> "ENT" And CaseType <> "PRO" And CaseType <> "STD" And CaseType <> "FREE" Then

                MsgResponse = MsgBox("系統要修改客戶名錄的結構, 請其他工作站跳出系統 ! 是否現在做 !!", MsgBoxStyle.YesNo)

                If MsgResponse = MsgBoxResult.No Then

                    DontDoNow = "Y"

                Else

                    DontDoNow = "N"
                    CstmListOldToNew()

                End If

            Else

                DontDoNow = "N"
                CstmListOldToNew()

            End If

        End If

        ' Clearing the flag means a later call prompts again only if AdoCstmList sets it again.
        ' DontDoNow keeps its previous value when no migration was pending.
        CslistChange = ""


        If DontDoNow <> "Y" Then


            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset

            ' The trailing ";" in Mdb5 ends the Data Source part, so the connection string can
            ' append "Jet OLEDB" directly.
            Mdb5 = OCstmDir & "CSTMLIST.MDB;"
            SqlString5 = "CSTMLIST"
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Seek needs this index plus a server cursor opened with adCmdTableDirect. If no
            ' "A000" row exists, EOF is true.
            Rs5.Index = "SNME"   'INDEX IS SET AS [SNME]
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"

            Rs5.Seek("A000", SeekEnum.adSeekFirstEQ)

            If Rs5.EOF Then

                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"

                ' A missing "A000" only sets CsA000 to "N" when NETORSIN is "BIG". Otherwise the
                ' user is told and ChkCstmList runs after the table is closed.
                If NETORSIN = "BIG" Then
                    CsA000 = "N"
                Else
                    MsgBox("你還沒有設定公司的英文表頭, 系統暫時替您設定了我們公司的名稱, 請於[客戶]功能中點選[客戶名址資料修改]去改成  貴公司的 !" & vbCrLf & "* 請去看 教學影片 # 1 [13分53秒處]")
                    ChkCstmList()
                End If

            Else

                ' An English header still equal to the sample name triggers a reminder, except
                ' when CaseType is "SP".
                If Rs5.Fields("NAMEA").Value = "MELRENOR ENTERPRISE CO., LTD." And CaseType <> "SP" Then
                    MsgBox("你還沒有將你公司的英文表頭 [A000] 改成 貴公司的名稱, 請於[客戶]功能中點選[客戶名址資料修改]去改成  貴公司的 !" & vbCrLf & "* 請去看 教學影片 # 1 [13分53秒處]")
                End If


                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"

            End If



            'Now come to the [FCTYLIST]

            AdoFaList()

            ' The factory list repeats the same seek on its CODE index, checking the Chinese
            ' header in field NAME.
            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset

            Mdb5 = OFctyDir & "FCTYLIST.MDB;"
            SqlString5 = "FCTYLIST"
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")

            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs5.Index = "CODE"      'INDEX IS SET AS [CODE]
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"

            Rs5.Seek("A000", SeekEnum.adSeekFirstEQ)

            If Rs5.EOF Then

                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"

                If NETORSIN = "BIG" Then

                    ' FaA000 "N" plays the same role for the factory header as CsA000 does for the
                    ' customer header.
                    FaA000 = "N"

                Else
                    MsgBox("你還沒有設定公司的 中文 表頭, 系統暫時替您設定了我們公司的名稱, 請於[工廠]功能中點選[工廠名址資料修改]去改成  貴公司的 !" & vbCrLf & "* 請去看 教學影片 # 1 [13分53秒處]")
                    ChkFalist()

                End If
            Else

                If Rs5.Fields("NAME").Value = "範例企業有限公司" And CaseType <> "SP" Then
                    MsgBox("你還沒有將公司公司的 [A000] 中文表頭, 改成 貴公司的名稱, 請於[工廠]功能中點選[工廠名址資料修改]去改成  貴公司的 !" & vbCrLf & "* 請去看 教學影片 # 1 [13分53秒處]")
                End If

                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"

            End If


        Else
            ' Declining the migration exits the program instead of opening either table.
            ExitSystem()
        End If


    End Sub


End Class
