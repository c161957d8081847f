' Loads the Rs20 row keyed by ExpTableStru.PINO and PKTRN into the form's Text8xx boxes. A
' shipping-order layout is used when PRTFORM is SO or CMBSO, and an insurance layout when it is
' INSU or CMBINSU. If no row matches, a row is inserted with every column of ADO type 202 set to
' blank and every other column set to 0, keyed by PINUMBER and a trimmed BATCH, and the boxes are
' left untouched. If a row exists, its NULL columns are first overwritten and saved, and then each
' column is copied into its box, with fixed defaults, other boxes or shared values used when a
' column is blank. The same box numbers carry different columns in the two layouts. Afterwards
' OTEXPN is set to "1" and PkInRcdChk runs, whatever PRTFORM held.
Imports ADODB
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads shared state from ExpTableStru (PRTFORM, PINO, PKTRN, MCNTY, MACODR), from PDetail,
    ''' and from the controls Text52 and OptBnd1, and writes ExpTableStru.SHMRK as a side effect.
    ''' Rs20 must already be open on an index whose keys are PINO then PKTRN, because Seek takes the
    ''' key values in that order.
    ''' </summary>
    Public Sub SoInsDataChk()
        ' SO and CMBSO share one layout. PRTFORM holds a single string, so at most one of the two
        ' PRTFORM blocks runs on a given call.
        If (ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO") Then
            ' Seek looks up the composite key. When no row matches, ADO leaves the recordset at
            ' EOF, and the next test uses that to choose between inserting a new row and loading
            ' the existing one.
            Rs20.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
            If Rs20.EOF = True Then
                ' The new row gets a value in every column so that later reads never meet NULL.
                ' Type 202 is ADO's adVarWChar, so only columns of that type become ""; every
                ' other column, including text columns of any other ADO type, is set to 0.
                Rs20.AddNew()
                For i As Integer = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(i).Type = 202 Then
                        Rs20.Fields(i).Value = ""
                    Else
                        Rs20.Fields(i).Value = 0
                    End If
                Next
                ' The key columns are written after the blanking loop, so the loop's "" or 0
                ' cannot overwrite them. BATCH stores the trimmed form of PKTRN.
                Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                Rs20.Fields("BATCH").Value = Trim(ExpTableStru.PKTRN)
                ' After this Update, control skips the whole Else branch, so a newly created row
                ' fills no text boxes and they keep whatever they showed before.
                Rs20.Update()
            Else
                ' For an existing row, each NULL column is replaced with "" or 0 and written back
                ' at once. This must run before the reads below. VB's And evaluates both operands,
                ' so Trim and the comparisons run even when IsDBNull is True, and they depend on
                ' the current row no longer holding NULLs.
                For i As Integer = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(i).Value) Then
                        If Rs20.Fields(i).Type = 202 Then
                            Rs20.Fields(i).Value = ""
                        Else
                            Rs20.Fields(i).Value = 0
                        End If
                        ' Update runs once for each column that was NULL. A row with no NULL
                        ' columns is not written here at all.
                        Rs20.Update()
                    End If
                Next
                ' Text80 to Text82 always come from ENNAM, ENADA and ENADB, not from the row.
                Text80.Text = ENNAM
                Text81.Text = ENADA
                Text82.Text = ENADB
                ' Rule for CNSG1 to CNSG3: a value that is empty after trimming counts as blank,
                ' and the box then falls back to the matching box Text8100 to Text8102. For
                ' example, if CNSG2 holds "   ", Text84 receives Text8101.Text.
                If Not IsDBNull(Rs20.Fields("CNSG1").Value) And Trim(Rs20.Fields("CNSG1").Value) <> "" Then
                    Text83.Text = Rs20.Fields("CNSG1").Value
                Else
                    Text83.Text = Text8100.Text
                End If
                If Not IsDBNull(Rs20.Fields("CNSG2").Value) And Trim(Rs20.Fields("CNSG2").Value) <> "" Then
                    Text84.Text = Rs20.Fields("CNSG2").Value
                Else
                    Text84.Text = Text8101.Text
                End If
                If Not IsDBNull(Rs20.Fields("CNSG3").Value) And Trim(Rs20.Fields("CNSG3").Value) <> "" Then
                    Text85.Text = Rs20.Fields("CNSG3").Value
                Else
                    Text85.Text = Text8102.Text
                End If
                ' CNSG4 to CNSG6 and NOTY2 to NOTY3 choose their defaults by country. Only a
                ' trimmed MCNTY equal to "MEXICO" brings in the fixed Mexican texts. For any other
                ' country, a blank CNSG4 falls back to Text8103 and the others fall back to empty.
                If Not IsDBNull(Rs20.Fields("CNSG4").Value) And Trim(Rs20.Fields("CNSG4").Value) <> "" Then
                    Text86.Text = Rs20.Fields("CNSG4").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text86.Text = ""
                    Else
                        Text86.Text = Text8103.Text
                    End If
                End If
                ' When MCNTY is MEXICO and CNSG5 is blank, Text87 gets a fixed contact line
                ' instead of staying empty.
                If Not IsDBNull(Rs20.Fields("CNSG5").Value) And Trim(Rs20.Fields("CNSG5").Value) <> "" Then
                    Text87.Text = Rs20.Fields("CNSG5").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text87.Text = "**TEL:5255-5550-0100  ATTN:JOHN DOE"
                    Else
                        Text87.Text = ""
                    End If
                End If
                ' CNSG6 follows the same country rule, with a fixed line of contact addresses as
                ' the Mexican default.
                If Not IsDBNull(Rs20.Fields("CNSG6").Value) And Trim(Rs20.Fields("CNSG6").Value) <> "" Then
                    Text88.Text = Rs20.Fields("CNSG6").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text88.Text = "JDOE@consignee.example  ASMITH@consignee.example"
                    Else
                        Text88.Text = ""
                    End If
                End If
                ' Both country branches give the same fixed text, so Text89 is never left blank.
                If Not IsDBNull(Rs20.Fields("NOTY1").Value) And Trim(Rs20.Fields("NOTY1").Value) <> "" Then
                    Text89.Text = Rs20.Fields("NOTY1").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text89.Text = "SAME AS CONSIGNEE"
                    Else
                        Text89.Text = "SAME AS CONSIGNEE"
                    End If
                End If
                If Not IsDBNull(Rs20.Fields("NOTY2").Value) And Trim(Rs20.Fields("NOTY2").Value) <> "" Then
                    Text810.Text = Rs20.Fields("NOTY2").Value
                Else
                    ' For Mexico, the blank-NOTY2 default is a single period, not an empty string.
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        Text810.Text = "."
                    Else
                        Text810.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs20.Fields("NOTY3").Value) And Trim(Rs20.Fields("NOTY3").Value) <> "" Then
                    Text811.Text = Rs20.Fields("NOTY3").Value
                Else
                    If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                        ' For Mexico, a blank NOTY3 is replaced by a fixed phone, fax and tax-id
                        ' line.
                        Text811.Text = "*TEL:02-55500100 FAX:02-55500101/02 TAXID:12345678"
                    Else
                        Text811.Text = ""
                    End If
                End If
                ' NOTY4 and NOTY5 have no country-specific default; a blank value clears the box.
                If Not IsDBNull(Rs20.Fields("NOTY4").Value) And Trim(Rs20.Fields("NOTY4").Value) <> "" Then
                    Text812.Text = Rs20.Fields("NOTY4").Value
                Else
                    Text812.Text = ""
                End If
                If Not IsDBNull(Rs20.Fields("NOTY5").Value) And Trim(Rs20.Fields("NOTY5").Value) <> "" Then
                    Text813.Text = Rs20.Fields("NOTY5").Value
                Else
                    Text813.Text = ""
                End If
                ' VESSEL is tested only for NULL, not for blank, so an empty or space-only value
                ' is copied through as it is and overwrites Text814.
                If Not IsDBNull(Rs20.Fields("VESSEL").Value) Then
                    Text814.Text = Rs20.Fields("VESSEL").Value
                End If
                ' SHPRT, TRSPT, DESA to DESD, LCNO and SONO have no Else branch. When the column
                ' is blank, the box keeps whatever text it already had, which may differ from what
                ' the row stores.
                If Not IsDBNull(Rs20.Fields("SHPRT").Value) And Trim(Rs20.Fields("SHPRT").Value) <> "" Then
                    Text815.Text = Rs20.Fields("SHPRT").Value
                End If

                ' Unlike SHPRT, a blank DSTNBL clears Text816 instead of leaving its earlier text.
                If Not IsDBNull(Rs20.Fields("DSTNBL").Value) And Trim(Rs20.Fields("DSTNBL").Value) <> "" Then
                    Text816.Text = Rs20.Fields("DSTNBL").Value
                Else
                    Text816.Text = ""
                End If
                If Not IsDBNull(Rs20.Fields("TRSPT").Value) And Trim(Rs20.Fields("TRSPT").Value) <> "" Then
                    Text817.Text = Rs20.Fields("TRSPT").Value
                End If
                If Not IsDBNull(Rs20.Fields("DESA").Value) And Trim(Rs20.Fields("DESA").Value) <> "" Then
                    Text818.Text = Rs20.Fields("DESA").Value
                End If
                If Not IsDBNull(Rs20.Fields("DESB").Value) And Trim(Rs20.Fields("DESB").Value) <> "" Then
                    Text819.Text = Rs20.Fields("DESB").Value
                End If
                If Not IsDBNull(Rs20.Fields("DESC").Value) And Trim(Rs20.Fields("DESC").Value) <> "" Then
                    Text820.Text = Rs20.Fields("DESC").Value
                End If
                If Not IsDBNull(Rs20.Fields("DESD").Value) And Trim(Rs20.Fields("DESD").Value) <> "" Then
                    Text821.Text = Rs20.Fields("DESD").Value
                End If
                If Not IsDBNull(Rs20.Fields("LCNO").Value) And Trim(Rs20.Fields("LCNO").Value) <> "" Then
                    Text822.Text = Rs20.Fields("LCNO").Value
                End If
                ' PKCTN, TGW and TMEA are compared numerically. A zero or NULL value shows as "0",
                ' because VB converts the integer 0 to its string form when it is assigned to
                ' Text.
                If Not IsDBNull(Rs20.Fields("PKCTN").Value) And Rs20.Fields("PKCTN").Value <> 0 Then
                    Text823.Text = Rs20.Fields("PKCTN").Value
                Else
                    Text823.Text = 0
                End If
                ' The companion text columns PKINV, WTINV and MEINV clear their boxes when blank.
                ' Their numeric partners show "0" instead.
                If Not IsDBNull(Rs20.Fields("PKINV").Value) And Trim(Rs20.Fields("PKINV").Value) <> "" Then
                    Text824.Text = Rs20.Fields("PKINV").Value
                Else
                    Text824.Text = ""
                End If
                If Not IsDBNull(Rs20.Fields("TGW").Value) And Rs20.Fields("TGW").Value <> 0 Then
                    Text825.Text = Rs20.Fields("TGW").Value
                Else
                    Text825.Text = 0
                End If
                If Not IsDBNull(Rs20.Fields("WTINV").Value) And Trim(Rs20.Fields("WTINV").Value) <> "" Then
                    Text826.Text = Rs20.Fields("WTINV").Value
                Else
                    Text826.Text = ""
                End If
                If Not IsDBNull(Rs20.Fields("TMEA").Value) And Rs20.Fields("TMEA").Value <> 0 Then
                    Text827.Text = Rs20.Fields("TMEA").Value
                Else
                    Text827.Text = 0
                End If
                If Not IsDBNull(Rs20.Fields("MEINV").Value) And Trim(Rs20.Fields("MEINV").Value) <> "" Then
                    Text828.Text = Rs20.Fields("MEINV").Value
                Else
                    Text828.Text = ""
                End If
                If Not IsDBNull(Rs20.Fields("FRTMRK").Value) And Trim(Rs20.Fields("FRTMRK").Value) <> "" Then
                    Text829.Text = Rs20.Fields("FRTMRK").Value
                Else
                    Text829.Text = ""
                End If
                ' Text830 always shows ExpTableStru.MACODR, whatever the row holds.
                Text830.Text = ExpTableStru.MACODR
                If Not IsDBNull(Rs20.Fields("SONO").Value) And Trim(Rs20.Fields("SONO").Value) <> "" Then
                    Text831.Text = Rs20.Fields("SONO").Value
                End If
                ' The ten shipping marks load only when both SHMK1 and SHMK2 are non-blank. If
                ' either is blank, none are copied and Text832 to Text841 keep their earlier text.
                ' No IsDBNull test is made here, so this line relies on the NULL-fill loop above.
                If Trim(Rs20.Fields("SHMK1").Value) <> "" And Trim(Rs20.Fields("SHMK2").Value) <> "" Then
                    ' SHMArray runs from 0 to 9. Format(n, "##") adds no padding, so the column
                    ' names run SHMK1 to SHMK10. For example, SHMArray 0 reads SHMK1 into Text832,
                    ' and SHMArray 9 reads SHMK10 into Text841.
                    For SHMArray As Integer = 0 To 9
                        ' The built column name is stored in the shared ExpTableStru.SHMRK, so
                        ' after the loop that field holds "SHMK10".
                        ExpTableStru.SHMRK = "SHMK" + Format(SHMArray + 1, "##")
                        If Not IsDBNull(Rs20.Fields(ExpTableStru.SHMRK).Value) And Trim(Rs20.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                            ' Me.Controls finds the box by name in the form's own control
                            ' collection, so Text832 to Text841 must be direct children of the
                            ' form. A blank mark leaves its box unchanged.
                            Me.Controls("Text8" + CStr(SHMArray + 32)).Text = Rs20.Fields(ExpTableStru.SHMRK).Value
                        End If
                    Next
                End If
                ' A trimmed Text52 of "Y" skips all bill-of-lading lines, and Text842 to Text866
                ' keep their current text.
                If Trim(Text52.Text) <> "Y" Then
                    ' BLN11 to BLN35 map onto Text842 to Text866, so BLNn goes to Text8(n+31); for
                    ' example, BLN20 goes to Text851. These columns are tested only for NULL, so
                    ' an empty value is copied and clears the box.
                    If Not IsDBNull(Rs20.Fields("BLN11").Value) Then
                        Text842.Text = Rs20.Fields("BLN11").Value
                    Else
                        Text842.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN12").Value) Then
                        Text843.Text = Rs20.Fields("BLN12").Value
                    Else
                        Text843.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN13").Value) Then
                        Text844.Text = Rs20.Fields("BLN13").Value
                    Else
                        Text844.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN14").Value) Then
                        Text845.Text = Rs20.Fields("BLN14").Value
                    Else
                        Text845.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN15").Value) Then
                        Text846.Text = Rs20.Fields("BLN15").Value
                    Else
                        Text846.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN16").Value) Then
                        Text847.Text = Rs20.Fields("BLN16").Value
                    Else
                        Text847.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN17").Value) Then
                        Text848.Text = Rs20.Fields("BLN17").Value
                    Else
                        Text848.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN18").Value) Then
                        Text849.Text = Rs20.Fields("BLN18").Value
                    Else
                        Text849.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN19").Value) Then
                        Text850.Text = Rs20.Fields("BLN19").Value
                    Else
                        Text850.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN20").Value) Then
                        Text851.Text = Rs20.Fields("BLN20").Value
                    Else
                        Text851.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN21").Value) Then
                        Text852.Text = Rs20.Fields("BLN21").Value
                    Else
                        Text852.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN22").Value) Then
                        Text853.Text = Rs20.Fields("BLN22").Value
                    Else
                        Text853.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN23").Value) Then
                        Text854.Text = Rs20.Fields("BLN23").Value
                    Else
                        Text854.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN24").Value) Then
                        Text855.Text = Rs20.Fields("BLN24").Value
                    Else
                        Text855.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN25").Value) Then
                        Text856.Text = Rs20.Fields("BLN25").Value
                    Else
                        Text856.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN16").Value) Then
                        Text857.Text = Rs20.Fields("BLN26").Value
                    Else
                        Text857.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN27").Value) Then
                        Text858.Text = Rs20.Fields("BLN27").Value
                    Else
                        Text858.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN28").Value) Then
                        Text859.Text = Rs20.Fields("BLN28").Value
                    Else
                        Text859.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN29").Value) Then
                        Text860.Text = Rs20.Fields("BLN29").Value
                    Else
                        Text860.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN30").Value) Then
                        Text861.Text = Rs20.Fields("BLN30").Value
                    Else
                        Text861.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN31").Value) Then
                        Text862.Text = Rs20.Fields("BLN31").Value
                    Else
                        Text862.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN32").Value) Then
                        Text863.Text = Rs20.Fields("BLN32").Value
                    Else
                        Text863.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN33").Value) Then
                        Text864.Text = Rs20.Fields("BLN33").Value
                    Else
                        Text864.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN34").Value) Then
                        Text865.Text = Rs20.Fields("BLN34").Value
                    Else
                        Text865.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("BLN35").Value) Then
                        Text866.Text = Rs20.Fields("BLN35").Value
                    Else
                        Text866.Text = ""
                    End If
                End If
            End If
        End If
        ' INSU and CMBINSU use the insurance layout. The seek, insert and NULL fill repeat the SO
        ' block, and a new row again leaves every box as it was.
        If (ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU") Then
            Rs20.Seek(New Object() {ExpTableStru.PINO, ExpTableStru.PKTRN})
            If Rs20.EOF = True Then
                ' The same blanking applies as in the SO block: columns of type 202 get "" and all
                ' others get 0 before the key columns are set.
                Rs20.AddNew()
                For i As Integer = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(i).Type = 202 Then
                        Rs20.Fields(i).Value = ""
                    Else
                        Rs20.Fields(i).Value = 0
                    End If
                Next
                Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                Rs20.Fields("BATCH").Value = Trim(ExpTableStru.PKTRN)
                Rs20.Update()
            Else
                ' In this layout the checks compare with "" or 0 without Trim, so a space-only
                ' text column counts as filled and its spaces are shown. These comparisons also
                ' depend on the NULL fill in this loop running first.
                For i As Integer = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(i).Value) Then
                        If Rs20.Fields(i).Type = 202 Then
                            Rs20.Fields(i).Value = ""
                        Else
                            Rs20.Fields(i).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next
                ' OptBnd1 chooses between two near-identical fillings. The checked branch skips
                ' VESSEL, SHPRT, DESTN, TRSPT, ACODR and SHDT (Text85 to Text810) and DESA and
                ' DESB (Text818, Text819), so those boxes keep their earlier text. A change to any
                ' shared mapping must be made in both branches.
                If OptBnd1.Checked = True Then
                    ' INSG1 to INSG4 fill Text81 to Text84, the boxes the SO layout fills from
                    ' ENADA, ENADB and the consignee columns.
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
                    'LCNO
                    If Not IsDBNull(Rs20.Fields("LCNO").Value) And Rs20.Fields("LCNO").Value <> "" Then
                        ' LCNO goes to Text811 in this layout, while the SO layout puts LCNO in
                        ' Text822.
                        Text811.Text = Rs20.Fields("LCNO").Value
                    Else
                        Text811.Text = ""
                    End If
                    'ILNO
                    If Not IsDBNull(Rs20.Fields("ILNO").Value) And Rs20.Fields("ILNO").Value <> "" Then
                        Text812.Text = Rs20.Fields("ILNO").Value
                    Else
                        Text812.Text = ""
                    End If
                    ' A zero or NULL INVAMT shows as "0".
                    If Not IsDBNull(Rs20.Fields("INVAMT").Value) And Rs20.Fields("INVAMT").Value <> 0 Then
                        Text813.Text = Rs20.Fields("INVAMT").Value
                    Else
                        Text813.Text = 0
                    End If
                    ' A zero or NULL INSPLU is displayed as 10, so a stored 0 cannot be told apart
                    ' from an unset value on screen.
                    If Not IsDBNull(Rs20.Fields("INSPLU").Value) And Rs20.Fields("INSPLU").Value <> 0 Then
                        Text814.Text = Rs20.Fields("INSPLU").Value
                    Else
                        Text814.Text = 10
                    End If
                    ' A blank PREPAY shows a fixed premium-paid label instead of staying empty.
                    If Not IsDBNull(Rs20.Fields("PREPAY").Value) And Rs20.Fields("PREPAY").Value <> "" Then
                        Text815.Text = Rs20.Fields("PREPAY").Value
                    Else
                        Text815.Text = "PREMIUM PAID USD"
                    End If
                    ' Unlike the SO layout, a zero PKCTN here gives an empty box rather than "0".
                    If Not IsDBNull(Rs20.Fields("PKCTN").Value) And Rs20.Fields("PKCTN").Value <> 0 Then
                        Text816.Text = Rs20.Fields("PKCTN").Value
                    Else
                        Text816.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("PKINV").Value) And Rs20.Fields("PKINV").Value <> "" Then
                        Text817.Text = Rs20.Fields("PKINV").Value
                    Else
                        Text817.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("DESC").Value) And Rs20.Fields("DESC").Value <> "" Then
                        Text820.Text = Rs20.Fields("DESC").Value
                    Else
                        Text820.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("DESD").Value) And Rs20.Fields("DESD").Value <> "" Then
                        Text821.Text = Rs20.Fields("DESD").Value
                    Else
                        Text821.Text = ""
                    End If
                    ' Only B4FROM1 has a non-empty default, a fixed text. B4FROM2, B4TO1, B4TO2,
                    ' B4BY and the AF columns clear their boxes when blank.
                    If Not IsDBNull(Rs20.Fields("B4FROM1").Value) And Rs20.Fields("B4FROM1").Value <> "" Then
                        Text822.Text = Rs20.Fields("B4FROM1").Value
                    Else
                        Text822.Text = "範例市範例區範例路1號"
                    End If

                    If Not IsDBNull(Rs20.Fields("B4FROM2").Value) And Rs20.Fields("B4FROM2").Value <> "" Then
                        Text823.Text = Rs20.Fields("B4FROM2").Value
                    Else
                        Text823.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("B4TO1").Value) And Rs20.Fields("B4TO1").Value <> "" Then
                        Text824.Text = Rs20.Fields("B4TO1").Value
                    Else
                        Text824.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("B4TO2").Value) And Rs20.Fields("B4TO2").Value <> "" Then
                        Text825.Text = Rs20.Fields("B4TO2").Value
                    Else
                        Text825.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("B4BY").Value) And Rs20.Fields("B4BY").Value <> "" Then
                        Text826.Text = Rs20.Fields("B4BY").Value
                    Else
                        Text826.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFFROM1").Value) And Rs20.Fields("AFFROM1").Value <> "" Then
                        Text827.Text = Rs20.Fields("AFFROM1").Value
                    Else
                        Text827.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFFROM2").Value) And Rs20.Fields("AFFROM2").Value <> "" Then
                        Text828.Text = Rs20.Fields("AFFROM2").Value
                    Else
                        Text828.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFTO1").Value) And Rs20.Fields("AFTO1").Value <> "" Then
                        Text829.Text = Rs20.Fields("AFTO1").Value
                    Else
                        Text829.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFTO2").Value) And Rs20.Fields("AFTO2").Value <> "" Then
                        Text830.Text = Rs20.Fields("AFTO2").Value
                    Else
                        Text830.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFBY").Value) And Rs20.Fields("AFBY").Value <> "" Then
                        Text831.Text = Rs20.Fields("AFBY").Value
                    Else
                        Text831.Text = ""
                    End If
                    ' When PDetail is "Y", Text832 to Text841 are not touched at all. Otherwise
                    ' ITRM0 to ITRM9 fill them: ITRM0 to ITRM5 fall back to fixed clause lines,
                    ' and ITRM6 to ITRM9 fall back to empty.
                    If Not PDetail = "Y" Then
                        If Not IsDBNull(Rs20.Fields("ITRM0").Value) And Rs20.Fields("ITRM0").Value <> "" Then
                            Text832.Text = Rs20.Fields("ITRM0").Value
                        Else
                            Text832.Text = "ALL RISKS, WAR, STRIKE, ROBBERY,"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM1").Value) And Rs20.Fields("ITRM1").Value <> "" Then
                            Text833.Text = Rs20.Fields("ITRM1").Value
                        Else
                            Text833.Text = "INCLUDING MARITIME RISKS, FROM"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM2").Value) And Rs20.Fields("ITRM2").Value <> "" Then
                            Text834.Text = Rs20.Fields("ITRM2").Value
                        Else
                            Text834.Text = "SELLER'S WAREHOUSE TO BUYER'S"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM3").Value) And Rs20.Fields("ITRM3").Value <> "" Then
                            Text835.Text = Rs20.Fields("ITRM3").Value
                        Else
                            Text835.Text = "WAREHOUSE AT FINAL DESTINATION"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM4").Value) And Rs20.Fields("ITRM4").Value <> "" Then
                            Text836.Text = Rs20.Fields("ITRM4").Value
                        Else
                            ' The default is "IN" followed by trailing spaces. Those spaces are
                            ' part of the text and are kept in the box.
                            Text836.Text = "IN                    "
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM5").Value) And Rs20.Fields("ITRM5").Value <> "" Then
                            Text837.Text = Rs20.Fields("ITRM5").Value
                        Else
                            Text837.Text = "WITH 60 DAYS AT CUSTOM WAREHOUSE"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM6").Value) And Rs20.Fields("ITRM6").Value <> "" Then
                            Text838.Text = Rs20.Fields("ITRM6").Value
                        Else
                            Text838.Text = ""
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM7").Value) And Rs20.Fields("ITRM7").Value <> "" Then
                            Text839.Text = Rs20.Fields("ITRM7").Value
                        Else
                            Text839.Text = ""
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM8").Value) And Rs20.Fields("ITRM8").Value <> "" Then
                            Text840.Text = Rs20.Fields("ITRM8").Value
                        Else
                            Text840.Text = ""
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM9").Value) And Rs20.Fields("ITRM9").Value <> "" Then
                            Text841.Text = Rs20.Fields("ITRM9").Value
                        Else
                            Text841.Text = ""
                        End If
                    End If
                    ' QTYDS1 and QTYDS2 go to Text842 and Text843, the same boxes the SO layout
                    ' uses for BLN11 and BLN12.
                    If Not IsDBNull(Rs20.Fields("QTYDS1").Value) And Rs20.Fields("QTYDS1").Value <> "" Then
                        Text842.Text = Rs20.Fields("QTYDS1").Value
                    Else
                        Text842.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("QTYDS2").Value) And Rs20.Fields("QTYDS2").Value <> "" Then
                        Text843.Text = Rs20.Fields("QTYDS2").Value
                    Else
                        Text843.Text = ""
                    End If
                Else
                    ' Unchecked OptBnd1: the full set of insurance columns is filled, and each
                    ' blank column clears its box or takes a default.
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
                    ' Unlike the SO layout, VESSEL is also tested for blank here, and it lands in
                    ' Text85 rather than Text814.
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
                    ' DESTN appears only in this branch; Text87 is cleared when DESTN is blank.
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
                    ' A blank ACODR falls back to ExpTableStru.MACODR, the same value the SO
                    ' layout puts in Text830.
                    If Not IsDBNull(Rs20.Fields("ACODR").Value) And Rs20.Fields("ACODR").Value <> "" Then
                        Text89.Text = Rs20.Fields("ACODR").Value
                    Else
                        Text89.Text = ExpTableStru.MACODR
                    End If
                    ' SHDT is compared as text with "", and a blank value clears Text810.
                    If Not IsDBNull(Rs20.Fields("SHDT").Value) And Rs20.Fields("SHDT").Value <> "" Then
                        Text810.Text = Rs20.Fields("SHDT").Value
                    Else
                        Text810.Text = ""
                    End If
                    ' From here on, the mappings match the checked branch for LCNO, ILNO, INVAMT,
                    ' INSPLU, PREPAY, PKCTN and PKINV.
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
                    If Not IsDBNull(Rs20.Fields("INVAMT").Value) And Rs20.Fields("INVAMT").Value <> 0 Then
                        Text813.Text = Rs20.Fields("INVAMT").Value
                    Else
                        Text813.Text = 0
                    End If
                    ' As in the checked branch, a zero or NULL INSPLU is shown as 10.
                    If Not IsDBNull(Rs20.Fields("INSPLU").Value) And Rs20.Fields("INSPLU").Value <> 0 Then
                        Text814.Text = Rs20.Fields("INSPLU").Value
                    Else
                        Text814.Text = 10
                    End If
                    If Not IsDBNull(Rs20.Fields("PREPAY").Value) And Rs20.Fields("PREPAY").Value <> "" Then
                        Text815.Text = Rs20.Fields("PREPAY").Value
                    Else
                        Text815.Text = "PREMIUM PAID USD"
                    End If
                    ' A zero PKCTN leaves Text816 empty, the same as in the checked branch.
                    If Not IsDBNull(Rs20.Fields("PKCTN").Value) And Rs20.Fields("PKCTN").Value <> 0 Then
                        Text816.Text = Rs20.Fields("PKCTN").Value
                    Else
                        Text816.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("PKINV").Value) And Rs20.Fields("PKINV").Value <> "" Then
                        Text817.Text = Rs20.Fields("PKINV").Value
                    Else
                        Text817.Text = ""
                    End If
                    ' DESA and DESB fill Text818 and Text819 only in this branch; the checked
                    ' branch leaves those boxes as they were.
                    If Not IsDBNull(Rs20.Fields("DESA").Value) And Rs20.Fields("DESA").Value <> "" Then
                        Text818.Text = Rs20.Fields("DESA").Value
                    Else
                        Text818.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("DESB").Value) And Rs20.Fields("DESB").Value <> "" Then
                        Text819.Text = Rs20.Fields("DESB").Value
                    Else
                        Text819.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("DESC").Value) And Rs20.Fields("DESC").Value <> "" Then
                        Text820.Text = Rs20.Fields("DESC").Value
                    Else
                        Text820.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("DESD").Value) And Rs20.Fields("DESD").Value <> "" Then
                        Text821.Text = Rs20.Fields("DESD").Value
                    Else
                        Text821.Text = ""
                    End If
                    ' B4FROM1 again falls back to the same fixed text used in the checked branch.
                    If Not IsDBNull(Rs20.Fields("B4FROM1").Value) And Rs20.Fields("B4FROM1").Value <> "" Then
                        Text822.Text = Rs20.Fields("B4FROM1").Value
                    Else
                        Text822.Text = "範例市範例區範例路1號"
                    End If
                    If Not IsDBNull(Rs20.Fields("B4FROM2").Value) And Rs20.Fields("B4FROM2").Value <> "" Then
                        Text823.Text = Rs20.Fields("B4FROM2").Value
                    Else
                        Text823.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("B4TO1").Value) And Rs20.Fields("B4TO1").Value <> "" Then
                        Text824.Text = Rs20.Fields("B4TO1").Value
                    Else
                        Text824.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("B4TO2").Value) And Rs20.Fields("B4TO2").Value <> "" Then
                        Text825.Text = Rs20.Fields("B4TO2").Value
                    Else
                        Text825.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("B4BY").Value) And Rs20.Fields("B4BY").Value <> "" Then
                        Text826.Text = Rs20.Fields("B4BY").Value
                    Else
                        Text826.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFFROM1").Value) And Rs20.Fields("AFFROM1").Value <> "" Then
                        Text827.Text = Rs20.Fields("AFFROM1").Value
                    Else
                        Text827.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFFROM2").Value) And Rs20.Fields("AFFROM2").Value <> "" Then
                        Text828.Text = Rs20.Fields("AFFROM2").Value
                    Else
                        Text828.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFTO1").Value) And Rs20.Fields("AFTO1").Value <> "" Then
                        Text829.Text = Rs20.Fields("AFTO1").Value
                    Else
                        Text829.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFTO2").Value) And Rs20.Fields("AFTO2").Value <> "" Then
                        Text830.Text = Rs20.Fields("AFTO2").Value
                    Else
                        Text830.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("AFBY").Value) And Rs20.Fields("AFBY").Value <> "" Then
                        Text831.Text = Rs20.Fields("AFBY").Value
                    Else
                        Text831.Text = ""
                    End If
                    ' The same PDetail rule applies: "Y" leaves Text832 to Text841 as they were,
                    ' and ITRM0 to ITRM5 otherwise fall back to the fixed clause lines.
                    If Not PDetail = "Y" Then
                        If Not IsDBNull(Rs20.Fields("ITRM0").Value) And Rs20.Fields("ITRM0").Value <> "" Then
                            Text832.Text = Rs20.Fields("ITRM0").Value
                        Else
                            Text832.Text = "ALL RISKS, WAR, STRIKE, ROBBERY,"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM1").Value) And Rs20.Fields("ITRM1").Value <> "" Then
                            Text833.Text = Rs20.Fields("ITRM1").Value
                        Else
                            Text833.Text = "INCLUDING MARITIME RISKS, FROM"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM2").Value) And Rs20.Fields("ITRM2").Value <> "" Then
                            Text834.Text = Rs20.Fields("ITRM2").Value
                        Else
                            Text834.Text = "SELLER'S WAREHOUSE TO BUYER'S"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM3").Value) And Rs20.Fields("ITRM3").Value <> "" Then
                            Text835.Text = Rs20.Fields("ITRM3").Value
                        Else
                            Text835.Text = "WAREHOUSE AT FINAL DESTINATION"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM4").Value) And Rs20.Fields("ITRM4").Value <> "" Then
                            Text836.Text = Rs20.Fields("ITRM4").Value
                        Else
                            ' As in the checked branch, the ITRM4 default keeps its trailing
                            ' spaces after "IN".
                            Text836.Text = "IN                    "
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM5").Value) And Rs20.Fields("ITRM5").Value <> "" Then
                            Text837.Text = Rs20.Fields("ITRM5").Value
                        Else
                            Text837.Text = "WITH 60 DAYS AT CUSTOM WAREHOUSE"
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM6").Value) And Rs20.Fields("ITRM6").Value <> "" Then
                            Text838.Text = Rs20.Fields("ITRM6").Value
                        Else
                            Text838.Text = ""
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM7").Value) And Rs20.Fields("ITRM7").Value <> "" Then
                            Text839.Text = Rs20.Fields("ITRM7").Value
                        Else
                            Text839.Text = ""
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM8").Value) And Rs20.Fields("ITRM8").Value <> "" Then
                            Text840.Text = Rs20.Fields("ITRM8").Value
                        Else
                            Text840.Text = ""
                        End If
                        If Not IsDBNull(Rs20.Fields("ITRM9").Value) And Rs20.Fields("ITRM9").Value <> "" Then
                            Text841.Text = Rs20.Fields("ITRM9").Value
                        Else
                            Text841.Text = ""
                        End If
                    End If
                    ' QTYDS1 and QTYDS2 close both branches and overwrite Text842 and Text843
                    ' whenever the insurance layout loads an existing row.
                    If Not IsDBNull(Rs20.Fields("QTYDS1").Value) And Rs20.Fields("QTYDS1").Value <> "" Then
                        Text842.Text = Rs20.Fields("QTYDS1").Value
                    Else
                        Text842.Text = ""
                    End If
                    If Not IsDBNull(Rs20.Fields("QTYDS2").Value) And Rs20.Fields("QTYDS2").Value <> "" Then
                        Text843.Text = Rs20.Fields("QTYDS2").Value
                    Else
                        Text843.Text = ""
                    End If
                End If
            End If
        End If
        ' These two steps run after either block, and also when PRTFORM matched none of the four
        ' values. OTEXPN is therefore "1" and PkInRcdChk has run even when no box was filled.
        OTEXPN = "1"
        PkInRcdChk()
    End Sub


End Class
