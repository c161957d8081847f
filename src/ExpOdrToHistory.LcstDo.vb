' Copies one of four staged value sets (a cost, the Lfa and Lfn strings, and four Double amounts)
' into seven fields of Rsauto's current record, with one routine per pairing of set and field
' group. Field groups are named by suffix and prefix: 5/E, 4/D and 3/C. Each group is written by
' two routines, so whichever runs later overwrites the earlier values. The routines only assign
' values; nothing here moves or commits the record.
Imports ADODB
Module ExpOdrToHistory
    Public LCst1 As Double
    ''' <summary>
    ''' Set 1 goes only to the 5/E group, which it shares with Lcst12Do.
    ''' </summary>
    Sub Lcst1Do()
        Rsauto.Fields("COST5").Value = LCst1
        Rsauto.Fields("FCTY5").Value = Lfa1
        Rsauto.Fields("FENBR").Value = Lfn1
        Rsauto.Fields("EQNTY").Value = Lq1
        Rsauto.Fields("EPACK").Value = Lcft1
        Rsauto.Fields("ENW").Value = Lnw1
        Rsauto.Fields("EGW").Value = Lgw1
    End Sub

    Public LCst2 As Double
    Sub Lcst12Do()
        Rsauto.Fields("COST5").Value = LCst2
        Rsauto.Fields("FCTY5").Value = Lfa2
        Rsauto.Fields("FENBR").Value = Lfn2
        Rsauto.Fields("EQNTY").Value = Lq2
        Rsauto.Fields("EPACK").Value = Lcft2
        Rsauto.Fields("ENW").Value = Lnw2
        Rsauto.Fields("EGW").Value = Lgw2
    End Sub

    Public LCst3 As Double
    ''' <summary>
    ''' Set 2 has two targets: this routine fills the 4/D group, while Lcst12Do fills 5/E.
    ''' </summary>
    Sub Lcst2Do()
        Rsauto.Fields("COST4").Value = LCst2
        Rsauto.Fields("FCTY4").Value = Lfa2
        Rsauto.Fields("FDNBR").Value = Lfn2
        Rsauto.Fields("DQNTY").Value = Lq2
        Rsauto.Fields("DPACK").Value = Lcft2
        Rsauto.Fields("DNW").Value = Lnw2
        Rsauto.Fields("DGW").Value = Lgw2
    End Sub

    Sub Lcst23Do()
        Rsauto.Fields("COST4").Value = LCst3
        Rsauto.Fields("FCTY4").Value = Lfa3
        Rsauto.Fields("FDNBR").Value = Lfn3
        Rsauto.Fields("DQNTY").Value = Lq3
        Rsauto.Fields("DPACK").Value = Lcft3
        Rsauto.Fields("DNW").Value = Lnw3
        Rsauto.Fields("DGW").Value = Lgw3
    End Sub

    Public LCst4 As Double
    ''' <summary>
    ''' Set 3 likewise reaches either 3/C here or 4/D through Lcst23Do, and set 4 reaches only 3/C,
    ''' through Lcst34Do.
    ''' </summary>
    Sub Lcst3Do()
        Rsauto.Fields("COST3").Value = LCst3
        Rsauto.Fields("FCTY3").Value = Lfa3
        Rsauto.Fields("FCNBR").Value = Lfn3
        Rsauto.Fields("CQNTY").Value = Lq3
        Rsauto.Fields("CPACK").Value = Lcft3
        Rsauto.Fields("CNW").Value = Lnw3
        Rsauto.Fields("CGW").Value = Lgw3
    End Sub

    Sub Lcst34Do()
        Rsauto.Fields("COST3").Value = LCst4
        Rsauto.Fields("FCTY3").Value = Lfa4
        Rsauto.Fields("FCNBR").Value = Lfn4
        Rsauto.Fields("CQNTY").Value = Lq4
        Rsauto.Fields("CPACK").Value = Lcft4
        Rsauto.Fields("CNW").Value = Lnw4
        Rsauto.Fields("CGW").Value = Lgw4
    End Sub

    ''' <summary>
    ''' The copy routines read these at call time, so they must hold the order's values before any
    ''' of them runs.
    ''' </summary>
    Public Lfa1 As String, Lfa2 As String, Lfa3 As String, Lfa4 As String
    Public Lfn1 As String, Lfn2 As String, Lfn3 As String, Lfn4 As String
    Public Lq1 As Double, Lq2 As Double, Lq3 As Double, Lq4 As Double
    Public Lcft1 As Double, Lcft2 As Double, Lcft3 As Double, Lcft4 As Double
    Public Lnw1 As Double, Lnw2 As Double, Lnw3 As Double, Lnw4 As Double
    Public Lgw1 As Double, Lgw2 As Double, Lgw3 As Double, Lgw4 As Double
End Module
