' Caps how many characters users can type into the form's text boxes Text80 to Text832 and
' Text8101. The first 23 boxes get fixed limits, and the limits for Text823 onward depend on the
' value of ExpTableStru.PRTFORM, so that value should be set before this method runs.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MaxLength only restricts typing and pasting by the user; text assigned from code is not cut
    ''' to these limits.
    ''' </summary>
    Public Sub PKINRCDMaxLength()
        Text80.MaxLength = 30        'name
        Text81.MaxLength = 30        'address
        Text82.MaxLength = 30
        Text83.MaxLength = 30
        Text84.MaxLength = 30        'address
        Text85.MaxLength = 30        'attention
        Text86.MaxLength = 30        'attention
        Text87.MaxLength = 30
        Text88.MaxLength = 30        'att tel
        Text89.MaxLength = 30        'att fax        

        ' Text810 to Text819 allow 20 characters each, against 30 for Text80 to Text89.
        Text810.MaxLength = 20        'liscense
        Text811.MaxLength = 20        'license
        Text812.MaxLength = 20        'leaflet
        Text813.MaxLength = 20        'baiter 1
        Text814.MaxLength = 20        'baiter 2
        Text815.MaxLength = 20         'baiter 3
        Text816.MaxLength = 20        'baiter 4
        Text817.MaxLength = 20        'baiter 5
        Text818.MaxLength = 20        'baiter 6
        Text819.MaxLength = 20        'baiter 7

        Text820.MaxLength = 80        'date
        Text821.MaxLength = 80        'terms
        Text822.MaxLength = 30

        ' Or evaluates every comparison rather than stopping at the first match. For example,
        ' "PKMAIL" takes this branch and limits Text823 to 14 characters, while any unlisted
        ' value, including an empty one, takes the Else branch with 80.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or _
           ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "NCMINV" Or _
           ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or _
           ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "WTPRNT" Or _
           ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or _
           ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPK" Then

            Text823.MaxLength = 14               'omo kin
            Text824.MaxLength = 50               'namaka mshiten
            Text825.MaxLength = 30               'kanri no
            Text826.MaxLength = 50               'meni email
            Text827.MaxLength = 60               'gaityuhin
            Text828.MaxLength = 60               'sonota
            Text829.MaxLength = 60               'bikou
            Text830.MaxLength = 55               'comment i
            Text831.MaxLength = 51                'comment ii
            Text832.MaxLength = 51
            Text8101.MaxLength = 60              'jyubunka

        Else
            '-- 2012/01/16
            Text823.MaxLength = 80        'omokin
            ' This branch sets no limit for Text832, so that box keeps whatever MaxLength it
            ' already had.
            Text824.MaxLength = 80        'kanri no

            Text825.MaxLength = 80        'Irai Rireki
            Text826.MaxLength = 80        'seal

            Text827.MaxLength = 80        'comment i
            Text828.MaxLength = 80        'comment ii
            Text829.MaxLength = 60
            Text830.MaxLength = 60
            Text831.MaxLength = 60
            ' Text8101 gets 60 characters in both branches.
            Text8101.MaxLength = 60       'jyubunka

        End If

    End Sub

End Class
