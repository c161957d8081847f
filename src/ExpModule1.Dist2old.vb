' Loads the installation settings kept in one row of the DISTLIST table of the password-protected
' DISTSIN.MDB and spreads them over many module-level variables of ExpModule1. Dist2old opens a
' connection and a client-side recordset, derives NeedReg from OS, writes defaults into blank
' fields and VERATTR, and saves each change with Update. It then chooses the base folder DistDir,
' the numbered DistDirN and DPTn slots, LanDir, LanStat and NETORSIN according to GoVer and
' DptChoose, which must be set before the call along with PSWD. Most folder variables are then
' built by joining DistDir with folder names from the BRD columns or with fixed subfolder names,
' numbering settings are copied, and the recordset and connection are closed and released.
Partial Module ExpModule1
    ''' <summary>
    ''' Reads the current row of DISTLIST in DISTSIN.MDB. It writes defaults back into that row,
    ''' then sets the registration flag, the installed version, the data folders for the GoVer mode
    ''' and every module path. Only the row the recordset opens on is used, since there is no move
    ''' to another record. The table must hold at least one row for the field reads to succeed.
    ''' </summary>
    Public Sub Dist2old()
        ' Conn, Rs, Mdb and SqlString are not declared in this method, so they are shared
        ' module-level state; new objects are built on each call, and both are set to Nothing at
        ' the end, so a call that finishes normally leaves no open connection behind.
        Conn = New ADODB.Connection
        ' Rs is created closed and is opened only after Conn.Open succeeds, because Rs.Open below
        ' needs an open connection to read DISTLIST.
        Rs = New ADODB.Recordset
        ' The trailing semicolon ends the Data Source part, because the password keyword is
        ' appended straight after it. Without it the two settings merge into one.
        Mdb = "C:\TOPEXP\DISTSIN.MDB;"
        ' Jet OLEDB 4.0 has no 64-bit provider, so the process must run as 32-bit for this open to
        ' work.
        Conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' CursorLocation has to be set before Rs.Open to apply to this recordset; with adUseClient
        ' the rows are held by the client cursor engine, and each Update below sends the current
        ' row's changes back to DISTSIN.MDB.
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' SqlString is shared state, so after this call it holds the table name DISTLIST, not an
        ' SQL statement, for any code that reads it next.
        SqlString = "DISTLIST"
        ' adCmdTableDirect makes SqlString a table name rather than SQL. Keyset cursor with
        ' optimistic locking is needed because the method writes values back with Update.
        Rs.Open(SqlString, Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' NeedReg is assigned on every path through this If and only ever gets "N" or "Y", so no
        ' value from an earlier call survives; only OS is consulted, and it is read before the
        ' defaults loop below touches the row.
        If Not IsDBNull(Rs.Fields("OS")) Then
            ' Only a trimmed "N" turns registration off. Every other value, including an empty
            ' string, leaves NeedReg as "Y".
            If Trim(Rs.Fields("OS").Value) = "N" Then
                NeedReg = "N"
            Else
                NeedReg = "Y"
            End If
        Else
            NeedReg = "Y"
        End If

        ' Text columns (adVarWChar) get an empty string and every other type gets 0. Each change
        ' is saved with its own Update call.
        Dim J As Double
        ' Because NeedReg was taken from OS above, a default this loop writes into OS cannot
        ' change NeedReg on the current call; it only shows on a later call, which reads OS again
        ' from the file.
        For J = 0 To Rs.Fields.Count - 1 Step 1
            If IsDBNull(Rs.Fields(J)) Then
                ' The text test matches the single enum value adVarWChar; a column of any other
                ' type, whatever it is meant to hold, takes the numeric default 0.
                If Rs.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs.Fields(J).Value = ""
                Else
                    Rs.Fields(J).Value = 0
                End If
                Rs.Update()
            End If
        Next
        ' A blank VERATTR is stored back as "TEST" and reported in OldVer. The Update after this
        ' block runs in every case, so the default is written to the file.
        If Not IsDBNull(Rs.Fields("VERATTR")) Then
            ' Trim makes a value of only spaces count as blank too: a stored "   " is replaced by
            ' "TEST" and OldVer becomes "TEST".
            If Trim(Rs.Fields("VERATTR").Value) = "" Then
                Rs.Fields("VERATTR").Value = "TEST"
                OldVer = "TEST"
            Else
                ' OldVer takes the stored text without Trim, so a value such as "V2  " keeps its
                ' trailing spaces in OldVer even though the blank test above trimmed it.
                OldVer = Rs.Fields("VERATTR").Value
            End If
        Else
            Rs.Fields("VERATTR").Value = "TEST"
            OldVer = "TEST"
        End If
        Rs.Update()

        ' GoVer picks one of three layouts: "NET" for network folders, "NOTE" for notebook
        ' folders, and anything else for single machine.
        If GoVer = "NET" Then
            ' When the first network folder is blank, only LanStat is set. DistDir keeps its
            ' earlier value, and the module paths further down are still built from it.
            If Not IsDBNull(Rs.Fields("NTDIR1")) And Trim(Rs.Fields("NTDIR1").Value) = "" Then
                ' In network mode this is the only line that writes LanStat, so when a network
                ' folder is found LanStat keeps whatever value it held before the call.
                LanStat = "NOTSET"
            Else
                ' With no department chosen, all ten network slots are scanned in order. Each
                ' non-empty slot fills its own DistDirN and DPTn. NETORSIN ends as "NET" plus the
                ' highest filled slot. Example: slots 1, 2 and 5 filled gives "NET5". DistDir3 and
                ' DistDir4 then keep whatever they held before this call.
                If Trim(DptChoose) = "" Then
                    ' This test is reached only after the outer If has ruled out an NTDIR1 that
                    ' trims to empty; it compares the untrimmed value with "" and picks between
                    ' the stored folder and the RTD\SBD\ fallback below.
                    If Not IsDBNull(Rs.Fields("NTDIR1")) And Rs.Fields("NTDIR1").Value <> "" Then
                        ' DistDir always comes from slot 1 on this path, so every module folder
                        ' built below sits under the first network folder, whatever NETORSIN says.
                        DistDir = Rs.Fields("NTDIR1").Value
                        DistDir = Trim(DistDir)
                        ' DistDir1 holds the same trimmed slot 1 folder as DistDir on this path,
                        ' so the two are equal when the method returns.
                        DistDir1 = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT1")) Then
                            DPT1 = ""
                        Else
                            ' Department names are copied as stored, without Trim, unlike the
                            ' folder values next to them; the same holds for every DPTn, DPT,
                            ' NovPt and NovM assignment in this method.
                            DPT1 = Rs.Fields("NTDPT1").Value
                        End If
                        ' The tests for slots 2 to 10 are nested inside this slot 1 test, so none
                        ' of them runs when the method takes the RTD\SBD\ fallback; each of them
                        ' is independent, so an empty slot does not stop later slots from being
                        ' read.
                        NETORSIN = "NET1"
                        ' These slot tests compare the raw value with "" and do not Trim first, so
                        ' a slot holding only spaces counts as filled: DistDir2 then becomes an
                        ' empty string after the Trim below, and NETORSIN still moves to "NET2".
                        If Not IsDBNull(Rs.Fields("NTDIR2")) And Rs.Fields("NTDIR2").Value <> "" Then
                            DistDir2 = Rs.Fields("NTDIR2").Value
                            DistDir2 = Trim(DistDir2)
                            If IsDBNull(Rs.Fields("NTDPT2")) Then
                                DPT2 = ""
                            Else
                                DPT2 = Rs.Fields("NTDPT2").Value
                            End If
                            NETORSIN = "NET2"
                        End If
                        ' Slots 3 to 10 repeat the slot 2 pattern with only the column names, the
                        ' DistDirN and DPTn targets and the NETORSIN suffix changed; keeping them
                        ' alike is what keeps NETORSIN tied to the highest filled slot.
                        If Not IsDBNull(Rs.Fields("NTDIR3")) And Rs.Fields("NTDIR3").Value <> "" Then
                            DistDir3 = Rs.Fields("NTDIR3").Value
                            DistDir3 = Trim(DistDir3)
                            If IsDBNull(Rs.Fields("NTDPT3")) Then
                                DPT3 = ""
                            Else
                                DPT3 = Rs.Fields("NTDPT3").Value
                            End If
                            NETORSIN = "NET3"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR4")) And Rs.Fields("NTDIR4").Value <> "" Then
                            DistDir4 = Rs.Fields("NTDIR4").Value
                            DistDir4 = Trim(DistDir4)
                            If IsDBNull(Rs.Fields("NTDPT4")) Then
                                DPT4 = ""
                            Else
                                DPT4 = Rs.Fields("NTDPT4").Value
                            End If
                            NETORSIN = "NET4"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR5")) And Rs.Fields("NTDIR5").Value <> "" Then
                            DistDir5 = Rs.Fields("NTDIR5").Value
                            DistDir5 = Trim(DistDir5)
                            If IsDBNull(Rs.Fields("NTDPT5")) Then
                                DPT5 = ""
                            Else
                                DPT5 = Rs.Fields("NTDPT5").Value
                            End If
                            NETORSIN = "NET5"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR6")) And Rs.Fields("NTDIR6").Value <> "" Then
                            DistDir6 = Rs.Fields("NTDIR6").Value
                            DistDir6 = Trim(DistDir6)
                            If IsDBNull(Rs.Fields("NTDPT6")) Then
                                DPT6 = ""
                            Else
                                DPT6 = Rs.Fields("NTDPT6").Value
                            End If
                            NETORSIN = "NET6"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR7")) And Rs.Fields("NTDIR7").Value <> "" Then
                            DistDir7 = Rs.Fields("NTDIR7").Value
                            DistDir7 = Trim(DistDir7)
                            If IsDBNull(Rs.Fields("NTDPT7")) Then
                                DPT7 = ""
                            Else
                                DPT7 = Rs.Fields("NTDPT7").Value
                            End If
                            NETORSIN = "NET7"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR8")) And Rs.Fields("NTDIR8").Value <> "" Then
                            DistDir8 = Rs.Fields("NTDIR8").Value
                            DistDir8 = Trim(DistDir8)
                            If IsDBNull(Rs.Fields("NTDPT8")) Then
                                DPT8 = ""
                            Else
                                DPT8 = Rs.Fields("NTDPT8").Value
                            End If
                            NETORSIN = "NET8"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR9")) And Rs.Fields("NTDIR9").Value <> "" Then
                            DistDir9 = Rs.Fields("NTDIR9").Value
                            DistDir9 = Trim(DistDir9)
                            If IsDBNull(Rs.Fields("NTDPT9")) Then
                                DPT9 = ""
                            Else
                                DPT9 = Rs.Fields("NTDPT9").Value
                            End If
                            NETORSIN = "NET9"
                        End If
                        If Not IsDBNull(Rs.Fields("NTDIR10")) And Rs.Fields("NTDIR10").Value <> "" Then
                            DistDir10 = Rs.Fields("NTDIR10").Value
                            DistDir10 = Trim(DistDir10)
                            If IsDBNull(Rs.Fields("NTDPT10")) Then
                                DPT10 = ""
                            Else
                                DPT10 = Rs.Fields("NTDPT10").Value
                            End If
                            NETORSIN = "NET10"
                        End If

                    Else
                        ' Fallback to the single-machine folder RTD\SBD\. Example: RTD "C:\TOPEXP"
                        ' and SBD "DATA" give "C:\TOPEXP\DATA\". Trim strips only the outer ends
                        ' of the joined string, so spaces stored at the end of RTD stay inside the
                        ' path.
                        DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                        DistDir = Trim(DistDir)
                        ' NETORSIN "SIN" marks this fallback even though GoVer is "NET", and
                        ' LanStat is left as it was, so after this path the two values need not
                        ' agree about the mode.
                        NETORSIN = "SIN"
                    End If
                    ' The five NOVDIR slots are read whenever no department is chosen. A slot left
                    ' empty keeps the earlier NovDir, NovPt and NovM values rather than clearing
                    ' them.
                    If Not IsDBNull(Rs.Fields("NOVDIR1")) And Rs.Fields("NOVDIR1").Value <> "" Then
                        NovDir1 = Rs.Fields("NOVDIR1").Value
                        NovDir1 = Trim(NovDir1)
                        If IsDBNull(Rs.Fields("NOVDPT1")) Then
                            NovPt1 = ""
                        Else
                            NovPt1 = Rs.Fields("NOVDPT1").Value
                        End If
                        If IsDBNull(Rs.Fields("NOVMK1")) Then
                            NovM1 = ""
                        Else
                            NovM1 = Rs.Fields("NOVMK1").Value
                        End If
                    End If
                    ' Each NOV slot is tested on its own, so an empty NOVDIR2 does not stop
                    ' NOVDIR3 to NOVDIR5 from being read; no variable records how many NOV slots
                    ' were filled.
                    If Not IsDBNull(Rs.Fields("NOVDIR2")) And Rs.Fields("NOVDIR2").Value <> "" Then
                        NovDir2 = Rs.Fields("NOVDIR2").Value
                        NovDir2 = Trim(NovDir2)
                        If IsDBNull(Rs.Fields("NOVDPT2")) Then
                            NovPt2 = ""
                        Else
                            NovPt2 = Rs.Fields("NOVDPT2").Value
                        End If
                        If IsDBNull(Rs.Fields("NOVMK2")) Then
                            NovM2 = ""
                        Else
                            NovM2 = Rs.Fields("NOVMK2").Value
                        End If
                    End If
                    If Not IsDBNull(Rs.Fields("NOVDIR3")) And Rs.Fields("NOVDIR3").Value <> "" Then
                        NovDir3 = Rs.Fields("NOVDIR3").Value
                        NovDir3 = Trim(NovDir3)
                        If IsDBNull(Rs.Fields("NOVDPT3")) Then
                            NovPt3 = ""
                        Else
                            NovPt3 = Rs.Fields("NOVDPT3").Value
                        End If
                        If IsDBNull(Rs.Fields("NOVMK3")) Then
                            NovM3 = ""
                        Else
                            NovM3 = Rs.Fields("NOVMK3").Value
                        End If
                    End If
                    If Not IsDBNull(Rs.Fields("NOVDIR4")) And Rs.Fields("NOVDIR4").Value <> "" Then
                        NovDir4 = Rs.Fields("NOVDIR4").Value
                        NovDir4 = Trim(NovDir4)
                        If IsDBNull(Rs.Fields("NOVDPT4")) Then
                            NovPt4 = ""
                        Else
                            NovPt4 = Rs.Fields("NOVDPT4").Value
                        End If
                        If IsDBNull(Rs.Fields("NOVMK4")) Then
                            NovM4 = ""
                        Else
                            NovM4 = Rs.Fields("NOVMK4").Value
                        End If
                    End If
                    If Not IsDBNull(Rs.Fields("NOVDIR5")) And Rs.Fields("NOVDIR5").Value <> "" Then
                        NovDir5 = Rs.Fields("NOVDIR5").Value
                        NovDir5 = Trim(NovDir5)
                        If IsDBNull(Rs.Fields("NOVDPT5")) Then
                            NovPt5 = ""
                        Else
                            NovPt5 = Rs.Fields("NOVDPT5").Value
                        End If
                        If IsDBNull(Rs.Fields("NOVMK5")) Then
                            NovM5 = ""
                        Else
                            NovM5 = Rs.Fields("NOVMK5").Value
                        End If
                    End If

                Else
                    ' A chosen department copies only that slot into DistDir and DPT. DistDir1 to
                    ' DistDir10, NETORSIN and the NOVDIR slots are not touched on this path. The
                    ' match is on the exact strings "1" to "10", so any other value, such as "01",
                    ' leaves DistDir as it was.
                    If DptChoose = "1" Then
                        ' These are separate Ifs, not ElseIf, but the strings "1" to "10" are
                        ' distinct, so at most one block runs; the chosen column is read without a
                        ' blank test, so a chosen slot holding "" gives DistDir an empty string
                        ' after Trim.
                        DistDir = Rs.Fields("NTDIR1").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT1")) Then
                            DPT = ""
                        Else
                            ' Only DPT is written for a chosen department; the numbered DPT1 to
                            ' DPT10 keep the values they held before this call.
                            DPT = Rs.Fields("NTDPT1").Value
                        End If
                    End If
                    If DptChoose = "2" Then
                        DistDir = Rs.Fields("NTDIR2").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT2")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT2").Value
                        End If
                    End If
                    If DptChoose = "3" Then
                        DistDir = Rs.Fields("NTDIR3").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT3")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT3").Value
                        End If
                    End If
                    If DptChoose = "4" Then
                        DistDir = Rs.Fields("NTDIR4").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT4")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT4").Value
                        End If
                    End If
                    If DptChoose = "5" Then
                        DistDir = Rs.Fields("NTDIR5").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT5")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT5").Value
                        End If
                    End If
                    If DptChoose = "6" Then
                        DistDir = Rs.Fields("NTDIR6").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT6")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT6").Value
                        End If
                    End If
                    If DptChoose = "7" Then
                        DistDir = Rs.Fields("NTDIR7").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT7")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT7").Value
                        End If
                    End If
                    If DptChoose = "8" Then
                        DistDir = Rs.Fields("NTDIR8").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT8")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT8").Value
                        End If
                    End If
                    If DptChoose = "9" Then
                        DistDir = Rs.Fields("NTDIR9").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT9")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT9").Value
                        End If
                    End If
                    ' String equality is exact, so "10" matches only this block and never the "1"
                    ' block above; a value like " 3" with a leading space passes the Trim test
                    ' above but matches none of these blocks, since DptChoose itself is not
                    ' trimmed.
                    If DptChoose = "10" Then
                        DistDir = Rs.Fields("NTDIR10").Value
                        DistDir = Trim(DistDir)
                        If IsDBNull(Rs.Fields("NTDPT10")) Then
                            DPT = ""
                        Else
                            DPT = Rs.Fields("NTDPT10").Value
                        End If
                    End If
                End If
            End If
        Else
            ' Notebook mode follows the network layout but reads the NOTDIRn and NOTDPTn columns.
            ' Here a blank or null first slot sets LanStat to "NOTSET".
            If GoVer = "NOTE" Then
                ' As in network mode, this is the only place the notebook branch writes LanStat;
                ' when a notebook folder is found, LanStat keeps its earlier value.
                If IsDBNull(Rs.Fields("NOTDIR1")) Or Trim(Rs.Fields("NOTDIR1").Value) = "" Then
                    LanStat = "NOTSET"
                Else
                    ' A Nothing, empty or all-space DptChoose all count as no department chosen.
                    If DptChoose = Nothing Or Trim(DptChoose) = "" Then
                        If Not IsDBNull(Rs.Fields("NOTDIR1")) And Rs.Fields("NOTDIR1").Value <> "" Then
                            ' DistDir comes from notebook slot 1 on this path, so the module
                            ' folders built at the end sit under the first notebook folder, while
                            ' LanDir ends at the network folder of the highest filled slot.
                            DistDir = Rs.Fields("NOTDIR1").Value
                            ' LanDir takes the network folder of the same slot number. After the
                            ' scan it holds the NTDIR of the highest filled notebook slot.
                            ' Example: notebook slots 1 and 3 filled gives LanDir = NTDIR3.
                            LanDir = Rs.Fields("NTDIR1").Value
                            ' DistDir is trimmed after LanDir was copied, and LanDir is never
                            ' trimmed anywhere in this method, so spaces stored in NTDIRn stay in
                            ' LanDir while the notebook folder loses them.
                            DistDir = Trim(DistDir)
                            DistDir1 = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT1")) Then
                                DPT1 = ""
                            Else
                                DPT1 = Rs.Fields("NOTDPT1").Value
                            End If
                            ' Notebook mode sets the same "NETn" values as network mode, so
                            ' NETORSIN alone does not tell the two modes apart; GoVer does.
                            NETORSIN = "NET1"
                            If Not IsDBNull(Rs.Fields("NOTDIR2")) And Rs.Fields("NOTDIR2").Value <> "" Then
                                DistDir2 = Rs.Fields("NOTDIR2").Value
                                ' LanDir is overwritten whenever the notebook slot is filled,
                                ' whatever the matching NTDIRn holds, so a filled NOTDIR2 with an
                                ' NTDIR2 of "" leaves LanDir empty even when NTDIR1 was filled.
                                LanDir = Rs.Fields("NTDIR2").Value
                                DistDir2 = Trim(DistDir2)
                                If IsDBNull(Rs.Fields("NOTDPT2")) Then
                                    DPT2 = ""
                                Else
                                    DPT2 = Rs.Fields("NOTDPT2").Value
                                End If
                                NETORSIN = "NET2"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR3")) And Rs.Fields("NOTDIR3").Value <> "" Then
                                DistDir3 = Rs.Fields("NOTDIR3").Value
                                LanDir = Rs.Fields("NTDIR3").Value
                                DistDir3 = Trim(DistDir3)
                                If IsDBNull(Rs.Fields("NOTDPT3")) Then
                                    DPT3 = ""
                                Else
                                    DPT3 = Rs.Fields("NOTDPT3").Value
                                End If
                                NETORSIN = "NET3"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR4")) And Rs.Fields("NOTDIR4").Value <> "" Then
                                DistDir4 = Rs.Fields("NOTDIR4").Value
                                LanDir = Rs.Fields("NTDIR4").Value
                                DistDir4 = Trim(DistDir4)
                                If IsDBNull(Rs.Fields("NOTDPT4")) Then
                                    DPT4 = ""
                                Else
                                    DPT4 = Rs.Fields("NOTDPT4").Value
                                End If
                                NETORSIN = "NET4"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR5")) And Rs.Fields("NOTDIR5").Value <> "" Then
                                DistDir5 = Rs.Fields("NOTDIR5").Value
                                LanDir = Rs.Fields("NTDIR5").Value
                                DistDir5 = Trim(DistDir5)
                                If IsDBNull(Rs.Fields("NOTDPT5")) Then
                                    DPT5 = ""
                                Else
                                    DPT5 = Rs.Fields("NOTDPT5").Value
                                End If
                                NETORSIN = "NET5"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR6")) And Rs.Fields("NOTDIR6").Value <> "" Then
                                DistDir6 = Rs.Fields("NOTDIR6").Value
                                LanDir = Rs.Fields("NTDIR6").Value
                                DistDir6 = Trim(DistDir6)
                                If IsDBNull(Rs.Fields("NOTDPT6")) Then
                                    DPT6 = ""
                                Else
                                    DPT6 = Rs.Fields("NOTDPT6").Value
                                End If
                                NETORSIN = "NET6"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR7")) And Rs.Fields("NOTDIR7").Value <> "" Then
                                DistDir7 = Rs.Fields("NOTDIR7").Value
                                LanDir = Rs.Fields("NTDIR7").Value
                                DistDir7 = Trim(DistDir7)
                                If IsDBNull(Rs.Fields("NOTDPT7")) Then
                                    DPT7 = ""
                                Else
                                    DPT7 = Rs.Fields("NOTDPT7").Value
                                End If
                                NETORSIN = "NET7"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR8")) And Rs.Fields("NOTDIR8").Value <> "" Then
                                DistDir8 = Rs.Fields("NOTDIR8").Value
                                LanDir = Rs.Fields("NTDIR8").Value
                                DistDir8 = Trim(DistDir8)
                                If IsDBNull(Rs.Fields("NOTDPT8")) Then
                                    DPT8 = ""
                                Else
                                    DPT8 = Rs.Fields("NOTDPT8").Value
                                End If
                                NETORSIN = "NET8"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR9")) And Rs.Fields("NOTDIR9").Value <> "" Then
                                DistDir9 = Rs.Fields("NOTDIR9").Value
                                LanDir = Rs.Fields("NTDIR9").Value
                                DistDir9 = Trim(DistDir9)
                                If IsDBNull(Rs.Fields("NOTDPT9")) Then
                                    DPT9 = ""
                                Else
                                    DPT9 = Rs.Fields("NOTDPT9").Value
                                End If
                                NETORSIN = "NET9"
                            End If
                            If Not IsDBNull(Rs.Fields("NOTDIR10")) And Rs.Fields("NOTDIR10").Value <> "" Then
                                DistDir10 = Rs.Fields("NOTDIR10").Value
                                LanDir = Rs.Fields("NTDIR10").Value
                                DistDir10 = Trim(DistDir10)
                                If IsDBNull(Rs.Fields("NOTDPT10")) Then
                                    DPT10 = ""
                                Else
                                    DPT10 = Rs.Fields("NOTDPT10").Value
                                End If
                                NETORSIN = "NET10"
                            End If
                        Else
                            ' Same RTD\SBD\ fallback as the network branch, marked "SIN".
                            DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                            DistDir = Trim(DistDir)
                            ' LanDir is not written on this fallback path, so it keeps the value
                            ' it had before the call.
                            NETORSIN = "SIN"
                        End If
                        ' The same NOV reading block appears in the network, notebook and
                        ' single-machine branches; a change to one copy needs the same change in
                        ' the other two to keep the modes alike.
                        If Not IsDBNull(Rs.Fields("NOVDIR1")) And Rs.Fields("NOVDIR1").Value <> "" Then
                            NovDir1 = Rs.Fields("NOVDIR1").Value
                            NovDir1 = Trim(NovDir1)
                            If IsDBNull(Rs.Fields("NOVDPT1")) Then
                                NovPt1 = ""
                            Else
                                NovPt1 = Rs.Fields("NOVDPT1").Value
                            End If
                            If IsDBNull(Rs.Fields("NOVMK1")) Then
                                NovM1 = ""
                            Else
                                NovM1 = Rs.Fields("NOVMK1").Value
                            End If
                        End If
                        If Not IsDBNull(Rs.Fields("NOVDIR2")) And Rs.Fields("NOVDIR2").Value <> "" Then
                            NovDir2 = Rs.Fields("NOVDIR2").Value
                            NovDir2 = Trim(NovDir2)
                            If IsDBNull(Rs.Fields("NOVDPT2")) Then
                                NovPt2 = ""
                            Else
                                NovPt2 = Rs.Fields("NOVDPT2").Value
                            End If
                            If IsDBNull(Rs.Fields("NOVMK2")) Then
                                NovM2 = ""
                            Else
                                NovM2 = Rs.Fields("NOVMK2").Value
                            End If
                        End If
                        If Not IsDBNull(Rs.Fields("NOVDIR3")) And Rs.Fields("NOVDIR3").Value <> "" Then
                            NovDir3 = Rs.Fields("NOVDIR3").Value
                            NovDir3 = Trim(NovDir3)
                            If IsDBNull(Rs.Fields("NOVDPT3")) Then
                                NovPt3 = ""
                            Else
                                NovPt3 = Rs.Fields("NOVDPT3").Value
                            End If
                            If IsDBNull(Rs.Fields("NOVMK3")) Then
                                NovM3 = ""
                            Else
                                NovM3 = Rs.Fields("NOVMK3").Value
                            End If
                        End If
                        If Not IsDBNull(Rs.Fields("NOVDIR4")) And Rs.Fields("NOVDIR4").Value <> "" Then
                            NovDir4 = Rs.Fields("NOVDIR4").Value
                            NovDir4 = Trim(NovDir4)
                            If IsDBNull(Rs.Fields("NOVDPT4")) Then
                                NovPt4 = ""
                            Else
                                NovPt4 = Rs.Fields("NOVDPT4").Value
                            End If
                            If IsDBNull(Rs.Fields("NOVMK4")) Then
                                NovM4 = ""
                            Else
                                NovM4 = Rs.Fields("NOVMK4").Value
                            End If
                        End If
                        If Not IsDBNull(Rs.Fields("NOVDIR5")) And Rs.Fields("NOVDIR5").Value <> "" Then
                            NovDir5 = Rs.Fields("NOVDIR5").Value
                            NovDir5 = Trim(NovDir5)
                            If IsDBNull(Rs.Fields("NOVDPT5")) Then
                                NovPt5 = ""
                            Else
                                NovPt5 = Rs.Fields("NOVDPT5").Value
                            End If
                            If IsDBNull(Rs.Fields("NOVMK5")) Then
                                NovM5 = ""
                            Else
                                NovM5 = Rs.Fields("NOVMK5").Value
                            End If
                        End If
                    Else
                        ' Each choice also sets LanDir to the network folder of the same number,
                        ' so the notebook and network folders stay paired by slot.
                        If DptChoose = "1" Then
                            ' A chosen notebook department writes only DistDir, LanDir and DPT;
                            ' DistDir1 to DistDir10, DPT1 to DPT10, NETORSIN and the NOV slots
                            ' keep their earlier values, as in the network branch.
                            DistDir = Rs.Fields("NOTDIR1").Value
                            LanDir = Rs.Fields("NTDIR1").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT1")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT1").Value
                            End If
                        End If
                        If DptChoose = "2" Then
                            DistDir = Rs.Fields("NOTDIR2").Value
                            LanDir = Rs.Fields("NTDIR2").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT2")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT2").Value
                            End If
                        End If
                        If DptChoose = "3" Then
                            DistDir = Rs.Fields("NOTDIR3").Value
                            LanDir = Rs.Fields("NTDIR3").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT3")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT3").Value
                            End If
                        End If
                        If DptChoose = "4" Then
                            DistDir = Rs.Fields("NOTDIR4").Value
                            LanDir = Rs.Fields("NTDIR4").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT4")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT4").Value
                            End If
                        End If
                        If DptChoose = "5" Then
                            DistDir = Rs.Fields("NOTDIR5").Value
                            LanDir = Rs.Fields("NTDIR5").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT5")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT5").Value
                            End If
                        End If
                        If DptChoose = "6" Then
                            DistDir = Rs.Fields("NOTDIR6").Value
                            LanDir = Rs.Fields("NTDIR6").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT6")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT6").Value
                            End If
                        End If
                        If DptChoose = "7" Then
                            DistDir = Rs.Fields("NOTDIR7").Value
                            LanDir = Rs.Fields("NTDIR7").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT7")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT7").Value
                            End If
                        End If
                        If DptChoose = "8" Then
                            DistDir = Rs.Fields("NOTDIR8").Value
                            LanDir = Rs.Fields("NTDIR8").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT8")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT8").Value
                            End If
                        End If
                        If DptChoose = "9" Then
                            DistDir = Rs.Fields("NOTDIR9").Value
                            LanDir = Rs.Fields("NTDIR9").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT9")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT9").Value
                            End If
                        End If
                        If DptChoose = "10" Then
                            DistDir = Rs.Fields("NOTDIR10").Value
                            LanDir = Rs.Fields("NTDIR10").Value
                            DistDir = Trim(DistDir)
                            If IsDBNull(Rs.Fields("NOTDPT10")) Then
                                DPT = ""
                            Else
                                DPT = Rs.Fields("NOTDPT10").Value
                            End If
                        End If
                    End If
                End If
            Else
                ' In single-machine mode, DptChoose is cleared and LanStat becomes "SIN". Unlike
                ' the network branch, all ten DistDirN values are always assigned here. Each empty
                ' NTDIRn falls back to DistDir with an empty DPTn. Example: only NTDIR1 filled
                ' means DistDir2 to DistDir10 all equal RTD\SBD\.
                DistDir = Rs.Fields("RTD").Value + "\" + Rs.Fields("SBD").Value + "\"
                ' DistDir must be set before the slot tests below, because each empty NTDIRn slot
                ' copies it as its DistDirN fallback.
                DistDir = Trim(DistDir)
                NETORSIN = "SIN"
                ' Only single-machine mode clears DptChoose, so a later call in network or
                ' notebook mode starts with no department chosen unless other code sets it again.
                DptChoose = ""
                ' This is the only branch that gives LanStat a value other than "NOTSET", and it
                ' does so on every single-machine call.
                LanStat = "SIN"
                If Not IsDBNull(Rs.Fields("NTDIR1")) And Rs.Fields("NTDIR1").Value <> "" Then
                    DistDir1 = Rs.Fields("NTDIR1").Value
                    DistDir1 = Trim(DistDir1)
                    If IsDBNull(Rs.Fields("NTDPT1")) Then
                        DPT1 = ""
                    Else
                        DPT1 = Rs.Fields("NTDPT1").Value
                    End If
                Else
                    ' Every slot test here has an Else that sets both DistDirN and DPTn, so
                    ' department names left from an earlier call are cleared for each empty slot;
                    ' DistDir was trimmed above, so the copy needs no Trim.
                    DistDir1 = DistDir
                    DPT1 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR2")) And Rs.Fields("NTDIR2").Value <> "" Then
                    DistDir2 = Rs.Fields("NTDIR2").Value
                    DistDir2 = Trim(DistDir2)
                    If IsDBNull(Rs.Fields("NTDPT2")) Then
                        DPT2 = ""
                    Else
                        DPT2 = Rs.Fields("NTDPT2").Value
                    End If
                Else
                    DistDir2 = DistDir
                    DPT2 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR3")) And Rs.Fields("NTDIR3").Value <> "" Then
                    DistDir3 = Rs.Fields("NTDIR3").Value
                    DistDir3 = Trim(DistDir3)
                    If IsDBNull(Rs.Fields("NTDPT3")) Then
                        DPT3 = ""
                    Else
                        DPT3 = Rs.Fields("NTDPT3").Value
                    End If
                Else
                    DistDir3 = DistDir
                    DPT3 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR4")) And Rs.Fields("NTDIR4").Value <> "" Then
                    DistDir4 = Rs.Fields("NTDIR4").Value
                    DistDir4 = Trim(DistDir4)
                    If IsDBNull(Rs.Fields("NTDPT4")) Then
                        DPT4 = ""
                    Else
                        DPT4 = Rs.Fields("NTDPT4").Value
                    End If
                Else
                    DistDir4 = DistDir
                    DPT4 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR5")) And Rs.Fields("NTDIR5").Value <> "" Then
                    DistDir5 = Rs.Fields("NTDIR5").Value
                    DistDir5 = Trim(DistDir5)
                    If IsDBNull(Rs.Fields("NTDPT5")) Then
                        DPT5 = ""
                    Else
                        DPT5 = Rs.Fields("NTDPT5").Value
                    End If
                Else
                    DistDir5 = DistDir
                    DPT5 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR6")) And Rs.Fields("NTDIR6").Value <> "" Then
                    DistDir6 = Rs.Fields("NTDIR6").Value
                    DistDir6 = Trim(DistDir6)
                    If IsDBNull(Rs.Fields("NTDPT6")) Then
                        DPT6 = ""
                    Else
                        DPT6 = Rs.Fields("NTDPT6").Value
                    End If
                Else
                    DistDir6 = DistDir
                    DPT6 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR7")) And Rs.Fields("NTDIR7").Value <> "" Then
                    DistDir7 = Rs.Fields("NTDIR7").Value
                    DistDir7 = Trim(DistDir7)
                    If IsDBNull(Rs.Fields("NTDPT7")) Then
                        DPT7 = ""
                    Else
                        DPT7 = Rs.Fields("NTDPT7").Value
                    End If
                Else
                    DistDir7 = DistDir
                    DPT7 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR8")) And Rs.Fields("NTDIR8").Value <> "" Then
                    DistDir8 = Rs.Fields("NTDIR8").Value
                    DistDir8 = Trim(DistDir8)
                    If IsDBNull(Rs.Fields("NTDPT8")) Then
                        DPT8 = ""
                    Else
                        DPT8 = Rs.Fields("NTDPT8").Value
                    End If
                Else
                    DistDir8 = DistDir
                    DPT8 = ""
                End If

                ' NETORSIN stays "SIN" however many slots are filled, because none of these blocks
                ' writes it; in this mode the NTDIRn slots only feed DistDir1 to DistDir10 and
                ' DPT1 to DPT10.
                If Not IsDBNull(Rs.Fields("NTDIR9")) And Rs.Fields("NTDIR9").Value <> "" Then
                    DistDir9 = Rs.Fields("NTDIR9").Value
                    DistDir9 = Trim(DistDir9)
                    If IsDBNull(Rs.Fields("NTDPT9")) Then
                        DPT9 = ""
                    Else
                        DPT9 = Rs.Fields("NTDPT9").Value
                    End If
                Else
                    DistDir9 = DistDir
                    DPT9 = ""
                End If
                If Not IsDBNull(Rs.Fields("NTDIR10")) And Rs.Fields("NTDIR10").Value <> "" Then
                    DistDir10 = Rs.Fields("NTDIR10").Value
                    DistDir10 = Trim(DistDir10)
                    If IsDBNull(Rs.Fields("NTDPT10")) Then
                        DPT10 = ""
                    Else
                        DPT10 = Rs.Fields("NTDPT10").Value
                    End If
                Else
                    DistDir10 = DistDir
                    DPT10 = ""
                End If
                ' The NOVDIR slots are loaded here too, with the same rule: an empty slot leaves
                ' its earlier values in place.
                If Not IsDBNull(Rs.Fields("NOVDIR1")) And Rs.Fields("NOVDIR1").Value <> "" Then
                    NovDir1 = Rs.Fields("NOVDIR1").Value
                    NovDir1 = Trim(NovDir1)
                    If IsDBNull(Rs.Fields("NOVDPT1")) Then
                        NovPt1 = ""
                    Else
                        NovPt1 = Rs.Fields("NOVDPT1").Value
                    End If
                    If IsDBNull(Rs.Fields("NOVMK1")) Then
                        NovM1 = ""
                    Else
                        NovM1 = Rs.Fields("NOVMK1").Value
                    End If
                End If
                If Not IsDBNull(Rs.Fields("NOVDIR2")) And Rs.Fields("NOVDIR2").Value <> "" Then
                    NovDir2 = Rs.Fields("NOVDIR2").Value
                    NovDir2 = Trim(NovDir2)
                    If IsDBNull(Rs.Fields("NOVDPT2")) Then
                        NovPt2 = ""
                    Else
                        NovPt2 = Rs.Fields("NOVDPT2").Value
                    End If
                    If IsDBNull(Rs.Fields("NOVMK2")) Then
                        NovM2 = ""
                    Else
                        NovM2 = Rs.Fields("NOVMK2").Value
                    End If
                End If
                If Not IsDBNull(Rs.Fields("NOVDIR3")) And Rs.Fields("NOVDIR3").Value <> "" Then
                    NovDir3 = Rs.Fields("NOVDIR3").Value
                    NovDir3 = Trim(NovDir3)
                    If IsDBNull(Rs.Fields("NOVDPT3")) Then
                        NovPt3 = ""
                    Else
                        NovPt3 = Rs.Fields("NOVDPT3").Value
                    End If
                    If IsDBNull(Rs.Fields("NOVMK3")) Then
                        NovM3 = ""
                    Else
                        NovM3 = Rs.Fields("NOVMK3").Value
                    End If
                End If
                If Not IsDBNull(Rs.Fields("NOVDIR4")) And Rs.Fields("NOVDIR4").Value <> "" Then
                    NovDir4 = Rs.Fields("NOVDIR4").Value
                    NovDir4 = Trim(NovDir4)
                    If IsDBNull(Rs.Fields("NOVDPT4")) Then
                        NovPt4 = ""
                    Else
                        NovPt4 = Rs.Fields("NOVDPT4").Value
                    End If
                    If IsDBNull(Rs.Fields("NOVMK4")) Then
                        NovM4 = ""
                    Else
                        NovM4 = Rs.Fields("NOVMK4").Value
                    End If
                End If
                If Not IsDBNull(Rs.Fields("NOVDIR5")) And Rs.Fields("NOVDIR5").Value <> "" Then
                    NovDir5 = Rs.Fields("NOVDIR5").Value
                    NovDir5 = Trim(NovDir5)
                    If IsDBNull(Rs.Fields("NOVDPT5")) Then
                        NovPt5 = ""
                    Else
                        NovPt5 = Rs.Fields("NOVDPT5").Value
                    End If
                    If IsDBNull(Rs.Fields("NOVMK5")) Then
                        NovM5 = ""
                    Else
                        NovM5 = Rs.Fields("NOVMK5").Value
                    End If
                End If
            End If
        End If


        ' Every module path is DistDir plus a subfolder plus a backslash. So DistDir must end in a
        ' backslash. The RTD\SBD\ form adds one. NTDIR and NOTDIR values are used as stored, so
        ' they need their own trailing backslash or the names run together. Example: DistDir
        ' "X:\EXP\" with BRD2 "OPERATE" gives "X:\EXP\OPERATE\".
        PircdDir = DistDir + Rs.Fields("BRD2").Value + "\"
        ' Every single-level BRD2 path on these lines, and LclCsDir and LclOdrDir below, gets the
        ' identical string when assigned; they are separate variables, and only AlldtaDir is
        ' changed again later in the method.
        PiDir = DistDir + Rs.Fields("BRD2").Value + "\"
        QtrcdDir = DistDir + Rs.Fields("BRD2").Value + "\"
        QtDir = DistDir + Rs.Fields("BRD2").Value + "\"
        AlldtaDir = DistDir + Rs.Fields("BRD2").Value + "\"
        CstmDir = DistDir + Rs.Fields("BRD2").Value + "\"
        CntyDir = DistDir + Rs.Fields("BRD2").Value + "\"
        FctyDir = DistDir + Rs.Fields("BRD2").Value + "\"
        ' FaAcntDir, OdrAcntDir and TemAcntDir share the BRD1 folder, as do AcntDir and
        ' LclAcOdrDir further down.
        FaAcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
        OdrAcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
        TemAcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
        OperDir = DistDir + Rs.Fields("BRD2").Value + "\"
        PkDir = DistDir + Rs.Fields("BRD3").Value + "\"
        StkDir = DistDir + Rs.Fields("BRD4").Value + "\"
        ' PICTURE and the STAFF folders use fixed names, not table columns, so they stay the same
        ' whatever the BRD columns hold.
        PictDir = DistDir + "PICTURE\"
        AcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
        StaffDir = DistDir + "STAFF\"
        LaborDir = DistDir + "STAFF\LABOR\"
        SalaryDir = DistDir + "STAFF\SALARY\"
        AttendDir = DistDir + "STAFF\ATTEnd\"
        MealDir = DistDir + "STAFF\MEAL\"
        LclCsDir = DistDir + Rs.Fields("BRD2").Value + "\"
        LclOdrDir = DistDir + Rs.Fields("BRD2").Value + "\"
        LclAcOdrDir = DistDir + Rs.Fields("BRD1").Value + "\"
        ' ProdDir takes its folder name from BRD19, while ProdDir2 and ProdTempDir use the fixed
        ' names PROD2 and PRODTEMP, so changing BRD19 moves only ProdDir.
        ProdDir = DistDir + Rs.Fields("BRD19").Value + "\"
        ProdDir2 = DistDir + "PROD2\"
        ProdTempDir = DistDir + "PRODTEMP\"

        ' No DistDir in front; this is only BRD2 with a trailing backslash, so the caller adds the
        ' base folder.
        SPiDir = Rs.Fields("BRD2").Value + "\"

        ' Two-level paths: a BRD parent folder and a BRD subfolder. Example: DistDir "X:\EXP\",
        ' BRD2 "OP" and BRD11 "PI" give "X:\EXP\OP\PI\".
        OPircdDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD11").Value + "\"
        OPIDIR = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD11").Value + "\"
        OQtrcdDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD12").Value + "\"
        OQtDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD12").Value + "\"
        OAlldtaDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD8").Value + "\"
        OCstmDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD9").Value + "\"
        OCntyDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD23").Value + "\"
        OFctyDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD10").Value + "\"
        ' OFaAcntDir pairs the BRD1 parent with BRD10, the same subfolder column that OFctyDir
        ' uses under BRD2; OOdrAcntDir below uses BRD6 instead.
        OFaAcntDir = DistDir + Rs.Fields("BRD1").Value + "\" + Rs.Fields("BRD10").Value + "\"
        OOdrAcntDir = DistDir + Rs.Fields("BRD1").Value + "\" + Rs.Fields("BRD6").Value + "\"
        ' OTemAcntDir uses the fixed subfolder TEMPFILE under BRD1 in place of a second BRD
        ' column.
        OTemAcntDir = DistDir + Rs.Fields("BRD1").Value + "\" + "TEMPFILE" + "\"
        OPKDIR = DistDir + Rs.Fields("BRD3").Value + "\" + Rs.Fields("BRD13").Value + "\"
        ' The SHIPPING paths use fixed names and do not depend on BRD3, even though PkDir is built
        ' from BRD3.
        ExpInvDir = DistDir + "SHIPPING\EXPINVO\"
        StTemInvDir = DistDir + "SHIPPING\EXPINVO\ST\"
        ExpCmbInvDir = DistDir + "SHIPPING\CMBINVO\"
        ExpCmbPkDir = DistDir + "SHIPPING\CMBPK\"
        MoreInvDir = DistDir + "SHIPPING\MOREINVO\"
        MorePkDir = DistDir + "SHIPPING\MOREPK\"
        ' DistDir and BRD2 have not changed since the first OperDir assignment, so this line
        ' stores the same value again.
        OperDir = DistDir + Rs.Fields("BRD2").Value + "\"

        ' This overwrites the value set earlier in the method with an extra BRD8 level. The later
        ' line is the one that sticks, so AlldtaDir ends equal to OAlldtaDir. Keep this order if
        ' the lines move.
        AlldtaDir = DistDir + Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD8").Value + "\"
        ' PkDir, StkDir, PictDir and AcntDir on these lines repeat earlier assignments with
        ' unchanged inputs, so their values stay the same; of the repeated names only AlldtaDir
        ' really changes.
        PkDir = DistDir + Rs.Fields("BRD3").Value + "\"
        PkMeaDir = DistDir + "SHIPPING\PKMEA\"
        PiMeaDir = DistDir + "SHIPPING\PIMEA\"
        StkDir = DistDir + Rs.Fields("BRD4").Value + "\"
        PictDir = DistDir + "PICTURE\"
        AcntDir = DistDir + Rs.Fields("BRD1").Value + "\"
        ' MrpTempDir and PrdTempDir nest inside the ProdTempDir folder, since all three start with
        ' DistDir plus PRODTEMP.
        MrpTempDir = DistDir + "PRODTEMP\MRP\"
        PrdTempDir = DistDir + "PRODTEMP\PRD\"
        ' The ACCOUNT and OPERATE names in the Lfa paths are fixed, so these paths sit inside the
        ' BRD1 and BRD2 folders only when those columns hold ACCOUNT and OPERATE.
        LfaAcntOdrDir = DistDir + "ACCOUNT\LFAODR\"
        LfaChAcntOdrDir = DistDir + "ACCOUNT\LFAODR\CH\"
        LfaTwAcntOdrDir = DistDir + "ACCOUNT\LFAODR\TW\"
        LfaAcntDir = DistDir + "ACCOUNT\LFAACNT\"
        LfaChAcntDir = DistDir + "ACCOUNT\LFAACNT\CH\"
        LfaTwAcntDir = DistDir + "ACCOUNT\LFAACNT\TW\"
        LfaOdrDir = DistDir + "OPERATE\LFAODFIL\"
        LfaChOdrDir = DistDir + "OPERATE\LFAODFIL\CH\"
        LfaTwOdrDir = DistDir + "OPERATE\LFAODFIL\TW\"

        ' NoMrpAcntDir is LfaAcntDir with NOMRP\ added, so it sits inside that folder.
        NoMrpAcntDir = DistDir + "ACCOUNT\LFAACNT\NOMRP\"

        ' MStkDir is built exactly like StkDir from BRD4, so the two hold the same string.
        MStkDir = DistDir + Rs.Fields("BRD4").Value + "\"
        LoperDir = DistDir + "OPERATE\"
        LodrDir = DistDir + "OPERATE\LODRFILE\"
        ModrDir = DistDir + "OPERATE\MODRFILE\"
        LqtDir = DistDir + "OPERATE\LQTFILE\"
        LcstmDir = DistDir + "OPERATE\LCSTMFIL\"
        LcntyDir = DistDir + "OPERATE\LCNTYFIL\"
        LmfaDir = DistDir + "OPERATE\LMFAFILE\"
        LpkgDir = DistDir + "SHIPPING\LPKGFILE\"
        LcstmAcntDir = DistDir + "ACCOUNT\LCSTMFIL\"
        LOdrAcntDir = DistDir + "ACCOUNT\LODRACNT\"
        LOdrInvoDir = DistDir + "SHIPPING\LODINVO\"
        ' MpkgDir gets the same SHIPPING\LPKGFILE\ folder as LpkgDir.
        MpkgDir = DistDir + "SHIPPING\LPKGFILE\"
        MatStkOdrDir = DistDir + "STOCK\MSTKODR\"
        MatStkInOutDir = DistDir + "STOCK\MSTKINOUT\"
        ' MrpDir and PrdDir sit under a fixed PROD folder, while ProdDir uses BRD19, so they share
        ' a parent only when BRD19 holds PROD. Example: DistDir "X:\EXP\" and BRD19 "PROD" give
        ' ProdDir "X:\EXP\PROD\" and MrpDir "X:\EXP\PROD\MRP\".
        MrpDir = DistDir + "PROD\MRP\"
        PStkOdrDir = DistDir + "STOCK\PSTKODR\"
        PStkInOutDir = DistDir + "STOCK\PSTKINOUT\"
        PrdDir = DistDir + "PROD\PRD\"
        ' The PROD2 paths nest inside ProdDir2, which is DistDir plus PROD2\.
        MrpDir2 = DistDir + "PROD2\MRP\"
        PrdDir2 = DistDir + "PROD2\PRD\"
        NoMrpDir2 = DistDir + "PROD2\NOMRP\"
        LodrDir2 = DistDir + "PROD2\LODR\"

        ' Like SPiDir, these have no base folder: parent and subfolder only.
        OSPiDir = Rs.Fields("BRD2").Value + "\" + Rs.Fields("BRD11").Value + "\"
        ' OSpkDir is OPKDIR without DistDir, built from BRD3 and BRD13 in the same order.
        OSpkDir = Rs.Fields("BRD3").Value + "\" + Rs.Fields("BRD13").Value + "\"
        CmbPkDir = DistDir + "SHIPPING\CMBFILE\PK\"
        CmbInvDir = DistDir + "SHIPPING\CMBFILE\INV\"
        CmbTempPiDir = DistDir + "SHIPPING\CMBFILE\PI\"
        ' MaShipDir is the parent folder of the seven MA paths that follow, each one MASHIPPING\
        ' plus a fixed subfolder.
        MaShipDir = DistDir + "MASHIPPING\"
        MaPiDir = DistDir + "MASHIPPING\MAPIFILE\"
        MaPkDir = DistDir + "MASHIPPING\MAPKFILE\"
        MaInvDir = DistDir + "MASHIPPING\MAINVFILE\"
        MaCstmDir = DistDir + "MASHIPPING\MACSTMFILE\"
        MaAllDtaDir = DistDir + "MASHIPPING\MAALLFILE\"
        MaCntyDir = DistDir + "MASHIPPING\MACNTYFILE\"
        MaFctyDir = DistDir + "MASHIPPING\MAFCTYFILE\"

        ' The numbering settings are copied as stored, from the same row, without the IsDBNull
        ' tests used for the folder columns.
        MPIZ = Rs.Fields("PISZ").Value
        MQTZ = Rs.Fields("QTSZ").Value
        MCSZ = Rs.Fields("CSSZ").Value
        MCNZ = Rs.Fields("CNSZ").Value
        MFAZ = Rs.Fields("FASZ").Value
        MPKZ = Rs.Fields("PKSZ").Value

        ' All field reads must come before Rs.Close below, which ends access to the current row;
        ' moving any of these assignments after the Close would make the read fail.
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

        ' Close the recordset before its connection. Setting both to Nothing makes the next call
        ' build new objects.
        Rs.Close()
        ' The connection is closed after the recordset that depends on it; the Update calls above
        ' have already written their changes to DISTSIN.MDB by this point.
        Conn.Close()
        Rs = Nothing
        Conn = Nothing
    End Sub

End Module
