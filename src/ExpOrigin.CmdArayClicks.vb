' Three button handlers on the export form. Two of them step the shared page counter OTEXPN
' forward or back and call PkInRcdChk only when the counter actually changes. The third copies the
' form's text boxes into the current row of ProSinMdl01.Rs20, saves that row and then calls an
' Excel output routine. ExpTableStru.PRTFORM decides which counter range applies and which text
' box feeds which field. For that reason it must be set, and Rs20 must be open on an editable row,
' before these buttons are used.
Imports System.Data.OleDb
Imports ADODB

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves OTEXPN one page forward. The JALRINEX/XLSCBC/ORIGEx group and the SO/CMBSO group both
    ''' run "1" to "4", and INSU/CMBINSU runs "1" to "2". A value already at its top, or any value
    ''' outside the range, leaves OTEXPN unchanged and skips PkInRcdChk.
    ''' </summary>
    Private Sub CmdAray1_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray1.Click
        ' The PRTFORM groups share no values, so at most one of the three blocks runs on each
        ' click.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
            ' The ElseIf chain gives one step per click. With separate If statements, "1" would
            ' become "2", then "3", then "4" in a single click, and PkInRcdChk would run three
            ' times.
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()

            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()


            ElseIf OTEXPN = "3" Then
                OTEXPN = "4"
                PkInRcdChk()
            End If
        End If

        ' This group has the same four-page range as the group above but is tested in its own
        ' block. Either range can be changed without touching the other.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()

            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()


            ElseIf OTEXPN = "3" Then
                OTEXPN = "4"
                PkInRcdChk()
            End If
        End If

        ' Forms in this group have only two pages, so only "1" advances. A click on "2" does
        ' nothing.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Mirrors CmdAray1 and moves OTEXPN one page back. For example, with PRTFORM "SO" and OTEXPN
    ''' "3", one click gives "2" and PkInRcdChk runs once. At "1" nothing changes.
    ''' </summary>
    Private Sub CmdAray2_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray2.Click
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
            ' ElseIf again limits each click to one step. Separate Ifs would walk "4" all the way
            ' down to "1".
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()

            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()


            ElseIf OTEXPN = "4" Then
                OTEXPN = "3"
                PkInRcdChk()
            End If
        End If

        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()

            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()


            ElseIf OTEXPN = "4" Then
                OTEXPN = "3"
                PkInRcdChk()
            End If
        End If

        ' The two-page group can only go from "2" back to "1".
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the form's text into the current Rs20 row and starts the Excel output for SO and INSU
    ''' forms. Any other PRTFORM value, such as JALRINEX or ORIGEN, writes nothing and exports
    ''' nothing.
    ''' </summary>
    Private Sub CmdAray3_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray3.Click
        ' The text boxes are shared between form types and mean different things in each. For
        ' example, Text83 feeds CNSG1 here but CNSG3 in the INSU block below, and Text823 is
        ' numeric here but plain text there. Any change to the mapping must be made per form type.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            ProSinMdl01.Rs20.Fields("CNSG1").Value = Trim(Text83.Text)
            ProSinMdl01.Rs20.Fields("CNSG2").Value = Trim(Text84.Text)
            ProSinMdl01.Rs20.Fields("CNSG3").Value = Trim(Text85.Text)
            ProSinMdl01.Rs20.Fields("CNSG4").Value = Trim(Text86.Text)
            ProSinMdl01.Rs20.Fields("CNSG5").Value = Trim(Text87.Text)
            ProSinMdl01.Rs20.Fields("CNSG6").Value = Trim(Text88.Text)
            ProSinMdl01.Rs20.Fields("NOTY1").Value = Trim(Text89.Text)
            ProSinMdl01.Rs20.Fields("NOTY2").Value = Trim(Text810.Text)
            ProSinMdl01.Rs20.Fields("NOTY3").Value = Trim(Text811.Text)
            ProSinMdl01.Rs20.Fields("NOTY4").Value = Trim(Text812.Text)
            ProSinMdl01.Rs20.Fields("NOTY5").Value = Trim(Text813.Text)
            ProSinMdl01.Rs20.Fields("VESSEL").Value = Trim(Text814.Text)
            ProSinMdl01.Rs20.Fields("SHPRT").Value = Trim(Text815.Text)
            ProSinMdl01.Rs20.Fields("DSTNBL").Value = Trim(Text816.Text)
            ProSinMdl01.Rs20.Fields("TRSPT").Value = Trim(Text817.Text)
            ProSinMdl01.Rs20.Fields("DESA").Value = Trim(Text818.Text)
            ProSinMdl01.Rs20.Fields("DESB").Value = Trim(Text819.Text)
            ProSinMdl01.Rs20.Fields("DESC").Value = Trim(Text820.Text)
            ProSinMdl01.Rs20.Fields("DESD").Value = Trim(Text821.Text)
            ProSinMdl01.Rs20.Fields("LCNO").Value = Trim(Text822.Text)
            ' Numeric fields are guarded. Text that IsNumeric accepts is converted with CDbl, so
            ' "12.5" stores 12.5, while "" or "abc" stores 0 instead of raising a conversion
            ' error.
            If IsNumeric(Text823.Text) = True Then
                ProSinMdl01.Rs20.Fields("PKCTN").Value = CDbl(Text823.Text)
            Else
                ProSinMdl01.Rs20.Fields("PKCTN").Value = 0
            End If
            ' PKINV, WTINV and MEINV store untrimmed-to-number text next to the numeric PKCTN, TGW
            ' and TMEA, so each is written with Trim rather than converted.
            ProSinMdl01.Rs20.Fields("PKINV").Value = Trim(Text824.Text)
            ' TGW follows the same rule as PKCTN: a non-numeric entry is saved as 0.
            If IsNumeric(Text825.Text) = True Then
                ProSinMdl01.Rs20.Fields("TGW").Value = CDbl(Text825.Text)
            Else
                ProSinMdl01.Rs20.Fields("TGW").Value = 0
            End If
            ProSinMdl01.Rs20.Fields("WTINV").Value = Trim(Text826.Text)
            ' TMEA follows the same rule: a non-numeric entry is saved as 0.
            If IsNumeric(Text827.Text) = True Then
                ProSinMdl01.Rs20.Fields("TMEA").Value = CDbl(Text827.Text)
            Else
                ProSinMdl01.Rs20.Fields("TMEA").Value = 0
            End If
            ProSinMdl01.Rs20.Fields("MEINV").Value = Trim(Text828.Text)
            ProSinMdl01.Rs20.Fields("FRTMRK").Value = Trim(Text829.Text)
            ProSinMdl01.Rs20.Fields("ACODR").Value = Trim(Text830.Text)
            ProSinMdl01.Rs20.Fields("SONO").Value = Trim(Text831.Text)
            ProSinMdl01.Rs20.Fields("SHMK1").Value = Trim(Text832.Text)
            ProSinMdl01.Rs20.Fields("SHMK2").Value = Trim(Text833.Text)
            ProSinMdl01.Rs20.Fields("SHMK3").Value = Trim(Text834.Text)
            ProSinMdl01.Rs20.Fields("SHMK4").Value = Trim(Text835.Text)
            ProSinMdl01.Rs20.Fields("SHMK5").Value = Trim(Text836.Text)
            ProSinMdl01.Rs20.Fields("SHMK6").Value = Trim(Text837.Text)
            ProSinMdl01.Rs20.Fields("SHMK7").Value = Trim(Text838.Text)
            ProSinMdl01.Rs20.Fields("SHMK8").Value = Trim(Text839.Text)
            ProSinMdl01.Rs20.Fields("SHMK9").Value = Trim(Text840.Text)
            ProSinMdl01.Rs20.Fields("SHMK10").Value = Trim(Text841.Text)
            ' BLN11 through BLN35 take Text842 through Text866 in order, so each field number is
            ' the text box number minus 831.
            ProSinMdl01.Rs20.Fields("BLN11").Value = Trim(Text842.Text)
            ProSinMdl01.Rs20.Fields("BLN12").Value = Trim(Text843.Text)
            ProSinMdl01.Rs20.Fields("BLN13").Value = Trim(Text844.Text)
            ProSinMdl01.Rs20.Fields("BLN14").Value = Trim(Text845.Text)
            ProSinMdl01.Rs20.Fields("BLN15").Value = Trim(Text846.Text)
            ProSinMdl01.Rs20.Fields("BLN16").Value = Trim(Text847.Text)
            ProSinMdl01.Rs20.Fields("BLN17").Value = Trim(Text848.Text)
            ProSinMdl01.Rs20.Fields("BLN18").Value = Trim(Text849.Text)
            ProSinMdl01.Rs20.Fields("BLN19").Value = Trim(Text850.Text)
            ProSinMdl01.Rs20.Fields("BLN20").Value = Trim(Text851.Text)
            ProSinMdl01.Rs20.Fields("BLN21").Value = Trim(Text852.Text)
            ProSinMdl01.Rs20.Fields("BLN22").Value = Trim(Text853.Text)
            ProSinMdl01.Rs20.Fields("BLN23").Value = Trim(Text854.Text)
            ProSinMdl01.Rs20.Fields("BLN24").Value = Trim(Text855.Text)
            ProSinMdl01.Rs20.Fields("BLN25").Value = Trim(Text856.Text)
            ProSinMdl01.Rs20.Fields("BLN26").Value = Trim(Text857.Text)
            ProSinMdl01.Rs20.Fields("BLN27").Value = Trim(Text858.Text)
            ProSinMdl01.Rs20.Fields("BLN28").Value = Trim(Text859.Text)
            ProSinMdl01.Rs20.Fields("BLN29").Value = Trim(Text860.Text)
            ProSinMdl01.Rs20.Fields("BLN30").Value = Trim(Text861.Text)
            ProSinMdl01.Rs20.Fields("BLN31").Value = Trim(Text862.Text)
            ProSinMdl01.Rs20.Fields("BLN32").Value = Trim(Text863.Text)
            ProSinMdl01.Rs20.Fields("BLN33").Value = Trim(Text864.Text)
            ProSinMdl01.Rs20.Fields("BLN34").Value = Trim(Text865.Text)
            ProSinMdl01.Rs20.Fields("BLN35").Value = Trim(Text866.Text)
            ' Update commits the edited row before SoDataPtoEXCEL is called. The export therefore
            ' runs after the row holds the new values, and an error from Update stops the handler
            ' before any export.
            ProSinMdl01.Rs20.Update()
            SoDataPtoEXCEL()
        End If
        ' In this block Text81 to Text841 are mapped in their own order, with fields such as
        ' DESTN, SHDT, ILNO, the B4/AF route lines and ITRM0 to ITRM9 that the SO block does not
        ' write.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            ProSinMdl01.Rs20.Fields("CNSG1").Value = Trim(Text81.Text)
            ProSinMdl01.Rs20.Fields("CNSG2").Value = Trim(Text82.Text)
            ProSinMdl01.Rs20.Fields("CNSG3").Value = Trim(Text83.Text)
            ProSinMdl01.Rs20.Fields("CNSG4").Value = Trim(Text84.Text)
            ProSinMdl01.Rs20.Fields("VESSEL").Value = Trim(Text85.Text)
            ProSinMdl01.Rs20.Fields("SHPRT").Value = Trim(Text86.Text)
            ProSinMdl01.Rs20.Fields("DESTN").Value = Trim(Text87.Text)
            ProSinMdl01.Rs20.Fields("TRSPT").Value = Trim(Text88.Text)
            ProSinMdl01.Rs20.Fields("ACODR").Value = Trim(Text89.Text)
            ProSinMdl01.Rs20.Fields("SHDT").Value = Trim(Text810.Text)
            ProSinMdl01.Rs20.Fields("LCNO").Value = Trim(Text811.Text)
            ProSinMdl01.Rs20.Fields("ILNO").Value = Trim(Text812.Text)
            ' INVAMT, INSPLU and PKCTN are the numeric fields of this form. Each falls back to 0
            ' when its text is not numeric, for example an empty amount box stores 0.
            If IsNumeric(Text813.Text) = True Then
                ProSinMdl01.Rs20.Fields("INVAMT").Value = CDbl(Text813.Text)
            Else
                ProSinMdl01.Rs20.Fields("INVAMT").Value = 0
            End If
            If IsNumeric(Text814.Text) = True Then
                ProSinMdl01.Rs20.Fields("INSPLU").Value = CDbl(Text814.Text)
            Else
                ProSinMdl01.Rs20.Fields("INSPLU").Value = 0
            End If

            ' PREPAY sits between the numeric fields but is stored as trimmed text, not converted.
            ProSinMdl01.Rs20.Fields("PREPAY").Value = Trim(Text815.Text)
            If IsNumeric(Text816.Text) = True Then
                ProSinMdl01.Rs20.Fields("PKCTN").Value = CDbl(Text816.Text)
            Else
                ProSinMdl01.Rs20.Fields("PKCTN").Value = 0
            End If
            ProSinMdl01.Rs20.Fields("PKINV").Value = Trim(Text817.Text)
            ProSinMdl01.Rs20.Fields("DESA").Value = Trim(Text818.Text)
            ProSinMdl01.Rs20.Fields("DESB").Value = Trim(Text819.Text)
            ProSinMdl01.Rs20.Fields("DESC").Value = Trim(Text820.Text)
            ProSinMdl01.Rs20.Fields("DESD").Value = Trim(Text821.Text)
            ' The B4 fields take Text822 to Text826 and the AF fields take Text827 to Text831,
            ' each as a FROM1, FROM2, TO1, TO2, BY set.
            ProSinMdl01.Rs20.Fields("B4FROM1").Value = Trim(Text822.Text)
            ProSinMdl01.Rs20.Fields("B4FROM2").Value = Trim(Text823.Text)
            ProSinMdl01.Rs20.Fields("B4TO1").Value = Trim(Text824.Text)
            ProSinMdl01.Rs20.Fields("B4TO2").Value = Trim(Text825.Text)
            ProSinMdl01.Rs20.Fields("B4BY").Value = Trim(Text826.Text)
            ProSinMdl01.Rs20.Fields("AFFROM1").Value = Trim(Text827.Text)
            ProSinMdl01.Rs20.Fields("AFFROM2").Value = Trim(Text828.Text)
            ProSinMdl01.Rs20.Fields("AFTO1").Value = Trim(Text829.Text)
            ProSinMdl01.Rs20.Fields("AFTO2").Value = Trim(Text830.Text)
            ProSinMdl01.Rs20.Fields("AFBY").Value = Trim(Text831.Text)
            ' ITRM0 through ITRM9 take Text832 through Text841, so each field number is the text
            ' box number minus 832.
            ProSinMdl01.Rs20.Fields("ITRM0").Value = Trim(Text832.Text)
            ProSinMdl01.Rs20.Fields("ITRM1").Value = Trim(Text833.Text)
            ProSinMdl01.Rs20.Fields("ITRM2").Value = Trim(Text834.Text)
            ProSinMdl01.Rs20.Fields("ITRM3").Value = Trim(Text835.Text)
            ProSinMdl01.Rs20.Fields("ITRM4").Value = Trim(Text836.Text)
            ProSinMdl01.Rs20.Fields("ITRM5").Value = Trim(Text837.Text)
            ProSinMdl01.Rs20.Fields("ITRM6").Value = Trim(Text838.Text)
            ProSinMdl01.Rs20.Fields("ITRM7").Value = Trim(Text839.Text)
            ProSinMdl01.Rs20.Fields("ITRM8").Value = Trim(Text840.Text)
            ProSinMdl01.Rs20.Fields("ITRM9").Value = Trim(Text841.Text)
            ' The row is saved before InsDataPToExcel runs, the same order as in the SO block.
            ProSinMdl01.Rs20.Update()
            InsDataPToExcel()
        End If
    End Sub

End Class
