' Looks up the number typed in TxtNbr0, first in the RsAuto recordset and then in the Rs1
' recordset, and fills the form's text boxes from whichever records match. The RsAuto pass fills
' Text10, Text11 and Text13 through Text117 and records OON and MbHave. The Rs1 pass then needs
' these values to reconcile the OURNBR field before filling Text12 and Text118 through Text135.
' When no record matches, numbers and defaults (MODS1..MODS10, MfaDlr, MfaMea) are filled in
' instead, unless ExpBrarorexA.TutorStatus is "Y" or "X". Each run ends with FctyItemInput. Shared
' fields CHK, MNBR, MON, FNBR, ONBR and OON carry lookup results between the steps.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MbHave becomes True only when the RsAuto record is re-found at the second seek by NBR. The
    ''' Rs1 pass depends on it to decide whether OURNBR must be overwritten.
    ''' </summary>
    Public Sub ChkFctyMdbHaveNbrOrNo()
        Dim MbHave As Boolean = False
        ' Each seek is preceded by Requery so it searches current data. The NBR index is tried
        ' first and OURNBR only on a miss, so a value matching both resolves as an NBR hit.
        RsAuto.Requery()
        RsAuto.Index = "NBR" : RsAuto.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
        If RsAuto.EOF = False Then
            CHK = "MBPNHAVE"
            MNBR = RsAuto.Fields("NBR").Value
            MON = RsAuto.Fields("OURNBR").Value
        Else
            RsAuto.Requery()
            RsAuto.Index = "OURNBR" : RsAuto.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF = False Then
                CHK = "MBONHAVE"
                MNBR = RsAuto.Fields("NBR").Value
                MON = RsAuto.Fields("OURNBR").Value
            Else : CHK = "MBNOHAVE"
            End If
        End If
        If CHK = "MBNOHAVE" Then
            ' With TutorStatus "Y" or "X", the boxes are left untouched when nothing is found.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Else
                Text10.Text = TxtNbr0.Text : Text11.Text = TxtNbr0.Text
                ' The control name is built by concatenation, so DP 2 to 9 gives Text12..Text19
                ' and DP 10 to 17 gives Text110..Text117. For example, DP=10 yields "Text110".
                ' Text17..Text116 are then refilled with the MODS defaults.
                For DP As Integer = 2 To 17 : Me.Controls("Text1" & DP).Text = "" : Next DP
                Text17.Text = MODS1 : Text18.Text = MODS2 : Text19.Text = MODS3
                Text110.Text = MODS4 : Text111.Text = MODS5 : Text112.Text = MODS6
                Text113.Text = MODS7 : Text114.Text = MODS8 : Text115.Text = MODS9
                Text116.Text = MODS10
            End If
        Else
            ' The record is looked up again by its NBR value (MNBR), whichever index found it.
            ' This places the cursor on it for reading fields.
            RsAuto.Requery()
            RsAuto.Index = "NBR" : RsAuto.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF = False Then
                Text10.Text = RsAuto.Fields("NBR").Value
                ONBR = Text10.Text
                Text11.Text = RsAuto.Fields("OURNBR").Value : OON = Text11.Text : MbHave = True
                ' Text12 is cleared here and filled later from the Rs1 record's FCTYNBR.
                Text12.Text = ""
                ' A null field becomes an empty box rather than raising an error on assignment.
                If IsDBNull(RsAuto.Fields("BRAND").Value) = False Then Text13.Text = RsAuto.Fields("BRAND").Value Else Text13.Text = ""
                If IsDBNull(RsAuto.Fields("MODELA").Value) = False Then Text14.Text = RsAuto.Fields("MODELA").Value Else Text14.Text = ""
                If IsDBNull(RsAuto.Fields("MODELB").Value) = False Then Text15.Text = RsAuto.Fields("MODELB").Value Else Text15.Text = ""
                If IsDBNull(RsAuto.Fields("YEA").Value) = False Then Text16.Text = RsAuto.Fields("YEA").Value Else Text16.Text = ""
                If IsDBNull(RsAuto.Fields("DES1").Value) = False Then Text17.Text = RsAuto.Fields("DES1").Value Else Text17.Text = ""
                If IsDBNull(RsAuto.Fields("DES2").Value) = False Then Text18.Text = RsAuto.Fields("DES2").Value Else Text18.Text = ""
                If IsDBNull(RsAuto.Fields("DES3").Value) = False Then Text19.Text = RsAuto.Fields("DES3").Value Else Text19.Text = ""
                If IsDBNull(RsAuto.Fields("DES4").Value) = False Then Text110.Text = RsAuto.Fields("DES4").Value Else Text110.Text = ""
                If IsDBNull(RsAuto.Fields("DES5").Value) = False Then Text111.Text = RsAuto.Fields("DES5").Value Else Text111.Text = ""
                If IsDBNull(RsAuto.Fields("DES6").Value) = False Then Text112.Text = RsAuto.Fields("DES6").Value Else Text112.Text = ""
                If IsDBNull(RsAuto.Fields("DES7").Value) = False Then Text113.Text = RsAuto.Fields("DES7").Value Else Text113.Text = ""
                If IsDBNull(RsAuto.Fields("DES8").Value) = False Then Text114.Text = RsAuto.Fields("DES8").Value Else Text114.Text = ""
                If IsDBNull(RsAuto.Fields("DES9").Value) = False Then Text115.Text = RsAuto.Fields("DES9").Value Else Text115.Text = ""
                If IsDBNull(RsAuto.Fields("DES10").Value) = False Then Text116.Text = RsAuto.Fields("DES10").Value Else Text116.Text = ""
                If IsDBNull(RsAuto.Fields("UNIT").Value) = False Then Text117.Text = RsAuto.Fields("UNIT").Value Else Text117.Text = ""
            Else
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                Else
                    Text10.Text = TxtNbr0.Text : Text11.Text = TxtNbr0.Text
                    For DP As Integer = 2 To 17 : Me.Controls("Text1" & DP).Text = "" : Next DP
                    Text17.Text = MODS1 : Text18.Text = MODS2 : Text19.Text = MODS3
                    Text110.Text = MODS4 : Text111.Text = MODS5 : Text112.Text = MODS6
                    Text113.Text = MODS7 : Text114.Text = MODS8 : Text115.Text = MODS9
                    Text116.Text = MODS10
                End If
            End If
        End If

        ' The Rs1 cascade overwrites CHK, MNBR and MON from the first pass. It tries NBR, then
        ' OURNBR, then FCTYNBR, and sets CHK to FAPNHAVE, FAONHAVE, FAFNHAVE or FANOHAVE.
        Rs1.Requery()
        Rs1.Index = "NBR" : Rs1.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            CHK = "FAPNHAVE"
            MNBR = Rs1.Fields("NBR").Value
            MON = Rs1.Fields("OURNBR").Value
            FNBR = Rs1.Fields("FCTYNBR").Value
        Else
            Rs1.Requery()
            Rs1.Index = "OURNBR" : Rs1.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                CHK = "FAONHAVE"
                MNBR = Rs1.Fields("NBR").Value
                MON = Rs1.Fields("OURNBR").Value
                FNBR = Rs1.Fields("FCTYNBR").Value
            Else
                Rs1.Requery()
                Rs1.Index = "FCTYNBR" : Rs1.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    CHK = "FAFNHAVE"
                    MNBR = Rs1.Fields("NBR").Value
                    MON = Rs1.Fields("OURNBR").Value
                    FNBR = Rs1.Fields("FCTYNBR").Value
                Else : CHK = "FANOHAVE"
                End If
            End If
        End If

        If CHK = "FANOHAVE" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Else
                ' DP 18 to 30 clears Text118..Text130. Text132 and Text133 fall outside that
                ' range, so they are cleared separately before the price, currency and measure
                ' defaults go in.
                For DP As Integer = 18 To 30 : Me.Controls("Text1" & DP).Text = "" : Next DP
                Text132.Text = "" : Text133.Text = ""
                Text125.Text = MfaDlr : Text128.Text = MfaDlr : Text131.Text = MfaDlr
                Text134.Text = MfaDlr : Text135.Text = MfaMea
            End If
            ' Text124 receives MFA on every FANOHAVE run, whatever TutorStatus is.
            Text124.Text = Trim(MFA)
        Else
            ' This runs only when the first pass found the record, and compares the two OURNBR
            ' values after trimming. Rs1 is still on the record found by the cascade, so the
            ' update writes the RsAuto value into that record. MON is then made to agree.
            If MbHave And Trim(MON) <> Trim(OON) Then
                MsgBox("請注意 ! 此工廠此原廠編號所對應的公司編號是 " & MON & " 與總資料庫所對應的公司編號 " & OON & " 不一樣 !! 系統將以總資料庫的公司編號為準 !!")
                Rs1.Fields("OURNBR").Value = Trim(OON) : Rs1.Update() : MON = Trim(OON)
            End If
            ' The Rs1 record is found again by MNBR for reading. Its OURNBR may just have been
            ' updated.
            Rs1.Requery()
            Rs1.Index = "NBR" : Rs1.Seek(MNBR, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                If IsDBNull(Rs1.Fields("FCTYNBR").Value) = False Then Text12.Text = Rs1.Fields("FCTYNBR").Value Else Text12.Text = ""
                If IsDBNull(Rs1.Fields("NOWPRC").Value) = False Then Text118.Text = Rs1.Fields("NOWPRC").Value Else Text118.Text = ""
                If IsDBNull(Rs1.Fields("QNTY").Value) = False Then Text119.Text = Rs1.Fields("QNTY").Value Else Text119.Text = ""
                If IsDBNull(Rs1.Fields("PACK").Value) = False Then Text120.Text = Rs1.Fields("PACK").Value Else Text120.Text = ""
                If IsDBNull(Rs1.Fields("NW").Value) = False Then Text121.Text = Rs1.Fields("NW").Value Else Text121.Text = ""
                If IsDBNull(Rs1.Fields("GW").Value) = False Then Text122.Text = Rs1.Fields("GW").Value Else Text122.Text = ""
                If IsDBNull(Rs1.Fields("MEA").Value) = False Then Text123.Text = Rs1.Fields("MEA").Value Else Text123.Text = ""
                ' Currency fields that are null or only blanks fall back to MfaDlr rather than
                ' staying empty.
                If IsDBNull(Rs1.Fields("PCRY").Value) = False AndAlso Trim(Rs1.Fields("PCRY").Value) <> "" Then Text125.Text = Rs1.Fields("PCRY").Value Else Text125.Text = MfaDlr
                ' A date equal to the 12/30/1899 literal is shown as a blank box, the same as a
                ' null date.
                If IsDBNull(Rs1.Fields("PDTE").Value) = False AndAlso Rs1.Fields("PDTE").Value <> #12/30/1899# Then Text126.Text = Rs1.Fields("PDTE").Value Else Text126.Text = ""
                If IsDBNull(Rs1.Fields("HIPRC").Value) = False Then Text127.Text = Rs1.Fields("HIPRC").Value Else Text127.Text = ""
                If IsDBNull(Rs1.Fields("HCRY").Value) = False AndAlso Trim(Rs1.Fields("HCRY").Value) <> "" Then Text128.Text = Rs1.Fields("HCRY").Value Else Text128.Text = MfaDlr
                If IsDBNull(Rs1.Fields("HDTE").Value) = False AndAlso Rs1.Fields("HDTE").Value <> #12/30/1899# Then Text129.Text = Rs1.Fields("HDTE").Value Else Text129.Text = ""
                If IsDBNull(Rs1.Fields("BSTPRC").Value) = False Then Text130.Text = Rs1.Fields("BSTPRC").Value Else Text130.Text = ""
                If IsDBNull(Rs1.Fields("LCRY").Value) = False AndAlso Trim(Rs1.Fields("LCRY").Value) <> "" Then Text131.Text = Rs1.Fields("LCRY").Value Else Text131.Text = MfaDlr
                If IsDBNull(Rs1.Fields("LDTE").Value) = False AndAlso Rs1.Fields("LDTE").Value <> #12/30/1899# Then Text132.Text = Rs1.Fields("LDTE").Value Else Text132.Text = ""
                If IsDBNull(Rs1.Fields("SASONBR").Value) = False Then Text133.Text = Rs1.Fields("SASONBR").Value Else Text133.Text = ""
                If IsDBNull(Rs1.Fields("CSTDLR").Value) = False AndAlso Trim(Rs1.Fields("CSTDLR").Value) <> "" Then Text134.Text = Rs1.Fields("CSTDLR").Value Else Text134.Text = MfaDlr
                ' CFTCBM falls back to MfaMea when null or blank, matching the default used when
                ' no factory record exists.
                If IsDBNull(Rs1.Fields("CFTCBM").Value) = False AndAlso Trim(Rs1.Fields("CFTCBM").Value) <> "" Then Text135.Text = Rs1.Fields("CFTCBM").Value Else Text135.Text = MfaMea
            Else
                ' If the re-seek by MNBR misses, the same defaults as the not-found case are
                ' applied. Text124, Text132 and Text133 are left as they were.
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                Else
                    For DP As Integer = 18 To 30 : Me.Controls("Text1" & DP).Text = "" : Next DP
                    Text125.Text = MfaDlr : Text128.Text = MfaDlr : Text131.Text = MfaDlr
                    Text134.Text = MfaDlr : Text135.Text = MfaMea
                End If
            End If
        End If
        ' FctyItemInput runs last, after all boxes hold their looked-up or default values, whether
        ' or not either recordset matched.
        FctyItemInput()
    End Sub

End Class
