' Walks every record of Rs1 in FCTY index order, copies each record's fields into shared
' form-level variables, and then calls export and status routines that run after those variables
' are filled. Nothing runs when OptKind2 is checked or the recordset is empty. RecordBgn marks
' whether the current record starts a new FCTY group, and TODES and TODBS are set before the
' export calls.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Microsoft.VisualBasic
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Public Sub PiQtToHistory()
        If OptKind2.Checked = True Then Exit Sub

        ' A count of zero or less, including the -1 that ADO gives when the provider cannot report
        ' a count, exits before any record is touched.
        FF1 = Rs1.RecordCount
        If FF1 <= 0 Then Exit Sub
        DD = 1
        Rs1.Requery()
        ' The FCTY index keeps records of one factory next to each other, and the RecordBgn
        ' comparison at the end of the loop depends on that.
        Rs1.Index = "FCTY"
        Rs1.MoveFirst()
        ' The first record's factory seeds B4ConnMfa, and RecordBgn starts as "Y" so the first
        ' record counts as the start of a group.
        B4ConnMfa = Trim(Rs1.Fields("FCTY").Value)
        RecordBgn = "Y"
        While Not Rs1.EOF
            ' Progress caption, for example "3 OF 10" while the third of ten records is handled.
            Me.Text = "系統在處理資料 !!!! " & DD & " OF " & FF1
            MNBR = Rs1.Fields("NBR").Value
            MON = Rs1.Fields("OURNBR").Value
            FNBR = Rs1.Fields("FCTYNBR").Value
            PIN = Rs1.Fields("PINBR").Value
            MBND = Rs1.Fields("BRAND").Value
            MDLA = Rs1.Fields("MODELA").Value
            MDLB = Rs1.Fields("MODELB").Value
            MYE = Rs1.Fields("YEA").Value
            MDS1 = Rs1.Fields("DES1").Value
            MDS2 = Rs1.Fields("DES2").Value
            MDS3 = Rs1.Fields("DES3").Value
            MDS4 = Rs1.Fields("DES4").Value
            MDS5 = Rs1.Fields("DES5").Value
            MDS6 = Rs1.Fields("DES6").Value
            MDS7 = Rs1.Fields("DES7").Value
            MDS8 = Rs1.Fields("DES8").Value
            MDS9 = Rs1.Fields("DES9").Value
            MDS10 = Rs1.Fields("DES10").Value
            MDP1 = Rs1.Fields("DESP1").Value
            MDP2 = Rs1.Fields("DESP2").Value
            MDP3 = Rs1.Fields("DESP3").Value
            MDP4 = Rs1.Fields("DESP4").Value
            MDP5 = Rs1.Fields("DESP5").Value
            MDP6 = Rs1.Fields("DESP6").Value
            MDP7 = Rs1.Fields("DESP7").Value
            MDP8 = Rs1.Fields("DESP8").Value
            MDP9 = Rs1.Fields("DESP9").Value
            MDP10 = Rs1.Fields("DESP10").Value

            ' The DESC and DESE fields are read only for PI; otherwise MDC and MDE keep whatever
            ' values they already held.
            If PIQT = "PI" Then
                MDC1 = Rs1.Fields("DESC1").Value
                MDC2 = Rs1.Fields("DESC2").Value
                MDC3 = Rs1.Fields("DESC3").Value
                MDC4 = Rs1.Fields("DESC4").Value
                MDC5 = Rs1.Fields("DESC5").Value
                MDC6 = Rs1.Fields("DESC6").Value
                MDC7 = Rs1.Fields("DESC7").Value
                MDC8 = Rs1.Fields("DESC8").Value
                MDC9 = Rs1.Fields("DESC9").Value
                MDC10 = Rs1.Fields("DESC10").Value

                MDE1 = Rs1.Fields("DESE1").Value
                MDE2 = Rs1.Fields("DESE2").Value
                MDE3 = Rs1.Fields("DESE3").Value
                MDE4 = Rs1.Fields("DESE4").Value
                MDE5 = Rs1.Fields("DESE5").Value
                MDE6 = Rs1.Fields("DESE6").Value
                MDE7 = Rs1.Fields("DESE7").Value
                MDE8 = Rs1.Fields("DESE8").Value
                MDE9 = Rs1.Fields("DESE9").Value
                MDE10 = Rs1.Fields("DESE10").Value
            End If

            MQ = Rs1.Fields("QTY").Value
            MU = Rs1.Fields("UNIT").Value
            MQUP = Rs1.Fields("QUP").Value
            MUP = Rs1.Fields("UP").Value
            MFA = Trim(Rs1.Fields("FCTY").Value)
            MC = Rs1.Fields("CST").Value
            ' MC and MNOW both take the CST field.
            MNOW = Rs1.Fields("CST").Value
            MPIC = Rs1.Fields("PICST").Value
            MMEA = Rs1.Fields("MEA").Value
            MPQ = Rs1.Fields("QNTY").Value
            MCFT = Rs1.Fields("PACK").Value
            MNW = Rs1.Fields("NW").Value
            MGW = Rs1.Fields("GW").Value
            PiQtMfaRate = Rs1.Fields("CRUSD").Value
            PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
            PiQtMFaMea = Rs1.Fields("CFTCBM").Value
            MSASONB = Rs1.Fields("SASONBR").Value
            MBARCODENB = Rs1.Fields("BARCODENBR").Value
            MNCMNBR = Rs1.Fields("NCMNBR").Value
            SPMRK42 = Rs1.Fields("SPMARK").Value
            SPMRK43 = Rs1.Fields("SPMARKCSTM").Value

            ' TODES is "N" by default; it is "Y" only for the PiToCstm call.
            TODES = "N"
            TODBS = "Y"

            ' For HKS the factory, customer and country exports are skipped, but the status
            ' routines below still run.
            If CaseType <> "HKS" Then
                If Trim(MFA) <> "" Then
                    FAMD = "Y"
                    PiToMdb()
                    Text = "TO FCTY  " & MFA
                    PiToFcty()
                End If

                ' Any one condition is enough: MPIC 0, MFA blank and MQUP 5 still exports.
                If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then

                    TODES = "Y"
                    PiToCstm()

                    TODES = "N"
                    PiToCnty()
                End If
            End If
            ' MPUMK is not read from Rs1, so this test uses whatever value it already holds.
            If Trim(MPUMK) = "P" Then ItemToOdstatu()
            ItemToQtstatu()
            Rs1.MoveNext()
            ' After the move, the next record's factory is compared with the previous one:
            ' factories A, A, B give RecordBgn values Y, N, Y.
            If Not Rs1.EOF Then
                If Trim(Rs1.Fields("FCTY").Value) <> Trim(B4ConnMfa) Then
                    RecordBgn = "Y"
                Else
                    RecordBgn = "N"
                End If
                B4ConnMfa = Trim(Rs1.Fields("FCTY").Value)
            End If
            DD = DD + 1
        End While
    End Sub
End Class
