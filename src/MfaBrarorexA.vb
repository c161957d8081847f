' Declares public module-level variables that the whole project shares as global state.
Imports ADODB
Imports PELNEREX.MfaHdl
Imports PELNEREX.GenMod
Imports ADOX
Imports Microsoft.Office.Interop
Partial Module MfaBrarorexA
   Public OvsDir As String
   Public FelProOpen As String
   Public ChOrTw As String
   Public ChOrTwMdb As String
   Public CreTwTable As String
   Public NoMrpInStk As String
   ''' <summary>
   ''' No type is given, so this holds an Object.
   ''' </summary>
   Public MidDate
   Public MidTime As String
   Public SFADLR
End Module
