' Adds to the ProSinMdl01 module a routine whose empty body does nothing when called.
Imports PELNEREX.ModConstantes
Imports PELNEREX.ModEstructuras
Imports PELNEREX.ModVariables
Imports PELNEREX.ModFunciones
Imports PELNEREX.ModProcedimientos
Imports PELNEREX.ModProcedimientos_002

Partial Module ProSinMdl01

    ''' <summary>
    ''' drvpath has no As clause, so it is typed Object; it is never read.
    ''' </summary>
    Public Sub ShowDriveInfo(ByVal drvpath)
    End Sub


End Module
