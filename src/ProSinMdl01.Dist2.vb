' Reads the one settings row of the DISTLIST table in C:\TOPEXP\DISTSIN.MDB and turns it into the
' module-wide values the rest of the program runs on. The work runs in a fixed order. Null columns
' are filled first, then the tax, currency and edition defaults are settled, then GoVer and
' DptChoose pick the data root and department slots. Local shipping folders are made next, and
' every working path is joined onto DistDir. Counters and sizes are copied last, and PictDir is
' picked from NETORSIN, which the slot scan must already have set.
Partial Module ProSinMdl01

    ''' <summary>
    ''' Dist2 reads the single settings row of DISTLIST and writes missing defaults back to it. It
    ''' resolves DistDir, LanDir, NETORSIN, the department labels and every working path from GoVer,
    ''' DptChoose, Version and TfrOrNo. It also creates the local C:\TOPEXP shipping folders and
    ''' C:\TOPDATA when needed.
    ''' </summary>
    Public Sub Dist2()
        ' Conn and Rs are module-wide objects. Each call builds fresh instances here, and the
        ' Finally block sets both back to Nothing, so no other code can rely on them still holding
        ' these objects after Dist2 returns.
        Conn = New ADODB.ConnectionClass
        ' The recordset is created unopened. Its cursor settings are applied inside the Try, so a
        ' failure while setting them or opening it still reaches the cleanup.
        Rs = New ADODB.RecordsetClass
        ' The trailing semicolon ends the Data Source part, because the password keyword is
        ' appended directly after Mdb in the connection string.
        Mdb = "C:\TOPEXP\DISTSIN.MDB;"
        ' This Open sits before the Try. An error here, such as a missing DISTSIN.MDB or a
        ' password in PSWD that does not match, leaves the method at once and the Finally block
        ' does not run. Conn then holds a new object that was never opened.
        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' From here on, any error runs the Finally cleanup and is then passed on to the caller,
        ' since there is no Catch. That includes MoveFirst on an empty table and MkDir on a
        ' missing parent folder.
        Try
        ' A server-side keyset cursor with optimistic locking is used so that the Update calls
        ' below write the defaults straight back to the table.
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' SqlString is module-wide and still holds "DISTLIST" after this call returns.
        SqlString = "DISTLIST"
        ' Option 512 is adCmdTableDirect, so "DISTLIST" is opened as a table name rather than run
        ' as SQL.
        Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        ' Only the first row is used. The table must hold at least one row, because MoveFirst on
        ' an empty recordset raises an error.
        Rs.MoveFirst()
        ' NeedReg is "N" only when OS trims to exactly "N". A null or any other value gives "Y".
        If Not IsDBNull(Rs.Fields("OS").Value) Then
            ' Trim removes surrounding spaces, so an OS value of " N " still counts as "N" here.
            If Trim(Rs.Fields("OS").Value) = "N" Then
                ' NeedReg is decided before the null-fill loop runs, which is why a null OS has to
                ' be tested for explicitly.
                NeedReg = "N"
            Else
                NeedReg = "Y"
            End If
        Else
            ' For a DBNull OS, the pass below writes "" or 0 into OS. Either value also gives "Y"
            ' on a later call, so the outcome stays the same once the row has been filled.
            NeedReg = "Y"
        End If
        ' This pass must stay ahead of every read below. Each DBNull field in the row is written
        ' back at once: adVarWChar fields become "" and all other types become 0. After this, the
        ' Trim calls, the <> "" tests and the numeric copies further down see a value instead of
        ' DBNull.
        For I As Integer = 0 To Rs.Fields.Count - 1
            ' Fields are walked by index from 0 to Count - 1. That covers every column of
            ' DISTLIST, including columns the code below never names.
            If IsDBNull(Rs.Fields(I).Value) Then
                ' Only adVarWChar counts as text here. A null column of any other type is given
                ' the number 0.
                If Rs.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs.Fields(I).Value = ""
                Else
                    Rs.Fields(I).Value = 0
                End If
                ' Update runs once per null field, inside the loop, so each filled column is
                ' written to the table before the next one is checked. For example, a row with
                ' five nulls causes five Update calls.
                Rs.Update()
            End If
        Next
        With Rs
            ' ShowStartStr is read after the null-fill pass, so a missing NOVMK4 yields "" here.
            ShowStartStr = Trim(Rs.Fields("NOVMK4").Value)
            ' A stored rate of 0 counts as unset. CN gives 0.17, TW gives 0.05 and any other
            ' Version gives 0.0. For example, TaxRate 0 with Version "TW" sets Mtax to 0.05 and
            ' writes 0.05 back to the record. A non-CN, non-TW install stores 0 again, so this
            ' default runs on every start.
            If Rs.Fields("TaxRate").Value = 0 Then
                ' The 0 test only ever sees a number because the null-fill pass ran first. A null
                ' TaxRate became 0 there and so lands in this default branch.
                If Version = "CN" Then
                    Mtax = 0.17
                Else
                    If Version = "TW" Then
                        Mtax = 0.05
                    Else
                        Mtax = 0.0
                    End If
                    ' The value stored is the Mtax just chosen in this Else branch: 0.05 for TW,
                    ' or 0.0 for any Version other than CN and TW.
                    Rs.Fields("TaxRate").Value = Mtax
                    Rs.Update()
                End If
            Else
                ' A non-zero stored rate takes priority over Version. For example, a row holding
                ' 0.05 keeps Mtax at 0.05 even when Version is CN.
                Mtax = Rs.Fields("TaxRate").Value
            End If
            ' A blank currency maps to "RMB" for CN, "NT$" for TW and "" otherwise. A non-blank
            ' stored value is used as it stands.
            If Trim(Rs.Fields("LOCDLR").Value) = "" Then
                ' The blank test trims, so a LOCDLR made only of spaces is treated as blank and
                ' gets the Version default.
                If Version = "CN" Then
                    LocUseDolr = "RMB"
                Else
                    If Version = "TW" Then
                        LocUseDolr = "NT$"
                    Else
                        LocUseDolr = ""
                    End If
                    ' LOCDLR is written back as "", not as the chosen symbol. It therefore stays
                    ' blank, and LocUseDolr is worked out from Version again on every call.
                    Rs.Fields("LOCDLR").Value = ""
                    Rs.Update()
                End If
            Else
                ' The stored value is copied as it stands, so spaces around a LOCDLR such as " USD
                ' " reach LocUseDolr. Only the test above trims.
                LocUseDolr = Rs.Fields("LOCDLR").Value
            End If
            ' The BIG branch reads NOVDIR1 as its data folder. A blank value is replaced with
            ' C:\TOPEXPBIG\ and saved, so BIG mode always has a path.
            If Trim(Rs.Fields("NOVDIR1").Value) = "" Then
                Rs.Fields("NOVDIR1").Value = "C:\TOPEXPBIG\"
                Rs.Update()
            End If
            If IsDBNull(Rs.Fields("VERCASE").Value) Then
                Rs.Fields("VERCASE").Value = ""
                Rs.Update()
            End If
            ' On first use VERATTR is stamped with CaseType and AUT with MAUT. OldVer is read
            ' after the update, so on that first run it equals CaseType.
            If Trim(Rs.Fields("VERATTR").Value) = "" Then
                ' VERATTR and AUT here belong to the DISTLIST row. REGDATA in ABOUT2.MDB has its
                ' own AUT and VERATTR columns, which ChangeVerSta writes, and this line leaves
                ' those untouched.
                Rs.Fields("VERATTR").Value = CaseType
                Rs.Fields("AUT").Value = MAUT
                Rs.Update()
                OldVer = Rs.Fields("VERATTR").Value
            Else
                ' OldVer takes the stored VERATTR untrimmed, so padding spaces reach OldVer even
                ' though the blank test above trims.
                OldVer = Rs.Fields("VERATTR").Value
            End If
            ' GoVer selects the data layout: "NET" for LAN, "NOTE" for notebook, "AZURE" or
            ' "LOCAL" for cloud, "BIG" for large, and anything else for single user.
            If GoVer = "NET" Then
                ' VB's And does not short-circuit, so Trim runs on NTDIR1 even when the IsDBNull
                ' side is False. The same holds for every "Not IsDBNull(...) And ... <> """ test
                ' below. These tests only hold up because the null-fill pass has already run.
                If Not IsDBNull(Rs.Fields("NTDIR1").Value) And Trim(Rs.Fields("NTDIR1").Value) <> "" Then
                    ' TfrOrNo = "Y" marks the temporary-LAN notice as already handled in this
                    ' session. Once set, neither the message nor the folder creation repeats.
                    If TfrOrNo = "Y" Then
                    Else
                        ' NTDIR1 still equal to the temporary folder means the shared server was
                        ' never set up. The user is told once, then TfrOrNo stops further notices.
                        If Rs.Fields("NTDIR1").Value = "C:\TOPDATA\Topexp01\" Then
                            ' The compare is exact and untrimmed. The notice appears only when
                            ' NTDIR1 holds exactly "C:\TOPDATA\Topexp01\", and any other non-blank
                            ' path passes without a message.
                            MsgBox("您的網路主機尚未設定好, 系統暫時在你的電腦建立了一個資料夾 [C:\TOPDATA\Topexp01] 供你 [個人] 使用區域網路版, 以後如需多台電腦共用資料庫時, 再做進一步設定 !!")
                        End If
                        ' TfrOrNo becomes "Y" here whether or not the notice was shown. A properly
                        ' set NTDIR1 therefore also marks this check as done for the rest of the
                        ' session.
                        TfrOrNo = "Y"
                    End If
                Else
                    ' This Else is reached when NTDIR1 trims to blank. If TfrOrNo is already "Y",
                    ' nothing is created or written and NTDIR1 stays blank.
                    If TfrOrNo = "Y" Then
                    Else
                        ' C:\TOPDATA is created before its subfolder because MkDir makes only one
                        ' level. The stored path keeps a trailing backslash so DistDir can be
                        ' joined directly to folder names.
                        If Trim(Dir("C:\TOPDATA", FileAttribute.Directory)) = "" Then
                            MkDir("C:\TOPDATA")
                        End If
                        If Trim(Dir("C:\TOPDATA\Topexp01", FileAttribute.Directory)) = "" Then
                            MkDir("C:\TOPDATA\Topexp01")
                        End If
                        ' The row is changed in place. When no department is chosen, the slot scan
                        ' below reads this new NTDIR1 in the same call and sets DistDir to
                        ' C:\TOPDATA\Topexp01\.
                        Rs.Fields("NTDIR1").Value = "C:\TOPDATA\Topexp01\"
                        ' This label is what the slot scan below copies into DPT1, so the
                        ' temporary folder appears as "TEMP LAN DIRECTORY".
                        Rs.Fields("NTDPT1").Value = "TEMP LAN DIRECTORY"
                        Rs.Update()
                        MsgBox("您的網路主機尚未設定好, 系統暫時在你的電腦建立了一個資料夾 [C:\TOPDATA\Topexp01] 供你 [個人] 使用區域網路版, 以後如需多台電腦共用資料庫時, 再做進一步設定 !!")
                        TfrOrNo = "Y"
                    End If
                End If
                ' With no department chosen, every NTDIR slot from 1 to 10 is loaded. DistDir is
                ' always slot 1, and NETORSIN ends up naming the highest-numbered non-blank slot.
                ' For example, NTDIR1 and NTDIR3 filled with NTDIR2 blank gives DistDir = NTDIR1,
                ' NETORSIN = "NET3", and PictDir is later taken from PICDIR3.
                If DptChoose = Nothing Or Trim(DptChoose) = "" Then
                    ' The else branch is reached when NTDIR1 is still blank, which happens when
                    ' TfrOrNo was already "Y" before the temporary folder was set. It falls back
                    ' to the single-user RTD\SBD layout.
                    If Not IsDBNull(Rs.Fields("NTDIR1").Value) And Rs.Fields("NTDIR1").Value <> "" Then
                        ' The raw value is assigned and then trimmed on the next line. DistDir
                        ' ends up holding NTDIR1 without spaces at either end, and the trailing
                        ' backslash stored with the path is kept.
                        DistDir = Rs.Fields("NTDIR1").Value
                        DistDir = Trim(DistDir)
                        DistDir1 = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT1").Value) Then
                            DPT1 = ""
                        Else
                            ' Department labels are copied untrimmed, unlike the paths, so padding
                            ' stored in NTDPTn reaches DPTn.
                            DPT1 = Rs.Fields("NTDPT1").Value
                        End If
                        ' With only slot 1 filled, NETORSIN stays "NET1" and PictDir is later
                        ' taken from PICDIR1.
                        NETORSIN = "NET1"

                        ' A blank slot leaves its DistDirN and DPTn untouched, so they keep
                        ' whatever they held before this call. Only the single-user branch fills
                        ' blank slots with DistDir.
                        If Not IsDBNull(Rs.Fields("NTDIR2").Value) And Rs.Fields("NTDIR2").Value <> "" Then
                            ' Each slot test uses the untrimmed value, so a slot holding only
                            ' spaces counts as filled. DistDir2 then trims to "", while NETORSIN
                            ' still moves on to "NET2".
                            DistDir2 = Rs.Fields("NTDIR2").Value
                            DistDir2 = Trim(DistDir2)

                            If IsDBNull(Rs.Fields("NTDPT2").Value) Then
                                DPT2 = ""
                            Else
                                DPT2 = Rs.Fields("NTDPT2").Value
                            End If
                            ' Slots are tested one after another with no early exit, so a blank
                            ' slot between filled ones does not stop the scan.
                            NETORSIN = "NET2"
                        End If


                        If Not IsDBNull(Rs.Fields("NTDIR3").Value) And Rs.Fields("NTDIR3").Value <> "" Then
                            DistDir3 = Rs.Fields("NTDIR3").Value
                            DistDir3 = Trim(DistDir3)
                            If IsDBNull(Rs.Fields("NTDPT3").Value) Then
                                DPT3 = ""
                            Else
                                DPT3 = Rs.Fields("NTDPT3").Value
                            End If
                            NETORSIN = "NET3"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR4").Value) And Rs.Fields("NTDIR4").Value <> "" Then
                            DistDir4 = Rs.Fields("NTDIR4").Value
                            DistDir4 = Trim(DistDir4)
                            If IsDBNull(Rs.Fields("NTDPT4").Value) Then
                                DPT4 = ""
                            Else
                                DPT4 = Rs.Fields("NTDPT4").Value
                            End If
                            NETORSIN = "NET4"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR5").Value) And Rs.Fields("NTDIR5").Value <> "" Then
                            DistDir5 = Rs.Fields("NTDIR5").Value
                            DistDir5 = Trim(DistDir5)
                            If IsDBNull(Rs.Fields("NTDPT5").Value) Then
                                DPT5 = ""
                            Else
                                DPT5 = Rs.Fields("NTDPT5").Value
                            End If
                            NETORSIN = "NET5"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR6").Value) And Rs.Fields("NTDIR6").Value <> "" Then
                            DistDir6 = Rs.Fields("NTDIR6").Value
                            DistDir6 = Trim(DistDir6)
                            If IsDBNull(Rs.Fields("NTDPT6").Value) Then
                                DPT6 = ""
                            Else
                                DPT6 = Rs.Fields("NTDPT6").Value
                            End If
                            NETORSIN = "NET6"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR7").Value) And Rs.Fields("NTDIR7").Value <> "" Then
                            DistDir7 = Rs.Fields("NTDIR7").Value
                            DistDir7 = Trim(DistDir7)
                            If IsDBNull(Rs.Fields("NTDPT7").Value) Then
                                DPT7 = ""
                            Else
                                DPT7 = Rs.Fields("NTDPT7").Value
                            End If
                            NETORSIN = "NET7"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR8").Value) And Rs.Fields("NTDIR8").Value <> "" Then
                            DistDir8 = Rs.Fields("NTDIR8").Value
                            DistDir8 = Trim(DistDir8)
                            If IsDBNull(Rs.Fields("NTDPT8").Value) Then
                                DPT8 = ""
                            Else
                                DPT8 = Rs.Fields("NTDPT8").Value
                            End If
                            NETORSIN = "NET8"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR9").Value) And Rs.Fields("NTDIR9").Value <> "" Then
                            DistDir9 = Rs.Fields("NTDIR9").Value
                            DistDir9 = Trim(DistDir9)
                            If IsDBNull(Rs.Fields("NTDPT9").Value) Then
                                DPT9 = ""
                            Else
                                DPT9 = Rs.Fields("NTDPT9").Value
                            End If
                            NETORSIN = "NET9"
                        End If

                        If Not IsDBNull(Rs.Fields("NTDIR10").Value) And Rs.Fields("NTDIR10").Value <> "" Then
                            DistDir10 = Rs.Fields("NTDIR10").Value
                            DistDir10 = Trim(DistDir10)
                            If IsDBNull(Rs.Fields("NTDPT10").Value) Then
                                DPT10 = ""
                            Else
                                DPT10 = Rs.Fields("NTDPT10").Value
                            End If
                            NETORSIN = "NET10"
                        End If

                        ' sharePath gets the resolved DistDir before ChkNetPath is called. Only
                        ' the NET branch does this; the NOTE, AZURE, LOCAL and BIG branches do
                        ' not.
                        Program.sharePath = DistDir
                        ' ChkNetPath is called after sharePath already holds the trimmed DistDir
                        ' of this branch. The explicit-choice path below ends with the same pair
                        ' of calls in the same order.
                        Program.ChkNetPath()
                    Else
                        ' The no-slot fallback joins RTD and SBD with backslashes. Trim only
                        ' strips spaces at the two ends of the joined path, not around the
                        ' separator.
                        DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                        ' On this fallback, DistDir1 to DistDir10 and DPT1 to DPT10 are left as
                        ' they were, and ChkNetPath is not called.
                        DistDir = Trim(DistDir)
                        ' With NETORSIN set to "SIN", the PictDir choice at the end falls back to
                        ' DistDir & "PICTURE\".
                        NETORSIN = "SIN"
                    End If
                Else
                    ' An explicit choice loads one slot into DistDir and DPT, and NETORSIN is not
                    ' assigned on this path. The PICDIR pick at the end therefore uses whatever
                    ' NETORSIN held before the call. A value outside "1" to "10" leaves DistDir
                    ' unchanged.
                    If DptChoose = "1" Then
                        ' The chosen slot is read without a null check. This relies on the
                        ' null-fill pass having turned a DBNull into "".
                        DistDir = Rs.Fields("NTDIR1").Value
                        ' DistDir1 to DistDir10 and DPT1 to DPT10 are not touched on the
                        ' explicit-choice path.
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT1").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT1").Value
                        End If
                    End If
                    ' The DptChoose tests are separate Ifs rather than an ElseIf chain. Because
                    ' the compared values all differ, at most one of the branches runs.
                    If DptChoose = "2" Then
                        DistDir = Rs.Fields("NTDIR2").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT2").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT2").Value
                        End If
                    End If
                    If DptChoose = "3" Then
                        DistDir = Rs.Fields("NTDIR3").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT3").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT3").Value
                        End If
                    End If
                    If DptChoose = "4" Then
                        DistDir = Rs.Fields("NTDIR4").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT4").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT4").Value
                        End If
                    End If
                    If DptChoose = "5" Then
                        DistDir = Rs.Fields("NTDIR5").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT5").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT5").Value
                        End If
                    End If
                    If DptChoose = "6" Then
                        DistDir = Rs.Fields("NTDIR6").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT6").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT6").Value
                        End If
                    End If
                    If DptChoose = "7" Then
                        DistDir = Rs.Fields("NTDIR7").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT7").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT7").Value
                        End If
                    End If
                    If DptChoose = "8" Then
                        DistDir = Rs.Fields("NTDIR8").Value
                        DistDir = Trim(DistDir)
                        PictDir = Rs.Fields("PICDIR8").Value
                        If IsDBNull(Rs.Fields("NTDPT8").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT8").Value
                        End If
                    End If
                    If DptChoose = "9" Then
                        DistDir = Rs.Fields("NTDIR9").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT9").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT9").Value
                        End If
                    End If
                    If DptChoose = "10" Then
                        DistDir = Rs.Fields("NTDIR10").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT10").Value) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT10").Value
                        End If
                    End If

                    ' If DptChoose is outside "1" to "10", DistDir keeps its value from before the
                    ' call, and that earlier value is what sharePath receives.
                    Program.sharePath = DistDir
                    Program.ChkNetPath()
                End If
            ElseIf GoVer = "NOTE" Then
                ' A blank NOTDIR1 only shows the message and sets FormCaption to "NO". Execution
                ' carries on to the folder creation and path building below, with DistDir left at
                ' its value from before the call.
                If IsDBNull(Rs.Fields("NOTDIR1").Value) Or Trim(Rs.Fields("NOTDIR1").Value) = "" Then
                    ' The method carries on after the message. FormCaption "NO" is the one global
                    ' this branch changes.
                    MsgBox("NOTE BOOK 網路的路徑尚未設定好 !!! 請設訂您的資料庫要放在這台電腦的那一個目錄 !")
                    FormCaption = "NO"
                Else
                    ' In VB a String compared with Nothing is equal when it is Nothing or "". The
                    ' Trim test then catches values made only of spaces, such as the " " left by
                    ' the single-user branch.
                    If DptChoose = Nothing Or Trim(DptChoose) = "" Then
                        If Not IsDBNull(Rs.Fields("NOTDIR1").Value) And Rs.Fields("NOTDIR1").Value <> "" Then
                            DistDir = Rs.Fields("NOTDIR1").Value
                            ' LanDir follows the NTDIR slot paired with each filled NOTDIR slot.
                            ' When no department is chosen, it ends as the NTDIR of the highest
                            ' filled NOTDIR slot. For example, NOTDIR1 and NOTDIR2 filled gives
                            ' LanDir = NTDIR2, while DistDir stays NOTDIR1.
                            LanDir = Rs.Fields("NTDIR1").Value
                            ' LanDir is copied without Trim, unlike DistDir, so spaces stored in
                            ' NTDIRn reach LanDir.
                            DistDir = Trim(DistDir)
                            DistDir1 = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT1").Value) Then
                                DPT1 = ""
                            Else
                                DPT1 = Rs.Fields("NOTDPT1").Value
                            End If
                            NETORSIN = "NET1"


                            If Not IsDBNull(Rs.Fields("NOTDIR2").Value) And Rs.Fields("NOTDIR2").Value <> "" Then
                                DistDir2 = Rs.Fields("NOTDIR2").Value
                                ' LanDir is reassigned for every filled NOTDIR slot, even when the
                                ' matching NTDIR slot is blank. In that case LanDir becomes "",
                                ' because the null-fill pass turned a null NTDIR into "".
                                LanDir = Rs.Fields("NTDIR2").Value
                                DistDir2 = Trim(DistDir2)
                                If IsDBNull(Rs.Fields("NOTDPT2").Value) Then
                                    DPT2 = ""
                                Else
                                    DPT2 = Rs.Fields("NOTDPT2").Value
                                End If
                                ' The slot number also drives the picture folder. With NOTDIR2 as
                                ' the last filled slot, NETORSIN is "NET2" and PictDir is later
                                ' read from PICDIR2.
                                NETORSIN = "NET2"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR3").Value) And Rs.Fields("NOTDIR3").Value <> "" Then
                                DistDir3 = Rs.Fields("NOTDIR3").Value
                                LanDir = Rs.Fields("NTDIR3").Value
                                DistDir3 = Trim(DistDir3)
                                If IsDBNull(Rs.Fields("NOTDPT3").Value) Then
                                    DPT3 = ""
                                Else
                                    DPT3 = Rs.Fields("NOTDPT3").Value
                                End If
                                NETORSIN = "NET3"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR4").Value) And Rs.Fields("NOTDIR4").Value <> "" Then
                                DistDir4 = Rs.Fields("NOTDIR4").Value
                                LanDir = Rs.Fields("NTDIR4").Value
                                DistDir4 = Trim(DistDir4)
                                If IsDBNull(Rs.Fields("NOTDPT4").Value) Then
                                    DPT4 = ""
                                Else
                                    DPT4 = Rs.Fields("NOTDPT4").Value
                                End If
                                NETORSIN = "NET4"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR5").Value) And Rs.Fields("NOTDIR5").Value <> "" Then
                                DistDir5 = Rs.Fields("NOTDIR5").Value
                                LanDir = Rs.Fields("NTDIR5").Value
                                DistDir5 = Trim(DistDir5)
                                If IsDBNull(Rs.Fields("NOTDPT5").Value) Then
                                    DPT5 = ""
                                Else
                                    DPT5 = Rs.Fields("NOTDPT5").Value
                                End If
                                NETORSIN = "NET5"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR6").Value) And Rs.Fields("NOTDIR6").Value <> "" Then
                                DistDir6 = Rs.Fields("NOTDIR6").Value
                                LanDir = Rs.Fields("NTDIR6").Value
                                DistDir6 = Trim(DistDir6)
                                If IsDBNull(Rs.Fields("NOTDPT6").Value) Then
                                    DPT6 = ""
                                Else
                                    DPT6 = Rs.Fields("NOTDPT6").Value
                                End If
                                NETORSIN = "NET6"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR7").Value) And Rs.Fields("NOTDIR7").Value <> "" Then
                                DistDir7 = Rs.Fields("NOTDIR7").Value
                                LanDir = Rs.Fields("NTDIR7").Value
                                DistDir7 = Trim(DistDir7)
                                If IsDBNull(Rs.Fields("NOTDPT7").Value) Then
                                    DPT7 = ""
                                Else
                                    DPT7 = Rs.Fields("NOTDPT7").Value
                                End If
                                NETORSIN = "NET7"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR8").Value) And Rs.Fields("NOTDIR8").Value <> "" Then
                                DistDir8 = Rs.Fields("NOTDIR8").Value
                                LanDir = Rs.Fields("NTDIR8").Value
                                DistDir8 = Trim(DistDir8)
                                If IsDBNull(Rs.Fields("NOTDPT8").Value) Then
                                    DPT8 = ""
                                Else
                                    DPT8 = Rs.Fields("NOTDPT8").Value
                                End If
                                NETORSIN = "NET8"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR9").Value) And Rs.Fields("NOTDIR9").Value <> "" Then
                                DistDir9 = Rs.Fields("NOTDIR9").Value
                                LanDir = Rs.Fields("NTDIR9").Value
                                DistDir9 = Trim(DistDir9)
                                If IsDBNull(Rs.Fields("NOTDPT9").Value) Then
                                    DPT9 = ""
                                Else
                                    DPT9 = Rs.Fields("NOTDPT9").Value
                                End If
                                NETORSIN = "NET9"
                            End If


                            If Not IsDBNull(Rs.Fields("NOTDIR10").Value) And Rs.Fields("NOTDIR10").Value <> "" Then
                                DistDir10 = Rs.Fields("NOTDIR10").Value
                                LanDir = Rs.Fields("NTDIR10").Value
                                DistDir10 = Trim(DistDir10)
                                If IsDBNull(Rs.Fields("NOTDPT10").Value) Then
                                    DPT10 = ""
                                Else
                                    DPT10 = Rs.Fields("NOTDPT10").Value
                                End If
                                NETORSIN = "NET10"
                            End If
                        Else
                            DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                            DistDir = Trim(DistDir)
                            NETORSIN = "SIN"
                        End If
                    Else
                        If DptChoose = "1" Then
                            ' On an explicit choice, the chosen NOTDIR slot is used even if it is
                            ' blank. DistDir then trims to "", and the paths built later begin
                            ' directly with the BRD folder name.
                            DistDir = Rs.Fields("NOTDIR1").Value
                            ' LanDir takes the NTDIR slot with the same number, so choosing "3"
                            ' pairs NOTDIR3 with NTDIR3.
                            LanDir = Rs.Fields("NTDIR1").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT1").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT1").Value
                            End If
                        End If
                        If DptChoose = "2" Then
                            DistDir = Rs.Fields("NOTDIR2").Value
                            LanDir = Rs.Fields("NTDIR2").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT2").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT2").Value
                            End If
                        End If
                        If DptChoose = "3" Then
                            DistDir = Rs.Fields("NOTDIR3").Value
                            LanDir = Rs.Fields("NTDIR3").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT3").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT3").Value
                            End If
                        End If
                        If DptChoose = "4" Then
                            DistDir = Rs.Fields("NOTDIR4").Value
                            LanDir = Rs.Fields("NTDIR4").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT4").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT4").Value
                            End If
                        End If
                        If DptChoose = "5" Then
                            DistDir = Rs.Fields("NOTDIR5").Value
                            LanDir = Rs.Fields("NTDIR5").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT5").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT5").Value
                            End If
                        End If
                        If DptChoose = "6" Then
                            DistDir = Rs.Fields("NOTDIR6").Value
                            LanDir = Rs.Fields("NTDIR6").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT6").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT6").Value
                            End If
                        End If
                        If DptChoose = "7" Then
                            DistDir = Rs.Fields("NOTDIR7").Value
                            LanDir = Rs.Fields("NTDIR7").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT7").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT7").Value
                            End If
                        End If
                        If DptChoose = "8" Then
                            DistDir = Rs.Fields("NOTDIR8").Value
                            LanDir = Rs.Fields("NTDIR8").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT8").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT8").Value
                            End If
                        End If
                        If DptChoose = "9" Then
                            DistDir = Rs.Fields("NOTDIR9").Value
                            LanDir = Rs.Fields("NTDIR9").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT9").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT9").Value
                            End If
                        End If
                        If DptChoose = "10" Then
                            DistDir = Rs.Fields("NOTDIR10").Value
                            LanDir = Rs.Fields("NTDIR10").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT10").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT10").Value
                            End If
                        End If
                    End If
                End If
            ElseIf GoVer = "AZURE" Or GoVer = "LOCAL" Then
                ' AZURE and LOCAL share the AZDIR and AZDPT slots and follow the same rules as the
                ' notebook branch. LanDir again comes from the matching NTDIR slot.
                If IsDBNull(Rs.Fields("AZDIR1").Value) Or Trim(Rs.Fields("AZDIR1").Value) = "" Then
                    MsgBox("AZURE 雲端 的路徑尚未設定好 !!! 請設訂您的資料庫要放在這台電腦的那一個目錄 !")
                    FormCaption = "NO"
                Else
                    If DptChoose = Nothing Or Trim(DptChoose) = "" Then
                        If Not IsDBNull(Rs.Fields("AZDIR1").Value) And Rs.Fields("AZDIR1").Value <> "" Then
                            ' AZURE and LOCAL both read the AZDIR slots, so one DISTLIST row
                            ' cannot hold different paths for the two modes.
                            DistDir = Rs.Fields("AZDIR1").Value
                            ' LanDir pairs AZDIR1 with NTDIR1. In AZURE and LOCAL modes, LanDir is
                            ' non-blank only when the matching NTDIR slot is filled.
                            LanDir = Rs.Fields("NTDIR1").Value
                            DistDir = Trim(DistDir)
                            DistDir1 = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT1").Value) Then
                                DPT1 = ""
                            Else
                                DPT1 = Rs.Fields("AZDPT1").Value
                            End If
                            NETORSIN = "NET1"


                            If Not IsDBNull(Rs.Fields("AZDIR2").Value) And Rs.Fields("AZDIR2").Value <> "" Then
                                DistDir2 = Rs.Fields("AZDIR2").Value
                                LanDir = Rs.Fields("NTDIR2").Value
                                DistDir2 = Trim(DistDir2)
                                If IsDBNull(Rs.Fields("AZDPT2").Value) Then
                                    DPT2 = ""
                                Else
                                    DPT2 = Rs.Fields("AZDPT2").Value
                                End If
                                NETORSIN = "NET2"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR3").Value) And Rs.Fields("AZDIR3").Value <> "" Then
                                DistDir3 = Rs.Fields("AZDIR3").Value
                                LanDir = Rs.Fields("NTDIR3").Value
                                DistDir3 = Trim(DistDir3)
                                If IsDBNull(Rs.Fields("AZDPT3").Value) Then
                                    DPT3 = ""
                                Else
                                    DPT3 = Rs.Fields("AZDPT3").Value
                                End If
                                NETORSIN = "NET3"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR4").Value) And Rs.Fields("AZDIR4").Value <> "" Then
                                DistDir4 = Rs.Fields("AZDIR4").Value
                                LanDir = Rs.Fields("NTDIR4").Value
                                DistDir4 = Trim(DistDir4)
                                If IsDBNull(Rs.Fields("AZDPT4").Value) Then
                                    DPT4 = ""
                                Else
                                    DPT4 = Rs.Fields("AZDPT4").Value
                                End If
                                NETORSIN = "NET4"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR5").Value) And Rs.Fields("AZDIR5").Value <> "" Then
                                DistDir5 = Rs.Fields("AZDIR5").Value
                                LanDir = Rs.Fields("NTDIR5").Value
                                DistDir5 = Trim(DistDir5)
                                If IsDBNull(Rs.Fields("AZDPT5").Value) Then
                                    DPT5 = ""
                                Else
                                    DPT5 = Rs.Fields("AZDPT5").Value
                                End If
                                NETORSIN = "NET5"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR6").Value) And Rs.Fields("AZDIR6").Value <> "" Then
                                DistDir6 = Rs.Fields("AZDIR6").Value
                                LanDir = Rs.Fields("NTDIR6").Value
                                DistDir6 = Trim(DistDir6)
                                If IsDBNull(Rs.Fields("AZDPT6").Value) Then
                                    DPT6 = ""
                                Else
                                    DPT6 = Rs.Fields("AZDPT6").Value
                                End If
                                NETORSIN = "NET6"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR7").Value) And Rs.Fields("AZDIR7").Value <> "" Then
                                DistDir7 = Rs.Fields("AZDIR7").Value
                                LanDir = Rs.Fields("NTDIR7").Value
                                DistDir7 = Trim(DistDir7)
                                If IsDBNull(Rs.Fields("AZDPT7").Value) Then
                                    DPT7 = ""
                                Else
                                    DPT7 = Rs.Fields("AZDPT7").Value
                                End If
                                NETORSIN = "NET7"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR8").Value) And Rs.Fields("AZDIR8").Value <> "" Then
                                DistDir8 = Rs.Fields("AZDIR8").Value
                                LanDir = Rs.Fields("NTDIR8").Value
                                DistDir8 = Trim(DistDir8)
                                If IsDBNull(Rs.Fields("AZDPT8").Value) Then
                                    DPT8 = ""
                                Else
                                    DPT8 = Rs.Fields("AZDPT8").Value
                                End If
                                NETORSIN = "NET8"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR9").Value) And Rs.Fields("AZDIR9").Value <> "" Then
                                DistDir9 = Rs.Fields("AZDIR9").Value
                                LanDir = Rs.Fields("NTDIR9").Value
                                DistDir9 = Trim(DistDir9)
                                If IsDBNull(Rs.Fields("AZDPT9").Value) Then
                                    DPT9 = ""
                                Else
                                    DPT9 = Rs.Fields("AZDPT9").Value
                                End If
                                NETORSIN = "NET9"
                            End If


                            If Not IsDBNull(Rs.Fields("AZDIR10").Value) And Rs.Fields("AZDIR10").Value <> "" Then
                                DistDir10 = Rs.Fields("AZDIR10").Value
                                LanDir = Rs.Fields("NTDIR10").Value
                                DistDir10 = Trim(DistDir10)
                                If IsDBNull(Rs.Fields("AZDPT10").Value) Then
                                    DPT10 = ""
                                Else
                                    DPT10 = Rs.Fields("AZDPT10").Value
                                End If
                                NETORSIN = "NET10"
                            End If
                        Else
                            DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                            DistDir = Trim(DistDir)
                            NETORSIN = "SIN"
                        End If
                    Else
                        If DptChoose = "1" Then
                            DistDir = Rs.Fields("AZDIR1").Value
                            LanDir = Rs.Fields("NTDIR1").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT1").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT1").Value
                            End If
                        End If
                        If DptChoose = "2" Then
                            DistDir = Rs.Fields("AZDIR2").Value
                            LanDir = Rs.Fields("NTDIR2").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT2").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT2").Value
                            End If
                        End If
                        If DptChoose = "3" Then
                            DistDir = Rs.Fields("AZDIR3").Value
                            LanDir = Rs.Fields("NTDIR3").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT3").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT3").Value
                            End If
                        End If
                        If DptChoose = "4" Then
                            DistDir = Rs.Fields("AZDIR4").Value
                            LanDir = Rs.Fields("NTDIR4").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT4").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT4").Value
                            End If
                        End If
                        If DptChoose = "5" Then
                            DistDir = Rs.Fields("AZDIR5").Value
                            LanDir = Rs.Fields("NTDIR5").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT5").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT5").Value
                            End If
                        End If
                        If DptChoose = "6" Then
                            DistDir = Rs.Fields("AZDIR6").Value
                            LanDir = Rs.Fields("NTDIR6").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT6").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT6").Value
                            End If
                        End If
                        If DptChoose = "7" Then
                            DistDir = Rs.Fields("AZDIR7").Value
                            LanDir = Rs.Fields("NTDIR7").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT7").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT7").Value
                            End If
                        End If
                        If DptChoose = "8" Then
                            DistDir = Rs.Fields("AZDIR8").Value
                            LanDir = Rs.Fields("NTDIR8").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT8").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT8").Value
                            End If
                        End If
                        If DptChoose = "9" Then
                            DistDir = Rs.Fields("AZDIR9").Value
                            LanDir = Rs.Fields("NTDIR9").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT9").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT9").Value
                            End If
                        End If
                        If DptChoose = "10" Then
                            DistDir = Rs.Fields("AZDIR10").Value
                            LanDir = Rs.Fields("NTDIR10").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("AZDPT10").Value) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("AZDPT10").Value
                            End If
                        End If
                    End If
                End If
            ElseIf GoVer = "BIG" Then
                ' BIG mode uses only the NOVDIR1 and NOVDPT1 slot and sets NETORSIN to "BIG", so
                ' the picture folder falls back to DistDir.
                DistDir1 = Rs.Fields("NOVDIR1").Value
                ' DistDir1 keeps NOVDIR1 untrimmed, while DistDir gets the trimmed copy. With the
                ' default written earlier, both are C:\TOPEXPBIG\.
                DistDir = Trim(DistDir1)
                ' BIG mode sets only slot 1. DistDir2 to DistDir10 and DPT2 to DPT10 keep their
                ' earlier values, and DptChoose is not read at all.
                If IsDBNull(Rs.Fields("NOVDPT1").Value) Then
                    DPT1 = ""
                Else
                    DPT1 = Rs.Fields("NOVDPT1").Value
                End If
                NETORSIN = "BIG"
            Else
                ' Any GoVer other than NET, NOTE, AZURE, LOCAL or BIG falls here as single user.
                ' DistDir is built as RTD + "\" + SBD + "\", so RTD "C:\X" with SBD "Y" gives
                ' "C:\X\Y\".
                DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                DistDir = Trim(DistDir)
                ' NETORSIN stays "SIN" even when NTDIR slots are filled below, so single-user mode
                ' takes PictDir from DistDir & "PICTURE\".
                NETORSIN = "SIN"
                ' A single space is stored rather than "". Trim(" ") is "", so a later call still
                ' takes the no-choice path at the DptChoose test.
                DptChoose = " "
                If Not IsDBNull(Rs.Fields("NTDIR1").Value) And Rs.Fields("NTDIR1").Value <> "" Then
                    ' In single-user mode the NTDIR slots fill DistDir1 to DistDir10, but DistDir
                    ' itself stays on the RTD and SBD path.
                    DistDir1 = Rs.Fields("NTDIR1").Value
                    DistDir1 = Trim(DistDir1)
                    If IsDBNull(Rs.Fields("NTDPT1").Value) Then
                        DPT1 = ""
                    Else
                        DPT1 = Rs.Fields("NTDPT1").Value
                    End If
                Else
                    ' In single-user mode a blank NTDIR slot falls back to DistDir with an empty
                    ' department. This way DistDir1 to DistDir10 are never left blank or stale on
                    ' this path.
                    DistDir1 = DistDir
                    DPT1 = ""
                End If

                If Not IsDBNull(Rs.Fields("NTDIR2").Value) And Rs.Fields("NTDIR2").Value <> "" Then
                    DistDir2 = Rs.Fields("NTDIR2").Value
                    DistDir2 = Trim(DistDir2)
                    If IsDBNull(Rs.Fields("NTDPT2").Value) Then
                        DPT2 = ""
                    Else
                        DPT2 = Rs.Fields("NTDPT2").Value
                    End If
                Else
                    ' The fallback copies the already trimmed DistDir. For example, a blank slot 2
                    ' with RTD "C:\X" and SBD "Y" gives DistDir2 "C:\X\Y\".
                    DistDir2 = DistDir
                    DPT2 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR3").Value) And Rs.Fields("NTDIR3").Value <> "" Then
                    DistDir3 = Rs.Fields("NTDIR3").Value
                    DistDir3 = Trim(DistDir3)
                    If IsDBNull(Rs.Fields("NTDPT3").Value) Then
                        DPT3 = ""
                    Else
                        DPT3 = Rs.Fields("NTDPT3").Value
                    End If
                Else
                    DistDir3 = DistDir
                    DPT3 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR4").Value) And Rs.Fields("NTDIR4").Value <> "" Then
                    DistDir4 = Rs.Fields("NTDIR4").Value
                    DistDir4 = Trim(DistDir4)
                    If IsDBNull(Rs.Fields("NTDPT4").Value) Then
                        DPT4 = ""
                    Else
                        DPT4 = Rs.Fields("NTDPT4").Value
                    End If
                Else
                    DistDir4 = DistDir
                    DPT4 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR5").Value) And Rs.Fields("NTDIR5").Value <> "" Then
                    DistDir5 = Rs.Fields("NTDIR5").Value
                    DistDir5 = Trim(DistDir5)
                    If IsDBNull(Rs.Fields("NTDPT5").Value) Then
                        DPT5 = ""
                    Else
                        DPT5 = Rs.Fields("NTDPT5").Value
                    End If
                Else
                    DistDir5 = DistDir
                    DPT5 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR6").Value) And Rs.Fields("NTDIR6").Value <> "" Then
                    DistDir6 = Rs.Fields("NTDIR6").Value
                    DistDir6 = Trim(DistDir6)
                    If IsDBNull(Rs.Fields("NTDPT6").Value) Then
                        DPT6 = ""
                    Else
                        DPT6 = Rs.Fields("NTDPT6").Value
                    End If
                Else
                    DistDir6 = DistDir
                    DPT6 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR7").Value) And Rs.Fields("NTDIR7").Value <> "" Then
                    DistDir7 = Rs.Fields("NTDIR7").Value
                    DistDir7 = Trim(DistDir7)
                    If IsDBNull(Rs.Fields("NTDPT7").Value) Then
                        DPT7 = ""
                    Else
                        DPT7 = Rs.Fields("NTDPT7").Value
                    End If
                Else
                    DistDir7 = DistDir
                    DPT7 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR8").Value) And Rs.Fields("NTDIR8").Value <> "" Then
                    DistDir8 = Rs.Fields("NTDIR8").Value
                    DistDir8 = Trim(DistDir8)
                    If IsDBNull(Rs.Fields("NTDPT8").Value) Then
                        DPT8 = ""
                    Else
                        DPT8 = Rs.Fields("NTDPT8").Value
                    End If
                Else
                    DistDir8 = DistDir
                    DPT8 = ""
                End If

                If Not IsDBNull(Rs.Fields("NTDIR9").Value) And Rs.Fields("NTDIR9").Value <> "" Then
                    DistDir9 = Rs.Fields("NTDIR9").Value
                    DistDir9 = Trim(DistDir9)
                    If IsDBNull(Rs.Fields("NTDPT9").Value) Then
                        DPT9 = ""
                    Else
                        DPT9 = Rs.Fields("NTDPT9").Value
                    End If
                Else
                    DistDir9 = DistDir
                    DPT9 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR10").Value) And Rs.Fields("NTDIR10").Value <> "" Then
                    DistDir10 = Rs.Fields("NTDIR10").Value
                    DistDir10 = Trim(DistDir10)
                    If IsDBNull(Rs.Fields("NTDPT10").Value) Then
                        DPT10 = ""
                    Else
                        DPT10 = Rs.Fields("NTDPT10").Value
                    End If
                Else
                    DistDir10 = DistDir
                    DPT10 = ""
                End If
            End If
            ' MkDir creates a single level. C:\TOPEXP\SHIPPING must already exist for these calls,
            ' and so must C:\TOPEXP\SHIPPING\CMBFILE and C:\TOPEXP\ACCOUNT for the ones below. A
            ' missing parent makes MkDir raise an error. Dir with FileAttribute.Directory returns
            ' "" when the folder is absent.
            If Trim(Dir("C:\TOPEXP\SHIPPING\EXPINVO", FileAttribute.Directory)) = "" Then
                ' EXPINVO is made before EXPINVO\ST is tested next, because MkDir needs the parent
                ' to exist. Swapping the two blocks would raise an error when neither folder
                ' exists.
                MkDir("C:\TOPEXP\SHIPPING\EXPINVO")
            End If
            If Trim(Dir("C:\TOPEXP\SHIPPING\EXPINVO\ST", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\EXPINVO\ST")
            End If
            If Trim(Dir("C:\TOPEXP\SHIPPING\CMBINVO", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\CMBINVO")
            End If
            ' These local C:\TOPEXP paths are replaced further down by DistDir-based values of the
            ' same variables. After this method they point under DistDir; only the created local
            ' folders remain from this block.
            ExpInvDir = "C:\TOPEXP\SHIPPING\EXPINVO\"
            StTemInvDir = "C:\TOPEXP\SHIPPING\EXPINVO\ST\"
            ExpCmbInvDir = "C:\TOPEXP\SHIPPING\CMBINVO\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\CMBPK", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\CMBPK")
            End If
            ExpCmbPkDir = "C:\TOPEXP\SHIPPING\CMBPK\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\MOREINVO", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\MOREINVO")
            End If
            MoreInvDir = "C:\TOPEXP\SHIPPING\MOREINVO\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\MOREPK", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\MOREPK")
            End If
            MorePkDir = "C:\TOPEXP\SHIPPING\MOREPK\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\PK", FileAttribute.Directory)) = "" Then
                ' PK, INV and PI are made one level below CMBFILE, which this method does not
                ' create itself.
                MkDir("C:\TOPEXP\SHIPPING\CMBFILE\PK")
            End If
            CmbPkDir = "C:\TOPEXP\SHIPPING\CMBFILE\PK\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\INV", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\CMBFILE\INV")
            End If
            CmbInvDir = "C:\TOPEXP\SHIPPING\CMBFILE\INV\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\CMBFILE\PI", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\CMBFILE\PI")
            End If
            CmbTempPiDir = "C:\TOPEXP\SHIPPING\CMBFILE\PI\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\PKMEA", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\PKMEA")
            End If
            PkMeaDir = "C:\TOPEXP\SHIPPING\PKMEA\"
            If Trim(Dir("C:\TOPEXP\SHIPPING\PIMEA", FileAttribute.Directory)) = "" Then
                MkDir("C:\TOPEXP\SHIPPING\PIMEA")
            End If
            PiMeaDir = "C:\TOPEXP\SHIPPING\PIMEA\"
            If Trim(Dir("C:\TOPEXP\ACCOUNT\TEMPFILE", FileAttribute.Directory)) = "" Then
                ' TEMPFILE is made under C:\TOPEXP\ACCOUNT, which this method does not create.
                MkDir("C:\TOPEXP\ACCOUNT\TEMPFILE")
            End If
            OTemAcntDir = "C:\TOPEXP\ACCOUNT\TEMPFILE\"
            OTemAcntDir = DistDir & "\ACCOUNT\TEMPFILE\"
            ' These lines only build path strings under DistDir. None of the MkDir calls in this
            ' method uses DistDir.
            OTemAcntDirAR = DistDir & "\ACCOUNT\ARTEMPFILE\"
            OTemAcntDirARC = DistDir & "\ACCOUNT\ARTEMPFILEC\"
            OTemAcntDirARA = DistDir & "\ACCOUNT\"
            OTemAcntDirARcJRN = DistDir & "\ACCOUNT\ARJRN\"
            OTemAcntDirARCBal = DistDir & "\ACCOUNT\ARTEMPFILECBal\"
            ' The BRD fields hold folder names relative to DistDir. BRD2 is shared by the PI,
            ' quote, customer, country, factory and local-order paths; BRD1 by the accounting
            ' paths; BRD3 by packing; BRD4 by stock. For example, DistDir "D:\E\" with BRD2 "A"
            ' gives "D:\E\A\".
            ExpTableStru.PircdDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ' PircdDir and PiDir get the same BRD2 folder, and so do QtrcdDir and QtDir. The names
            ' differ but the paths match.
            ExpTableStru.PiDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.QtrcdDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.QtDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.AlldtaDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.CstmDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.CntyDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.FctyDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ' The accounting paths all use BRD1, so FaAcntDir, OdrAcntDir and TemAcntDir end as
            ' one folder. For example, DistDir "D:\E\" with BRD1 "ACC" gives "D:\E\ACC\".
            ExpTableStru.FaAcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
            ExpTableStru.OdrAcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
            ExpTableStru.TemAcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
            OperDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ' Packing and stock use their own BRD3 and BRD4 folders, each one level under DistDir.
            ExpTableStru.PkDir = DistDir + Rs.Fields("BRD3").Value + "\"
            ExpTableStru.StkDir = DistDir + Rs.Fields("BRD4").Value + "\"
            AcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
            ' The STAFF paths use fixed folder names rather than BRD fields, so they stay the same
            ' when BRD values change.
            StaffDir = DistDir & "STAFF\"
            LaborDir = DistDir & "STAFF\LABOR\"
            SalaryDir = DistDir & "STAFF\SALARY\"
            AttendDir = DistDir & "STAFF\ATTEND\"
            MealDir = DistDir & "STAFF\MEAL\"
            ' The local customer and order paths reuse BRD2, so LclCsDir and LclOdrDir equal
            ' PiDir. LclAcOdrDir equals AcntDir under BRD1.
            ExpTableStru.LclCsDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.LclOdrDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ExpTableStru.LclAcOdrDir = DistDir + Rs.Fields("BRD1").Value + "\"
            ' ProdDir follows BRD19, while ProdDir2 and ProdTempDir use the fixed names PROD2 and
            ' PRODTEMP.
            ProdDir = DistDir + Rs.Fields("BRD19").Value + "\"
            ProdDir2 = DistDir & "PROD2\"
            ProdTempDir = DistDir & "PRODTEMP\"
            ' SPiDir, OSPiDir and OSpkDir carry no DistDir prefix. They are relative paths meant
            ' to be joined to some other root.
            SPiDir = Rs.Fields("BRD2").Value + "\"
            ' The O-prefixed paths go two levels deep: a BRD folder under DistDir, then a second
            ' BRD folder inside it. For example, BRD2 "A" and BRD11 "B" give DistDir & "A\B\".
            OPircdDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD11").Value + "\"
            ' OPircdDir and OPIDIR are the same path, and OQtrcdDir and OQtDir below are also
            ' equal.
            OPIDIR = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD11").Value + "\"
            OQtrcdDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD12").Value + "\"
            OQtDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD12").Value + "\"
            ' OAlldtaDir uses BRD2 and then BRD8, the same two levels as the final
            ' ExpTableStru.AlldtaDir set further down, so the two end up equal.
            OAlldtaDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD8").Value + "\"
            OCstmDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD9").Value + "\"
            OCntyDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD23").Value + "\"
            OFctyDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD10").Value + "\"
            ' OFaAcntDir and OOdrAcntDir sit under the BRD1 accounting folder rather than BRD2,
            ' with BRD10 and BRD6 as their second levels.
            OFaAcntDir = DistDir + Rs.Fields("BRD1").Value + "\" + Rs.Fields("BRD10").Value + "\"
            OOdrAcntDir = DistDir + Rs.Fields("BRD1").Value + "\" + Rs.Fields("BRD6").Value + "\"
            ' OPKDIR nests BRD13 inside the BRD3 packing folder. OSpkDir below is the same pair
            ' without the DistDir prefix.
            OPKDIR = DistDir + Rs.Fields("BRD3").Value + "\" + Rs.Fields("BRD13").Value + "\"
            ExpInvDir = DistDir & "SHIPPING\EXPINVO\"
            StTemInvDir = DistDir & "SHIPPING\EXPINVO\ST\"
            ExpCmbInvDir = DistDir & "SHIPPING\CMBINVO\"
            ExpCmbPkDir = DistDir & "SHIPPING\CMBPK\"
            MoreInvDir = DistDir & "SHIPPING\MOREINVO\"
            MorePkDir = DistDir & "SHIPPING\MOREPK\"
            ' MoreInvCmbDir and MorePkCmbDir have no earlier local C:\TOPEXP value and are set
            ' only here.
            MoreInvCmbDir = DistDir & "SHIPPING\MOREINVOCMB\"
            MorePkCmbDir = DistDir & "SHIPPING\MOREPKCMB\"
            OperDir = DistDir + Rs.Fields("BRD2").Value + "\"
            ' This reassignment replaces the earlier AlldtaDir value, adding the BRD8 subfolder
            ' under BRD2. The last assignment is the one callers see.
            ExpTableStru.AlldtaDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD8").Value + "\"
            ExpTableStru.PkDir = DistDir + Rs.Fields("BRD3").Value + "\"
            ExpTableStru.StkDir = DistDir + Rs.Fields("BRD4").Value + "\"
            AcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
            ' MrpTempDir and PrdTempDir sit under the fixed PRODTEMP folder, the same folder as
            ' ProdTempDir above.
            MrpTempDir = DistDir & "PRODTEMP\MRP\"
            PrdTempDir = DistDir & "PRODTEMP\PRD\"
            LfaAcntOdrDir = DistDir & "ACCOUNT\LFAODR\"
            LfaChAcntOdrDir = DistDir & "ACCOUNT\LFAODR\CH\"
            LfaTwAcntOdrDir = DistDir & "ACCOUNT\LFAODR\TW\"
            LfaAcntDir = DistDir & "ACCOUNT\LFAACNT\"
            LfaChAcntDir = DistDir & "ACCOUNT\LFAACNT\CH\"
            LfaTwAcntDir = DistDir & "ACCOUNT\LFAACNT\TW\"
            LfaOdrDir = DistDir & "OPERATE\LFAODFIL\"
            LfaChOdrDir = DistDir & "OPERATE\LFAODFIL\CH\"
            LfaTwOdrDir = DistDir & "OPERATE\LFAODFIL\TW\"
            NoMrpAcntDir = DistDir & "ACCOUNT\LFAACNT\NOMRP\"
            ' MStkDir repeats the BRD4 path of ExpTableStru.StkDir, so both name the same folder.
            MStkDir = DistDir + Rs.Fields("BRD4").Value + "\"
            ' LoperDir is the fixed OPERATE folder, while OperDir comes from BRD2. The two match
            ' only when BRD2 holds "OPERATE".
            LoperDir = DistDir & "OPERATE\"
            ' The L-prefixed order, quote, customer, country and LMFA paths sit under the fixed
            ' OPERATE folder, not under the BRD2 folder that OperDir uses.
            LodrDir = DistDir & "OPERATE\LODRFILE\"
            ModrDir = DistDir & "OPERATE\MODRFILE\"
            LqtDir = DistDir & "OPERATE\LQTFILE\"
            LcstmDir = DistDir & "OPERATE\LCSTMFIL\"
            LcntyDir = DistDir & "OPERATE\LCNTYFIL\"
            LmfaDir = DistDir & "OPERATE\LMFAFILE\"
            ' LpkgDir and LOdrInvoDir go under SHIPPING, and LcstmAcntDir and LOdrAcntDir under
            ' ACCOUNT, all with fixed names.
            LpkgDir = DistDir & "SHIPPING\LPKGFILE\"
            LcstmAcntDir = DistDir & "ACCOUNT\LCSTMFIL\"
            LOdrAcntDir = DistDir & "ACCOUNT\LODRACNT\"
            LOdrInvoDir = DistDir & "SHIPPING\LODINVO\"
            ' MpkgDir gets the same SHIPPING\LPKGFILE\ path as LpkgDir.
            MpkgDir = DistDir & "SHIPPING\LPKGFILE\"
            ' The MSTK and PSTK order and in/out pairs sit under the fixed STOCK folder, apart
            ' from the BRD4 path held in StkDir and MStkDir.
            MatStkOdrDir = DistDir & "STOCK\MSTKODR\"
            MatStkInOutDir = DistDir & "STOCK\MSTKINOUT\"
            ' MrpDir and PrdDir sit under PROD, while MrpDir2, PrdDir2, NoMrpDir2 and LodrDir2 sit
            ' under PROD2. ProdDir from BRD19 matches PROD only when BRD19 holds "PROD".
            MrpDir = DistDir & "PROD\MRP\"
            PStkOdrDir = DistDir & "STOCK\PSTKODR\"
            PStkInOutDir = DistDir & "STOCK\PSTKINOUT\"
            PrdDir = DistDir & "PROD\PRD\"
            MrpDir2 = DistDir & "PROD2\MRP\"
            PrdDir2 = DistDir & "PROD2\PRD\"
            NoMrpDir2 = DistDir & "PROD2\NOMRP\"
            LodrDir2 = DistDir & "PROD2\LODR\"
            ' OSPiDir has no DistDir prefix. With BRD2 "A" and BRD11 "B" it is "A\B\", which is
            ' the tail of OPIDIR.
            OSPiDir = Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD11").Value + "\"
            OSpkDir = Rs.Fields("BRD3").Value + "\" + Rs.Fields("BRD13").Value + "\"
            MrpTempDir = DistDir & "PRODTEMP\MRP\"
            PrdTempDir = DistDir & "PRODTEMP\PRD\"
            LfaAcntOdrDir = DistDir & "ACCOUNT\LFAODR\"
            LfaChAcntOdrDir = DistDir & "ACCOUNT\LFAODR\CH\"
            LfaTwAcntOdrDir = DistDir & "ACCOUNT\LFAODR\TW\"
            LfaAcntDir = DistDir & "ACCOUNT\LFAACNT\"
            LfaChAcntDir = DistDir & "ACCOUNT\LFAACNT\CH\"
            LfaTwAcntDir = DistDir & "ACCOUNT\LFAACNT\TW\"
            LfaOdrDir = DistDir & "OPERATE\LFAODFIL\"
            LfaChOdrDir = DistDir & "OPERATE\LFAODFIL\CH\"
            LfaTwOdrDir = DistDir & "OPERATE\LFAODFIL\TW\"
            NoMrpAcntDir = DistDir & "ACCOUNT\LFAACNT\NOMRP\"
            ' The MASHIPPING paths use fixed folder names under DistDir and do not depend on any
            ' BRD field.
            MaShipDir = DistDir & "MASHIPPING\"
            MaPiDir = DistDir & "MASHIPPING\MAPIFILE\"
            MaPkDir = DistDir & "MASHIPPING\MAPKFILE\"
            MaInvDir = DistDir & "MASHIPPING\MAINVFILE\"
            MaCstmDir = DistDir & "MASHIPPING\MACSTMFILE\"
            MaAllDtaDir = DistDir & "MASHIPPING\MAALLFILE\"
            MaCntyDir = DistDir & "MASHIPPING\MACNTYFILE\"
            MaFctyDir = DistDir & "MASHIPPING\MAFCTYFILE\"

            ' These size and counter settings are copied after the null-fill pass, so a missing
            ' value arrives as 0 rather than DBNull.
            MPIZ = Rs.Fields("PISZ").Value
            MQTZ = Rs.Fields("QTSZ").Value
            MCSZ = Rs.Fields("CSSZ").Value
            MCNZ = Rs.Fields("CNSZ").Value
            MFAZ = Rs.Fields("FASZ").Value
            MPKZ = Rs.Fields("PKSZ").Value
            ' These are plain copies with no range check. Whatever value the row holds reaches the
            ' matching global, including a 0 left by the null-fill pass.
            MPIRC = Rs.Fields("PIRC").Value
            MQTRC = Rs.Fields("QTRC").Value
            MPIMO = Rs.Fields("PIMO").Value
            MPIM2 = Rs.Fields("PIM2").Value
            MPIM3 = Rs.Fields("PIM3").Value
            MODFL = Rs.Fields("ODFLOW").Value
            MACZ = Rs.Fields("ACSZ").Value
            MALL = Rs.Fields("ALLDTA").Value
            MODST = Rs.Fields("ODSTA").Value
            MQTST = Rs.Fields("QTSTA").Value
            MPSTK = Rs.Fields("PSTK").Value
            MMSTK = Rs.Fields("MSTK").Value
            MMRP = Rs.Fields("MRP").Value
            MPRD = Rs.Fields("PRD").Value

            ' PictDir comes from the PICDIR slot named by NETORSIN. "SIN", "BIG" or any other
            ' value use DistDir & "PICTURE\". For example, BIG with the default NOVDIR1 gives
            ' "C:\TOPEXPBIG\PICTURE\". This assignment runs on every path, so any earlier PictDir
            ' value is replaced.
            If NETORSIN = "NET1" Then
                ' A PICDIR slot is used as stored after Trim, with no DistDir prefix. A blank slot
                ' gives PictDir "" rather than the PICTURE folder.
                PictDir = Trim(Rs.Fields("PICDIR1").Value)
            ElseIf NETORSIN = "NET2" Then
                PictDir = Trim(Rs.Fields("PICDIR2").Value)
            ElseIf NETORSIN = "NET3" Then
                PictDir = Trim(Rs.Fields("PICDIR3").Value)
            ElseIf NETORSIN = "NET4" Then
                PictDir = Trim(Rs.Fields("PICDIR4").Value)
            ElseIf NETORSIN = "NET5" Then
                PictDir = Trim(Rs.Fields("PICDIR5").Value)
            ElseIf NETORSIN = "NET6" Then
                PictDir = Trim(Rs.Fields("PICDIR6").Value)
            ElseIf NETORSIN = "NET7" Then
                PictDir = Trim(Rs.Fields("PICDIR7").Value)
            ElseIf NETORSIN = "NET8" Then
                PictDir = Trim(Rs.Fields("PICDIR8").Value)
            ElseIf NETORSIN = "NET9" Then
                PictDir = Trim(Rs.Fields("PICDIR9").Value)
            ElseIf NETORSIN = "NET10" Then
                PictDir = Trim(Rs.Fields("PICDIR10").Value)
            Else
                ' On the RTD and SBD path DistDir already ends in "\". For example, RTD "C:\X"
                ' with SBD "Y" gives "C:\X\Y\PICTURE\".
                PictDir = DistDir & "PICTURE\"
            End If
        End With
        Finally
        ' The recordset is closed before the connection, and both globals are cleared so the next
        ' call starts with fresh objects.
        If (Rs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
            ' Rs.State is tested as a bit flag because Rs may never have opened, for example when
            ' Rs.Open failed. Close on a closed recordset would raise a new error from inside
            ' Finally, and that error would replace the original one.
            Rs.Close()
        End If
        ' Conn is closed without a state test. Reaching this Finally means the Open before the Try
        ' succeeded.
        Conn.Close()
        Rs = Nothing
        Conn = Nothing
        End Try
    End Sub

End Module
