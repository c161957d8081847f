' Finds the Rs20 row keyed by ExpTableStru.PINO and PKTRN and, depending on ExpTableStru.PRTFORM,
' either inserts a blank row or copies that row's columns into the form's Text8xx boxes. The SO
' and CMBSO forms load consignee, notify, shipping, weight, measurement, shipping-mark and BLN
' lines. The INSU and CMBINSU forms load insured parties, amounts, route, terms and quantity
' lines, and OptBnd1 chooses between two column sets. A blank column falls back to text already on
' the form, to fixed default wording, or to an empty box, and some boxes are simply left as they
' were. The same text boxes carry different columns depending on the form type, and every call
' ends by setting OTEXPN and calling PkInRcdChk.
Imports System.IO.Ports
Imports ADODB
Imports Microsoft.Office.Interop
Imports ADOX
Imports System.Data.SqlClient

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads shared state: ExpTableStru (PRTFORM, PINO, PKTRN, MCNTY, MACODR), ENNAM, ENADA, ENADB,
    ''' Text52, OptBnd1 and PDetail. Rs20 must already be open on a table with an index whose key is
    ''' the PINO, PKTRN pair, because ADO's Seek searches the current index with the key values in
    ''' that order. Nothing is returned; results go into the form's text boxes and, for new or
    ''' partly null rows, back into Rs20.
    ''' </summary>
    Sub SoInsDataChk()

        ' SO and CMBSO share this branch. A PRTFORM value outside both groups skips both branches
        ' and goes straight to the flag and call at the end.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            ' adSeekFirstEQ moves to the first row whose key equals the pair. When no row matches,
            ' the cursor ends at EOF, and the next test uses that to tell whether a record exists.
            Rs20.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN}, SeekEnum.adSeekFirstEQ)
            ' No record exists yet. One is created and saved, and none of the text boxes below are
            ' assigned, so the form keeps whatever it already shows for this PINO and batch.
            If Rs20.EOF = True Then
                Rs20.AddNew()
                ' Type 202 is ADO's adVarWChar. Text columns therefore start as empty strings and
                ' every other column as 0, so the new row holds no nulls.
                For j As Integer = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(j).Type = 202 Then
                        Rs20.Fields(j).Value = ""
                    Else
                        Rs20.Fields(j).Value = 0
                    End If
                Next
                ' The key columns are written after the blanket fill so that the fill cannot
                ' overwrite them. The batch is trimmed, so a PKTRN with surrounding spaces is
                ' stored without them.
                Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                Rs20.Fields("BATCH").Value = Trim(ExpTableStru.PKTRN)
                ' One Update saves the whole new row, including the defaults and both key values.
                Rs20.Update()
            Else
                ' Existing record: each null column is replaced by "" or 0 and saved at once, with
                ' one Update per null field. The And tests below evaluate both operands, so Trim
                ' and comparisons still run when IsDBNull is true. Filling the nulls first means
                ' those operands see "" or 0 and never DBNull.
                For j As Integer = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(j).Value) Then
                        If Rs20.Fields(j).Type = 202 Then
                            Rs20.Fields(j).Value = ""
                        Else
                            Rs20.Fields(j).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next
                ' Text80 to Text82 take ENNAM, ENADA and ENADB, not record columns, so they are
                ' reset on every load of an existing SO record.
                Text80.Text = ENNAM
                Text81.Text = ENADA
                Text82.Text = ENADB
                ' CNSG1 to CNSG3 fall back to the text in Text8100 to Text8102 when they are blank
                ' after trimming. For example, a CNSG2 of three spaces puts Text8101's contents
                ' into Text84.
                If IsDBNull(Rs20.Fields("CNSG1").Value) = False And Trim(Rs20.Fields("CNSG1").Value) <> "" Then
                    Text83.Text = Rs20.Fields("CNSG1").Value
                Else
                    Text83.Text = Text8100.Text
                End If
                If IsDBNull(Rs20.Fields("CNSG2").Value) = False And Trim(Rs20.Fields("CNSG2").Value) <> "" Then
                    Text84.Text = Rs20.Fields("CNSG2").Value
                Else
                    Text84.Text = Text8101.Text
                End If
                If IsDBNull(Rs20.Fields("CNSG3").Value) = False And Trim(Rs20.Fields("CNSG3").Value) <> "" Then
                    Text85.Text = Rs20.Fields("CNSG3").Value
                Else
                    Text85.Text = Text8102.Text
                End If
                ' When CNSG4 and CNSG5 are blank, they get fixed contact text only if the trimmed
                ' MCNTY is exactly MEXICO. Any other country leaves Text86 and Text87 empty.
                If IsDBNull(Rs20.Fields("CNSG4").Value) = False And Trim(Rs20.Fields("CNSG4").Value) <> "" Then
                    Text86.Text = Rs20.Fields("CNSG4").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text86.Text = "**TEL:0000-0000-0000 FAX:0000-0000-0001 ATTN:Jane Doe"
                    Else
                        Text86.Text = ""
                    End If
                End If
                If IsDBNull(Rs20.Fields("CNSG5").Value) = False And Trim(Rs20.Fields("CNSG5").Value) <> "" Then
                    Text87.Text = Rs20.Fields("CNSG5").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text87.Text = "CONTACT@CONSIGNEE.EXAMPLE"
                    Else
                        Text87.Text = ""
                    End If
                End If
                ' When CNSG6 is blank, Text88 is cleared whatever the country.
                If IsDBNull(Rs20.Fields("CNSG6").Value) = False And Trim(Rs20.Fields("CNSG6").Value) <> "" Then
                    Text88.Text = Rs20.Fields("CNSG6").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text88.Text = ""
                    Else
                        Text88.Text = ""
                    End If
                End If
                ' When NOTY1 to NOTY3 are blank, MEXICO gets fixed text. Other countries copy the
                ' same Text8100 to Text8102 values used for the consignee fallback, so a blank
                ' notify party repeats those lines in Text89 to Text811.
                If IsDBNull(Rs20.Fields("NOTY1").Value) = False And Trim(Rs20.Fields("NOTY1").Value) <> "" Then
                    Text89.Text = Rs20.Fields("NOTY1").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text89.Text = "SAME AS CONSIGNEE"
                    Else
                        Text89.Text = Text8100.Text
                    End If
                End If
                If IsDBNull(Rs20.Fields("NOTY2").Value) = False And Trim(Rs20.Fields("NOTY2").Value) <> "" Then
                    Text810.Text = Rs20.Fields("NOTY2").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text810.Text = "."
                    Else
                        Text810.Text = Text8101.Text
                    End If
                End If
                If IsDBNull(Rs20.Fields("NOTY3").Value) = False And Trim(Rs20.Fields("NOTY3").Value) <> "" Then
                    Text811.Text = Rs20.Fields("NOTY3").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text811.Text = "*TEL:00-00000000 FAX:00-00000001/02 TAXID:00000000"
                    Else
                        Text811.Text = Text8102.Text
                    End If
                End If
                ' NOTY4 and NOTY5 have no country rule and simply clear their boxes when blank.
                If IsDBNull(Rs20.Fields("NOTY4").Value) = False And Trim(Rs20.Fields("NOTY4").Value) <> "" Then
                    Text812.Text = Rs20.Fields("NOTY4").Value
                Else
                    Text812.Text = ""
                End If
                If IsDBNull(Rs20.Fields("NOTY5").Value) = False And Trim(Rs20.Fields("NOTY5").Value) <> "" Then
                    Text813.Text = Rs20.Fields("NOTY5").Value
                Else
                    Text813.Text = ""
                End If
                ' VESSEL is tested only for null, not for blank, so an empty VESSEL replaces
                ' whatever Text814 held.
                If IsDBNull(Rs20.Fields("VESSEL").Value) = False Then
                    Text814.Text = Rs20.Fields("VESSEL").Value
                End If
                ' SHPRT, TRSPT, DESA to DESD, LCNO and SONO have no Else. When they are blank,
                ' Text815, Text817 to Text822 and Text831 keep the text they held before this
                ' call.
                If IsDBNull(Rs20.Fields("SHPRT").Value) = False And Trim(Rs20.Fields("SHPRT").Value) <> "" Then
                    Text815.Text = Rs20.Fields("SHPRT").Value
                End If
                ' DSTNBL differs from its neighbours: a blank value clears Text816 rather than
                ' leaving it unchanged.
                If IsDBNull(Rs20.Fields("DSTNBL").Value) = False And Trim(Rs20.Fields("DSTNBL").Value) <> "" Then
                    Text816.Text = Rs20.Fields("DSTNBL").Value
                Else
                    Text816.Text = ""
                End If
                If IsDBNull(Rs20.Fields("TRSPT").Value) = False And Trim(Rs20.Fields("TRSPT").Value) <> "" Then
                    Text817.Text = Rs20.Fields("TRSPT").Value
                End If
                If IsDBNull(Rs20.Fields("DESA").Value) = False And Trim(Rs20.Fields("DESA").Value) <> "" Then
                    Text818.Text = Rs20.Fields("DESA").Value
                End If
                If IsDBNull(Rs20.Fields("DESB").Value) = False And Trim(Rs20.Fields("DESB").Value) <> "" Then
                    Text819.Text = Rs20.Fields("DESB").Value
                End If
                If IsDBNull(Rs20.Fields("DESC").Value) = False And Trim(Rs20.Fields("DESC").Value) <> "" Then
                    Text820.Text = Rs20.Fields("DESC").Value
                End If
                If IsDBNull(Rs20.Fields("DESD").Value) = False And Trim(Rs20.Fields("DESD").Value) <> "" Then
                    Text821.Text = Rs20.Fields("DESD").Value
                End If
                If IsDBNull(Rs20.Fields("LCNO").Value) = False And Trim(Rs20.Fields("LCNO").Value) <> "" Then
                    Text822.Text = Rs20.Fields("LCNO").Value
                End If
                ' PKCTN, TGW and TMEA are numeric. Null or zero shows 0, and assigning the integer
                ' 0 to Text converts it to the string "0", so a stored 0 and a missing value look
                ' the same.
                If (IsDBNull(Rs20.Fields("PKCTN").Value) = False And Rs20.Fields("PKCTN").Value <> 0) Then
                    Text823.Text = Rs20.Fields("PKCTN").Value
                Else
                    Text823.Text = 0
                End If
                ' PKINV, WTINV and MEINV sit beside the carton, weight and measurement totals and
                ' clear their boxes when blank.
                If IsDBNull(Rs20.Fields("PKINV").Value) = False And Trim(Rs20.Fields("PKINV").Value) <> "" Then
                    Text824.Text = Rs20.Fields("PKINV").Value
                Else
                    Text824.Text = ""
                End If
                If (IsDBNull(Rs20.Fields("TGW").Value) = False And Rs20.Fields("TGW").Value <> 0) Then
                    Text825.Text = Rs20.Fields("TGW").Value
                Else
                    Text825.Text = 0
                End If
                If IsDBNull(Rs20.Fields("WTINV").Value) = False And Trim(Rs20.Fields("WTINV").Value) <> "" Then
                    Text826.Text = Rs20.Fields("WTINV").Value
                Else
                    Text826.Text = ""
                End If
                If (IsDBNull(Rs20.Fields("TMEA").Value) = False And Rs20.Fields("TMEA").Value <> 0) Then
                    Text827.Text = Rs20.Fields("TMEA").Value
                Else
                    Text827.Text = 0
                End If
                If IsDBNull(Rs20.Fields("MEINV").Value) = False And Trim(Rs20.Fields("MEINV").Value) <> "" Then
                    Text828.Text = Rs20.Fields("MEINV").Value
                Else
                    Text828.Text = ""
                End If
                If IsDBNull(Rs20.Fields("FRTMRK").Value) = False And Trim(Rs20.Fields("FRTMRK").Value) <> "" Then
                    Text829.Text = Rs20.Fields("FRTMRK").Value
                Else
                    Text829.Text = ""
                End If
                ' Text830 takes the order code from ExpTableStru.MACODR regardless of the record's
                ' own columns.
                Text830.Text = ExpTableStru.MACODR
                If IsDBNull(Rs20.Fields("SONO").Value) = False And Trim(Rs20.Fields("SONO").Value) <> "" Then
                    Text831.Text = Rs20.Fields("SONO").Value
                End If
                ' Shipping marks load only when both SHMK1 and SHMK2 are non-blank; otherwise
                ' Text832 to Text841 are left untouched. This test has no IsDBNull guard and
                ' depends on the null-fill loop above having run.
                If Trim(Rs20.Fields("SHMK1").Value) <> "" And Trim(Rs20.Fields("SHMK2").Value) <> "" Then
                    For q As Integer = 0 To 9
                        ' "##" formats without leading zeros, so q=0 builds "SHMK1" and q=9 builds
                        ' "SHMK10". The name is stored in the shared ExpTableStru.SHMRK, which
                        ' therefore holds "SHMK10" once the loop finishes.
                        ExpTableStru.SHMRK = "SHMK" & Format(q + 1, "##")
                        If IsDBNull(Rs20.Fields(ExpTableStru.SHMRK).Value) = False And Trim(Rs20.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                            ' "Text8" plus q+32 maps SHMK1 to Text832 and SHMK10 to Text841.
                            ' Me.Controls looks a name up only among the form's direct children,
                            ' so these boxes must sit directly on the form. A blank mark column
                            ' leaves its box as it was.
                            Me.Controls("Text8" & CStr(q + 32)).Text = Rs20.Fields(ExpTableStru.SHMRK).Value
                        End If
                    Next
                End If
                ' When Text52, trimmed, is Y, all BLN lines are skipped and Text842 to Text866
                ' keep their text. Otherwise BLN11 to BLN35 (twenty-five columns) fill Text842 to
                ' Text866, with the box number equal to the column number plus 831; for example,
                ' BLN20 goes to Text851.
                If Trim(Text52.Text) <> "Y" Then
                    ' BLN lines check only for null, so a blank column overwrites its box with an
                    ' empty string instead of keeping the previous text.
                    If IsDBNull(Rs20.Fields("BLN11").Value) = False Then
                        Text842.Text = Rs20.Fields("BLN11").Value
                    Else
                        Text842.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN12").Value) = False Then
                        Text843.Text = Rs20.Fields("BLN12").Value
                    Else
                        Text843.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN13").Value) = False Then
                        Text844.Text = Rs20.Fields("BLN13").Value
                    Else
                        Text844.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN14").Value) = False Then
                        Text845.Text = Rs20.Fields("BLN14").Value
                    Else
                        Text845.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN15").Value) = False Then
                        Text846.Text = Rs20.Fields("BLN15").Value
                    Else
                        Text846.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN16").Value) = False Then
                        Text847.Text = Rs20.Fields("BLN16").Value
                    Else
                        Text847.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN17").Value) = False Then
                        Text848.Text = Rs20.Fields("BLN17").Value
                    Else
                        Text848.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN18").Value) = False Then
                        Text849.Text = Rs20.Fields("BLN18").Value
                    Else
                        Text849.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN19").Value) = False Then
                        Text850.Text = Rs20.Fields("BLN19").Value
                    Else
                        Text850.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN20").Value) = False Then
                        Text851.Text = Rs20.Fields("BLN20").Value
                    Else
                        Text851.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN21").Value) = False Then
                        Text852.Text = Rs20.Fields("BLN21").Value
                    Else
                        Text852.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN22").Value) = False Then
                        Text853.Text = Rs20.Fields("BLN22").Value
                    Else
                        Text853.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN23").Value) = False Then
                        Text854.Text = Rs20.Fields("BLN23").Value
                    Else
                        Text854.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN24").Value) = False Then
                        Text855.Text = Rs20.Fields("BLN24").Value
                    Else
                        Text855.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN25").Value) = False Then
                        Text856.Text = Rs20.Fields("BLN25").Value
                    Else
                        Text856.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN26").Value) = False Then
                        Text857.Text = Rs20.Fields("BLN26").Value
                    Else
                        Text857.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN27").Value) = False Then
                        Text858.Text = Rs20.Fields("BLN27").Value
                    Else
                        Text858.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN28").Value) = False Then
                        Text859.Text = Rs20.Fields("BLN28").Value
                    Else
                        Text859.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN29").Value) = False Then
                        Text860.Text = Rs20.Fields("BLN29").Value
                    Else
                        Text860.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN30").Value) = False Then
                        Text861.Text = Rs20.Fields("BLN30").Value
                    Else
                        Text861.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN31").Value) = False Then
                        Text862.Text = Rs20.Fields("BLN31").Value
                    Else
                        Text862.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN32").Value) = False Then
                        Text863.Text = Rs20.Fields("BLN32").Value
                    Else
                        Text863.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN33").Value) = False Then
                        Text864.Text = Rs20.Fields("BLN33").Value
                    Else
                        Text864.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN34").Value) = False Then
                        Text865.Text = Rs20.Fields("BLN34").Value
                    Else
                        Text865.Text = ""
                    End If
                    If IsDBNull(Rs20.Fields("BLN35").Value) = False Then
                        Text866.Text = Rs20.Fields("BLN35").Value
                    Else
                        Text866.Text = ""
                    End If
                End If
            End If

        End If

        ' The insurance forms repeat the same seek, create and null-fill steps. A PINO and batch
        ' missing from Rs20 gets a blank row, and no boxes are loaded.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            Rs20.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN}, SeekEnum.adSeekFirstEQ)
            If Rs20.EOF = True Then
                Rs20.AddNew()
                For j As Integer = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(j).Type = 202 Then
                        Rs20.Fields(j).Value = ""
                    Else
                        Rs20.Fields(j).Value = 0
                    End If
                Next
                Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                Rs20.Fields("BATCH").Value = Trim(ExpTableStru.PKTRN)
                Rs20.Update()
            Else
                ' Each null column is filled and saved one at a time before any field is read.
                ' This again keeps DBNull out of the non-short-circuit And tests below.
                For j As Integer = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(j).Value) Then
                        If Rs20.Fields(j).Type = 202 Then
                            Rs20.Fields(j).Value = ""
                        Else
                            Rs20.Fields(j).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next
                ' With OptBnd1 checked, the code loads insured lines, LC and IL numbers, amounts,
                ' packages, DESC and DESD, the route, terms and quantity lines. It leaves Text85
                ' to Text810, Text818 and Text819 unchanged. The Else path fills those boxes too,
                ' from VESSEL, SHPRT, DESTN, TRSPT, ACODR, SHDT, DESA and DESB.
                If OptBnd1.Checked = True Then
                    ' Unlike the SO branch, these tests compare without Trim. A value made only of
                    ' spaces counts as present and is copied as it is.
                    If Not IsDBNull(Rs20.Fields("INSG1").Value) And Rs20.Fields("INSG1").Value <> "" Then
                        Text81.Text = Rs20.Fields("INSG1").Value
                    Else
                        Text81.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("INSG2").Value) And Rs20.Fields("INSG2").Value <> "" Then
                        Text82.Text = Rs20.Fields("INSG2").Value
                    Else
                        Text82.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("INSG3").Value) And Rs20.Fields("INSG3").Value <> "" Then
                        Text83.Text = Rs20.Fields("INSG3").Value
                    Else
                        Text83.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("INSG4").Value) And Rs20.Fields("INSG4").Value <> "" Then
                        Text84.Text = Rs20.Fields("INSG4").Value
                    Else
                        Text84.Text = ""
                    End If
                    ' LCNO goes to Text811 here; for SO forms the same column fills Text822, and
                    ' Text811 holds a notify line.
                    If Not IsDBNull(Rs20.Fields("LCNO").Value) And Rs20.Fields("LCNO").Value <> "" Then
                        Text811.Text = Rs20.Fields("LCNO").Value
                    Else
                        Text811.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("ILNO").Value) And Rs20.Fields("ILNO").Value <> "" Then
                        Text812.Text = Rs20.Fields("ILNO").Value
                    Else
                        Text812.Text = ""
                    End If
                    ' INVAMT shows 0 when null or zero, converted to the text "0" on assignment.
                    If (Not IsDBNull(Rs20.Fields("INVAMT").Value) And Rs20.Fields("INVAMT").Value <> 0) Then
                        Text813.Text = Rs20.Fields("INVAMT").Value
                    Else
                        Text813.Text = 0
                    End If
                    ' INSPLU falls back to 10 when null or zero, so a stored 0 can never appear
                    ' and always shows as 10.
                    If (Not IsDBNull(Rs20.Fields("INSPLU").Value) And Rs20.Fields("INSPLU").Value <> 0) Then
                        Text814.Text = Rs20.Fields("INSPLU").Value
                    Else
                        Text814.Text = 10
                    End If
                    ' A blank PREPAY shows the fixed premium wording instead of an empty box.
                    If (Not IsDBNull(Rs20.Fields("PREPAY").Value) And Rs20.Fields("PREPAY").Value <> "") Then
                        Text815.Text = Rs20.Fields("PREPAY").Value
                    Else
                        Text815.Text = "PREMIUM PAID USD"
                    End If
                    ' A null or zero PKCTN clears Text816 here, whereas the SO branch shows 0 for
                    ' the same column in Text823.
                    If (Not IsDBNull(Rs20.Fields("PKCTN").Value) And Rs20.Fields("PKCTN").Value <> 0) Then
                        Text816.Text = Rs20.Fields("PKCTN").Value
                    Else
                        Text816.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("PKINV").Value) And Rs20.Fields("PKINV").Value <> "") Then
                        Text817.Text = Rs20.Fields("PKINV").Value
                    Else
                        Text817.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("DESC").Value) And Rs20.Fields("DESC").Value <> "") Then
                        Text820.Text = Rs20.Fields("DESC").Value
                    Else
                        Text820.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("DESD").Value) And Rs20.Fields("DESD").Value <> "") Then
                        Text821.Text = Rs20.Fields("DESD").Value
                    Else
                        Text821.Text = ""
                    End If
                    ' Only B4FROM1 among the route columns has non-empty default text; B4FROM2,
                    ' B4TO1, B4TO2, B4BY and the AF columns clear their boxes when blank.
                    If (Not IsDBNull(Rs20.Fields("B4FROM1").Value) And Rs20.Fields("B4FROM1").Value <> "") Then
                        Text822.Text = Rs20.Fields("B4FROM1").Value
                    Else
                        Text822.Text = "範例市範例區範例路1號"
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4FROM2").Value) And Rs20.Fields("B4FROM2").Value <> "") Then
                        Text823.Text = Rs20.Fields("B4FROM2").Value
                    Else
                        Text823.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4TO1").Value) And Rs20.Fields("B4TO1").Value <> "") Then
                        Text824.Text = Rs20.Fields("B4TO1").Value
                    Else
                        Text824.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4TO2").Value) And Rs20.Fields("B4TO2").Value <> "") Then
                        Text825.Text = Rs20.Fields("B4TO2").Value
                    Else
                        Text825.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4BY").Value) And Rs20.Fields("B4BY").Value <> "") Then
                        Text826.Text = Rs20.Fields("B4BY").Value
                    Else
                        Text826.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFFROM1").Value) And Rs20.Fields("AFFROM1").Value <> "") Then
                        Text827.Text = Rs20.Fields("AFFROM1").Value
                    Else
                        Text827.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFFROM2").Value) And Rs20.Fields("AFFROM2").Value <> "") Then
                        Text828.Text = Rs20.Fields("AFFROM2").Value
                    Else
                        Text828.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFTO1").Value) And Rs20.Fields("AFTO1").Value <> "") Then
                        Text829.Text = Rs20.Fields("AFTO1").Value
                    Else
                        Text829.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFTO2").Value) And Rs20.Fields("AFTO2").Value <> "") Then
                        Text830.Text = Rs20.Fields("AFTO2").Value
                    Else
                        Text830.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFBY").Value) And Rs20.Fields("AFBY").Value <> "") Then
                        Text831.Text = Rs20.Fields("AFBY").Value
                    Else
                        Text831.Text = ""
                    End If
                    ' When PDetail is Y, the ten terms lines are skipped and Text832 to Text841
                    ' keep their text. Otherwise ITRM0 to ITRM9 fill Text832 to Text841, so the
                    ' box number is the column index plus 832. When blank, ITRM0 to ITRM5 get
                    ' standard clause wording and ITRM6 to ITRM9 clear.
                    If PDetail <> "Y" Then
                        If (Not IsDBNull(Rs20.Fields("ITRM0").Value) And Rs20.Fields("ITRM0").Value <> "") Then
                            Text832.Text = Rs20.Fields("ITRM0").Value
                        Else
                            Text832.Text = "ALL RISKS, WAR, STRIKE, ROBBERY,"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM1").Value) And Rs20.Fields("ITRM1").Value <> "") Then
                            Text833.Text = Rs20.Fields("ITRM1").Value
                        Else
                            Text833.Text = "INCLUDING MARITIME RISKS, FROM"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM2").Value) And Rs20.Fields("ITRM2").Value <> "") Then
                            Text834.Text = Rs20.Fields("ITRM2").Value
                        Else
                            Text834.Text = "SELLER'S WAREHOUSE TO BUYER'S"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM3").Value) And Rs20.Fields("ITRM3").Value <> "") Then
                            Text835.Text = Rs20.Fields("ITRM3").Value
                        Else
                            Text835.Text = "WAREHOUSE AT FINAL DESTINATION"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM4").Value) And Rs20.Fields("ITRM4").Value <> "") Then
                            Text836.Text = Rs20.Fields("ITRM4").Value
                        Else
                            ' The default is "IN" followed by a run of spaces, and those spaces
                            ' are kept in the box as part of the text.
                            Text836.Text = "IN                    "
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM5").Value) And Rs20.Fields("ITRM5").Value <> "") Then
                            Text837.Text = Rs20.Fields("ITRM5").Value
                        Else
                            Text837.Text = "WITH 60 DAYS AT CUSTOM WAREHOUSE"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM6").Value) And Rs20.Fields("ITRM6").Value <> "") Then
                            Text838.Text = Rs20.Fields("ITRM6").Value
                        Else
                            Text838.Text = ""
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM7").Value) And Rs20.Fields("ITRM7").Value <> "") Then
                            Text839.Text = Rs20.Fields("ITRM7").Value
                        Else
                            Text839.Text = ""
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM8").Value) And Rs20.Fields("ITRM8").Value <> "") Then
                            Text840.Text = Rs20.Fields("ITRM8").Value
                        Else
                            Text840.Text = ""
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM9").Value) And Rs20.Fields("ITRM9").Value <> "") Then
                            Text841.Text = Rs20.Fields("ITRM9").Value
                        Else
                            Text841.Text = ""
                        End If
                    End If
                    ' QTYDS1 and QTYDS2 fill Text842 and Text843, the same boxes that hold BLN11
                    ' and BLN12 for SO forms. They load whether or not PDetail skipped the terms.
                    If (Not IsDBNull(Rs20.Fields("QTYDS1").Value) And Rs20.Fields("QTYDS1").Value <> "") Then
                        Text842.Text = Rs20.Fields("QTYDS1").Value
                    Else
                        Text842.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("QTYDS2").Value) And Rs20.Fields("QTYDS2").Value <> "") Then
                        Text843.Text = Rs20.Fields("QTYDS2").Value
                    Else
                        Text843.Text = ""
                    End If
                Else
                    ' OptBnd1 unchecked: loads every column the checked path loads, plus vessel,
                    ' port, destination, transport, order code, shipment date and the DESA and
                    ' DESB lines.
                    If Not IsDBNull(Rs20.Fields("INSG1").Value) And Rs20.Fields("INSG1").Value <> "" Then
                        Text81.Text = Rs20.Fields("INSG1").Value
                    Else
                        Text81.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("INSG2").Value) And Rs20.Fields("INSG2").Value <> "" Then
                        Text82.Text = Rs20.Fields("INSG2").Value
                    Else
                        Text82.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("INSG3").Value) And Rs20.Fields("INSG3").Value <> "" Then
                        Text83.Text = Rs20.Fields("INSG3").Value
                    Else
                        Text83.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("INSG4").Value) And Rs20.Fields("INSG4").Value <> "" Then
                        Text84.Text = Rs20.Fields("INSG4").Value
                    Else
                        Text84.Text = ""
                    End If
                    ' These lines, unlike their SO counterparts, go to Text85 to Text810. Each
                    ' clears its box when blank instead of leaving it unchanged.
                    If Not IsDBNull(Rs20.Fields("VESSEL").Value) And Rs20.Fields("VESSEL").Value <> "" Then
                        Text85.Text = Rs20.Fields("VESSEL").Value
                    Else
                        Text85.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("SHPRT").Value) And Rs20.Fields("SHPRT").Value <> "" Then
                        Text86.Text = Rs20.Fields("SHPRT").Value
                    Else
                        Text86.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("DESTN").Value) And Rs20.Fields("DESTN").Value <> "" Then
                        Text87.Text = Rs20.Fields("DESTN").Value
                    Else
                        Text87.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("TRSPT").Value) And Rs20.Fields("TRSPT").Value <> "" Then
                        Text88.Text = Rs20.Fields("TRSPT").Value
                    Else
                        Text88.Text = ""
                    End If
                    ' A blank ACODR falls back to ExpTableStru.MACODR, the value the SO branch
                    ' always places in Text830.
                    If Not IsDBNull(Rs20.Fields("ACODR").Value) And Rs20.Fields("ACODR").Value <> "" Then
                        Text89.Text = Rs20.Fields("ACODR").Value
                    Else
                        Text89.Text = ExpTableStru.MACODR
                    End If
                    If Not IsDBNull(Rs20.Fields("SHDT").Value) And Rs20.Fields("SHDT").Value <> "" Then
                        Text810.Text = Rs20.Fields("SHDT").Value
                    Else
                        Text810.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("LCNO").Value) And Rs20.Fields("LCNO").Value <> "" Then
                        Text811.Text = Rs20.Fields("LCNO").Value
                    Else
                        Text811.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("ILNO").Value) And Rs20.Fields("ILNO").Value <> "" Then
                        Text812.Text = Rs20.Fields("ILNO").Value
                    Else
                        Text812.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("INVAMT").Value) And Rs20.Fields("INVAMT").Value <> 0) Then
                        Text813.Text = Rs20.Fields("INVAMT").Value
                    Else
                        Text813.Text = 0
                    End If
                    If (Not IsDBNull(Rs20.Fields("INSPLU").Value) And Rs20.Fields("INSPLU").Value <> 0) Then
                        Text814.Text = Rs20.Fields("INSPLU").Value
                    Else
                        Text814.Text = 10
                    End If
                    If (Not IsDBNull(Rs20.Fields("PREPAY").Value) And Rs20.Fields("PREPAY").Value <> "") Then
                        Text815.Text = Rs20.Fields("PREPAY").Value
                    Else
                        Text815.Text = "PREMIUM PAID USD"
                    End If
                    If (Not IsDBNull(Rs20.Fields("PKCTN").Value) And Rs20.Fields("PKCTN").Value <> 0) Then
                        Text816.Text = Rs20.Fields("PKCTN").Value
                    Else
                        Text816.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("PKINV").Value) And Rs20.Fields("PKINV").Value <> "") Then
                        Text817.Text = Rs20.Fields("PKINV").Value
                    Else
                        Text817.Text = ""
                    End If
                    ' DESA and DESB fill Text818 and Text819 only on this path. With OptBnd1
                    ' checked, those boxes keep their earlier text.
                    If (Not IsDBNull(Rs20.Fields("DESA").Value) And Rs20.Fields("DESA").Value <> "") Then
                        Text818.Text = Rs20.Fields("DESA").Value
                    Else
                        Text818.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("DESB").Value) And Rs20.Fields("DESB").Value <> "") Then
                        Text819.Text = Rs20.Fields("DESB").Value
                    Else
                        Text819.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("DESC").Value) And Rs20.Fields("DESC").Value <> "") Then
                        Text820.Text = Rs20.Fields("DESC").Value
                    Else
                        Text820.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("DESD").Value) And Rs20.Fields("DESD").Value <> "") Then
                        Text821.Text = Rs20.Fields("DESD").Value
                    Else
                        Text821.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4FROM1").Value) And Rs20.Fields("B4FROM1").Value <> "") Then
                        Text822.Text = Rs20.Fields("B4FROM1").Value
                    Else
                        Text822.Text = "範例市範例區範例路1號"
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4FROM2").Value) And Rs20.Fields("B4FROM2").Value <> "") Then
                        Text823.Text = Rs20.Fields("B4FROM2").Value
                    Else
                        Text823.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4TO1").Value) And Rs20.Fields("B4TO1").Value <> "") Then
                        Text824.Text = Rs20.Fields("B4TO1").Value
                    Else
                        Text824.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4TO2").Value) And Rs20.Fields("B4TO2").Value <> "") Then
                        Text825.Text = Rs20.Fields("B4TO2").Value
                    Else
                        Text825.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("B4BY").Value) And Rs20.Fields("B4BY").Value <> "") Then
                        Text826.Text = Rs20.Fields("B4BY").Value
                    Else
                        Text826.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFFROM1").Value) And Rs20.Fields("AFFROM1").Value <> "") Then
                        Text827.Text = Rs20.Fields("AFFROM1").Value
                    Else
                        Text827.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFFROM2").Value) And Rs20.Fields("AFFROM2").Value <> "") Then
                        Text828.Text = Rs20.Fields("AFFROM2").Value
                    Else
                        Text828.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFTO1").Value) And Rs20.Fields("AFTO1").Value <> "") Then
                        Text829.Text = Rs20.Fields("AFTO1").Value
                    Else
                        Text829.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFTO2").Value) And Rs20.Fields("AFTO2").Value <> "") Then
                        Text830.Text = Rs20.Fields("AFTO2").Value
                    Else
                        Text830.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("AFBY").Value) And Rs20.Fields("AFBY").Value <> "") Then
                        Text831.Text = Rs20.Fields("AFBY").Value
                    Else
                        Text831.Text = ""
                    End If
                    ' PDetail controls the terms lines here in the same way, with the same
                    ' defaults and box numbers as the checked path.
                    If PDetail <> "Y" Then
                        If (Not IsDBNull(Rs20.Fields("ITRM0").Value) And Rs20.Fields("ITRM0").Value <> "") Then
                            Text832.Text = Rs20.Fields("ITRM0").Value
                        Else
                            Text832.Text = "ALL RISKS, WAR, STRIKE, ROBBERY,"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM1").Value) And Rs20.Fields("ITRM1").Value <> "") Then
                            Text833.Text = Rs20.Fields("ITRM1").Value
                        Else
                            Text833.Text = "INCLUDING MARITIME RISKS, FROM"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM2").Value) And Rs20.Fields("ITRM2").Value <> "") Then
                            Text834.Text = Rs20.Fields("ITRM2").Value
                        Else
                            Text834.Text = "SELLER'S WAREHOUSE TO BUYER'S"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM3").Value) And Rs20.Fields("ITRM3").Value <> "") Then
                            Text835.Text = Rs20.Fields("ITRM3").Value
                        Else
                            Text835.Text = "WAREHOUSE AT FINAL DESTINATION"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM4").Value) And Rs20.Fields("ITRM4").Value <> "") Then
                            Text836.Text = Rs20.Fields("ITRM4").Value
                        Else
                            Text836.Text = "IN                    "
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM5").Value) And Rs20.Fields("ITRM5").Value <> "") Then
                            Text837.Text = Rs20.Fields("ITRM5").Value
                        Else
                            Text837.Text = "WITH 60 DAYS AT CUSTOM WAREHOUSE"
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM6").Value) And Rs20.Fields("ITRM6").Value <> "") Then
                            Text838.Text = Rs20.Fields("ITRM6").Value
                        Else
                            Text838.Text = ""
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM7").Value) And Rs20.Fields("ITRM7").Value <> "") Then
                            Text839.Text = Rs20.Fields("ITRM7").Value
                        Else
                            Text839.Text = ""
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM8").Value) And Rs20.Fields("ITRM8").Value <> "") Then
                            Text840.Text = Rs20.Fields("ITRM8").Value
                        Else
                            Text840.Text = ""
                        End If
                        If (Not IsDBNull(Rs20.Fields("ITRM9").Value) And Rs20.Fields("ITRM9").Value <> "") Then
                            Text841.Text = Rs20.Fields("ITRM9").Value
                        Else
                            Text841.Text = ""
                        End If
                    End If
                    If (Not IsDBNull(Rs20.Fields("QTYDS1").Value) And Rs20.Fields("QTYDS1").Value <> "") Then
                        Text842.Text = Rs20.Fields("QTYDS1").Value
                    Else
                        Text842.Text = ""
                    End If
                    If (Not IsDBNull(Rs20.Fields("QTYDS2").Value) And Rs20.Fields("QTYDS2").Value <> "") Then
                        Text843.Text = Rs20.Fields("QTYDS2").Value
                    Else
                        Text843.Text = ""
                    End If
                End If
            End If
        End If
        ' OTEXPN becomes "1" on every path: after a load, after a new row is created, and when
        ' PRTFORM matches neither group.
        OTEXPN = "1"

        ' PkInRcdChk is called last, after any seek, insert, null-fill and box loading above has
        ' finished.
        PkInRcdChk()
    End Sub

End Class
