' Caps how many characters each text box on this form accepts: one group always gets fixed limits,
' and a second group gets limits chosen from the print form code in ExpTableStru.PRTFORM.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MaxLength only limits what the user enters; text assigned in code is not cut short, so
    ''' values loaded into these boxes can still exceed these limits.
    ''' </summary>
    Sub PKINRCDMaxLength()   '*1*4
        Text80.MaxLength = 30
        Text81.MaxLength = 30
        Text82.MaxLength = 30
        Text83.MaxLength = 30 '*1*5
        Text84.MaxLength = 30
        Text85.MaxLength = 30
        Text86.MaxLength = 30
        Text87.MaxLength = 30
        Text88.MaxLength = 30
        Text89.MaxLength = 30 '*1*4
        Text810.MaxLength = 20
        Text811.MaxLength = 20 '*1*4
        Text812.MaxLength = 20
        Text813.MaxLength = 20
        Text814.MaxLength = 20
        Text815.MaxLength = 20
        Text816.MaxLength = 20
        Text817.MaxLength = 20
        Text818.MaxLength = 20
        Text819.MaxLength = 20 '*1*5
        Text820.MaxLength = 80
        Text821.MaxLength = 80
        Text822.MaxLength = 30 '*1*5
        ' Any one of these twelve codes selects the tighter per-field limits; every other code
        ' takes the wider limits in the Else branch.
        If ExpTableStru.PRTFORM = "PKPRNT" Or _
           ExpTableStru.PRTFORM = "PKMAIL" Or _
           ExpTableStru.PRTFORM = "PKEXCEL" Or _
           ExpTableStru.PRTFORM = "NCMINV" Or _
           ExpTableStru.PRTFORM = "INPRNT" Or _
           ExpTableStru.PRTFORM = "INMAIL" Or _
           ExpTableStru.PRTFORM = "INEXCEL" Or _
           ExpTableStru.PRTFORM = "WTPRNT" Or _
           ExpTableStru.PRTFORM = "WTEXCEL" Or _
           ExpTableStru.PRTFORM = "PIFBND" Or _
           ExpTableStru.PRTFORM = "RTMEXICO" Or _
           ExpTableStru.PRTFORM = "MEXICOPK" Then '*1*4
            ' For example, with PRTFORM equal to "PIFBND", Text823 accepts at most 14 characters
            ' instead of 80.
            Text823.MaxLength = 14 '*1*2
            Text824.MaxLength = 50
            Text825.MaxLength = 30 '*1*8
            Text826.MaxLength = 50
            Text827.MaxLength = 60
            Text828.MaxLength = 60
            Text829.MaxLength = 60
            Text830.MaxLength = 55
            Text831.MaxLength = 51
            Text832.MaxLength = 51
            Text8101.MaxLength = 60
        Else
            ' Text832 is not set on this path, so it keeps whatever limit it had before the call.
            Text823.MaxLength = 80
            Text824.MaxLength = 80
            Text825.MaxLength = 80 '*1*8
            Text826.MaxLength = 80
            Text827.MaxLength = 80
            Text828.MaxLength = 80
            Text829.MaxLength = 60
            Text830.MaxLength = 60
            Text831.MaxLength = 60
            Text8101.MaxLength = 60
        End If
    End Sub

End Class
