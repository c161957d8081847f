' Holds program-wide state as public module fields, with no methods of its own. A Module's members
' are shared, so every routine in the project reads and writes the same single copy without
' creating an instance or qualifying the name. Fields come in parallel groups tagged 7, 8, 9, 10,
' 17 and BALL, and many names exist as O-prefixed and M-prefixed twins. A value stays until some
' code overwrites it, so one routine must finish filling a group before another reads it, and
' values from an earlier pass remain unless reset. The ADODB import lets ADODB type names be
' written without qualification.
Imports ADODB
Partial Module APMOD

    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue (midnight, 1 January of year 1), not Nothing,
    ''' so an "unset" check must compare against that value.
    ''' </summary>
    Public MAdoOdrAcntAPARDate As Date
    ''' <summary>
    ''' In VB.NET one As clause covers every name in the list, so both MAP01 and MAP02 are Double
    ''' and start at 0.
    ''' </summary>
    Public MAP01, MAP02 As Double
    Public MRS34UNINVAMTAMT As Double

    ''' <summary>
    ''' The O-prefixed and M-prefixed twins are separate storage, so assigning one never changes the
    ''' other; keeping them in step is left to the code that writes them.
    ''' </summary>
    Public OMAdoOdrAcntAPCCODE As String
    Public NMAdoOdrAcntAPCCODE As String

    ''' <summary>
    ''' String fields start as Nothing until first assigned, so calling a String method on one
    ''' before it is set throws NullReferenceException.
    ''' </summary>
    Public NMAdoOdrAcntAPCUNINVAMTARNO As String
    Public OMAdoOdrAcntAPCUNINVAMTARNO As String
    Public KeyARDgd7ToDgd8 As String

    Public MAdoOdrAcntAPJANCACCT4 As String
    Public OMAdoOdrAcntAPCACCT4 As String
    Public OMAdoOdrAcntAPCUNINVAMTARFOUR As String

    ''' <summary>
    ''' This group of C-tagged fields declares its ARDATE, ARDATEP and ARDATEA fields as Date, which
    ''' matches the AP17 O-prefixed group below.
    ''' </summary>
    Public OMAdoOdrAcntAPCARDATE As Date
    Public OMAdoOdrAcntAPCARDATEPOSI As String
    Public OMAdoOdrAcntAPCARDATEPOSINO As String
    Public OMAdoOdrAcntAPCARDATEPOSILI As String
    Public OMAdoOdrAcntAPCARDATEP As Date
    Public OMAdoOdrAcntAPCARDATEA As Date
    Public OMAdoOdrAcntAPCNRNO As String

    'PD02
    Public OMAdoOdrAcntAPCSNME As String
    Public OMAdoOdrAcntAPCPINUMBER As String
    Public OMAdoOdrAcntAPCODRNBR As String
    'PD03
    Public OMAdoOdrAcntAPCPKNO As String
    Public OMAdoOdrAcntAPITMREC As Double

    Public OMAdoOdrAcntAPWATERNO As String
    Public OMAdoOdrAcntAPWATERNO8 As String
    Public OMAdoOdrAcntAPWATERITMREC As Double

    ''' <summary>
    ''' The AP17 fields repeat the C-tagged layout field for field, including the PD02 and PD03
    ''' sub-groups.
    ''' </summary>
    Public OMAdoOdrAcntAP17CODE As String
    Public OMAdoOdrAcntAP17ACCT4 As String
    Public OMAdoOdrAcntAP17UNINVAMTARFOUR As String
    Public OMAdoOdrAcntAP17UNINVAMTARNO As String
    Public OMAdoOdrAcntAP17ARDATE As Date
    Public OMAdoOdrAcntAP17ARDATEPOSI As String
    Public OMAdoOdrAcntAP17ARDATEPOSINO As String
    Public OMAdoOdrAcntAP17ARDATEPOSILI As String
    Public OMAdoOdrAcntAP17ARDATEP As Date
    Public OMAdoOdrAcntAP17ARDATEA As Date
    Public OMAdoOdrAcntAP17NRNO As String
    'PD02
    Public OMAdoOdrAcntAP17SNME As String
    Public OMAdoOdrAcntAP17PINUMBER As String
    Public OMAdoOdrAcntAP17ODRNBR As String
    'PD03
    Public OMAdoOdrAcntAP17PKNO As String
    Public OMAdoOdrAcntAP17ITMREC As Double

    Public OMAdoOdrAcntAP17WATERNO As String
    ''' <summary>
    ''' This name lacks the O prefix of the fields around it, so it is a separate field from the
    ''' M-prefixed ones declared below.
    ''' </summary>
    Public MAdoOdrAcntAP17WATERNO8 As String
    Public OMAdoOdrAcntAP17WATERITMREC As Double

    Public MAdoOdrAcntAP17ITEMREC As Double
    Public MAdoOdrAcntAP17ACCT4 As String

    Public MAdoOdrAcntAP17ARDATEPOSINO As String
    Public MAdoOdrAcntAP17UNINVAMTARNO As String
    Public MAdoOdrAcntAP17UNINVAMTARFOUR As String
    ''' <summary>
    ''' Although its O-prefixed twin is a Date, this field is a String, so copying between them goes
    ''' through a date-to-text conversion whose format depends on the current culture.
    ''' </summary>
    Public MAdoOdrAcntAP17ARDATE As String
    Public MAdoOdrAcntAP17ARDATEP As Date
    Public MAdoOdrAcntAP17ARDATEA As Date

    Public MAdoOdrAcntAP17CODE As String
    Public MAdoOdrAcntAP17SNME As String

    Public MAdoOdrAcntAP17PINUMBER As String
    Public MAdoOdrAcntAP17PKNO As String
    Public MAdoOdrAcntAP17UNINVAMT As Double
    Public MAdoOdrAcntAP17ITMREC As Double

    Public MAdoOdrAcntAP17WATERNO As String
    Public MAdoOdrAcntAP17WATERFOUR As String
    Public MAdoOdrAcntAP17WATERITMREC As Double

    ''' <summary>
    ''' Every AP7 date field is a String, while AP8, AP9 and AP10 keep ARDATE, ARDATEP and ARDATEA
    ''' as Date, so the same value copied between groups changes type.
    ''' </summary>
    Public MAdoOdrAcntAP7ACCT4 As String
    Public MAdoOdrAcntA7RCUNINVAMTARNO As String
    Public MAdoOdrAcntAP7UNINVAMTARFOUR As String

    Public MAdoOdrAcntAP7ARDATEPOSINO As String
    Public MAdoOdrAcntAP7ARDATE As String
    Public MAdoOdrAcntAP7ARDATEPOSI As String
    Public MAdoOdrAcntAP7ARDATEP As String
    Public MAdoOdrAcntAP7ARDATEA As String

    Public MAdoOdrAcntAP7CODE As String
    Public MAdoOdrAcntAP7SNME As String

    Public MAdoOdrAcntAP7PINUMBER As String
    Public MAdoOdrAcntAP7PKNO As String
    ''' <summary>
    ''' Both amount fields are Double, so totals built by repeated addition can carry binary
    ''' rounding error that Decimal would not.
    ''' </summary>
    Public MAdoOdrAcntAP7UNNETAMT As Double
    Public MAdoOdrAcntAP7UNINVAMT As Double
    Public MAdoOdrAcntAP7UNINVAMTARNO As String
    Public MAdoOdrAcntAP7ITMREC As Double

    Public MAdoOdrAcntAP7WATERNO As String
    Public MAdoOdrAcntAP7WATERNO8 As String

    Public MAdoOdrAcntAP7WATERFOUR As String
    Public MAdoOdrAcntAP7WATERITMREC As Double

    ''' <summary>
    ''' Several AP8 names differ from the pattern of the other groups, for example
    ''' MAdoOdrAcntA8PCUNINVAMTARNO and MAdoOdrAcntAPITEMREC8, so search for the exact spelling
    ''' before renaming or reusing a field.
    ''' </summary>
    Public MAdoOdrAcntAP8ACCT4 As String
    Public MAdoOdrAcntA8PCUNINVAMTARNO As String
    Public MAdoOdrAcntA8PCUNINVAMTARFOUR As String

    Public MAdoOdrAcntAP8ARDATEPOSINO As String
    Public MAdoOdrAcntAP8ARDATE As Date
    Public MAdoOdrAcntAP8ARDATEPOSI As String
    Public MAdoOdrAcntAP8ARDATEP As Date
    Public MAdoOdrAcntAP8ARDATEA As Date

    Public MAdoOdrAcntAP8CODE As String
    Public MAdoOdrAcntAP8SNME As String

    Public MAdoOdrAcntAP8PINUMBER As String
    Public MAdoOdrAcntAP8PKNO As String
    Public MAdoOdrAcntAP8UNNETAMT As Double
    Public MAdoOdrAcntAP8UNINVAMT As Double
    Public MAdoOdrAcntAPITEMREC8 As Double

    Public MAdoOdrAcntAP8WATER As String
    Public MAdoOdrAcntAP8WITEMREC As Double

    Public MAdoOdrAcntAP8WATERFOUR As String
    Public MAdoOdrAcntAP8ARDATEPOSILI As String
    Public MAdoOdrAcntAP8UNINVATAR As Double
    Public MAdoOdrAcntAP8UNINVAMTARNO As String
    Public MAdoOdrAcntAP8ITMREC As Double
    Public MAdoOdrAcntAP8WATERNO As String
    Public MAdoOdrAcntAP8WATERNO8 As String
    Public MAdoOdrAcntAP8WATERITMREC As Double

    ''' <summary>
    ''' These two fields belong to the AP8 set but carry the O prefix, beside the M-prefixed
    ''' MAdoOdrAcntAP8WATERNO and MAdoOdrAcntAP8UNINVAMTARNO declared above.
    ''' </summary>
    Public OMAdoOdrAcntAP8WATERNO As String
    Public OMAdoOdrAcntAP8UNINVAMTARNO As String
    Public MAdoOdrAcntAP8UNINVAMTARFOUR As String

    Public MAdoOdrAcntAP9UNINVATAR As Double
    Public MAdoOdrAcntAP9CODE As String
    Public MAdoOdrAcntAP9ACCT4 As String
    Public MAdoOdrAcntAP9UNINVAMTARNO As String
    Public MAdoOdrAcntAP9ARDATE As Date
    Public MAdoOdrAcntAP9ARDATEPOSINO As String
    Public MAdoOdrAcntAP9ARDATEPOSILI As String
    Public MAdoOdrAcntAP9ARDATEP As Date
    Public MAdoOdrAcntAP9ARDATEA As Date
    Public OMAdoOdrAcntAP9UNINVAMTARNO As String
    Public MAdoOdrAcntAP9NRNO As String
    'PD02
    Public MAdoOdrAcntAP9SNME As String
    Public MAdoOdrAcntAP9PINUMBER As String
    Public MAdoOdrAcntAP9ODRNBR As String
    'PD03
    Public MAdoOdrAcntAP9PKNO As String
    Public MAdoOdrAcntAP9ITMREC As Double
    Public MAdoOdrAcntAP9WATERNO As String
    Public MAdoOdrAcntAP9WATERITMREC As Double
    Public OMAdoOdrAcntAP9WATERNO As String
    Public MAdoOdrAcntAP9WATERNO8 As String
    ''' <summary>
    ''' These three fields sit inside the AP9 block but carry no AP9 tag in their names, so their
    ''' role cannot be told from their position.
    ''' </summary>
    Public RS34WATERITMREC As Double
    Public KILLy As String
    Public KEYAPB As String
    Public MAdoOdrAcntAP9UNNETAMT As Double
    Public MAdoOdrAcntAP9UNINVAMT As Double

    ''' <summary>
    ''' AP10 follows the AP9 layout for its date, PD02, PD03 and water fields.
    ''' </summary>
    Public MAdoOdrAcntAP10UNINVATAR As Double
    Public MAdoOdrAcntAP10CODE As String
    Public MAdoOdrAcntAP10ACCT4 As String
    Public MAdoOdrAcntAP10UNINVAMTARNO As String
    Public MAdoOdrAcntAP10ARDATE As Date

    Public MAdoOdrAcntAP10ARDATEPOSINO As String
    Public MAdoOdrAcntAP10ARDATEPOSILI As String
    Public MAdoOdrAcntAP10ARDATEP As Date
    Public MAdoOdrAcntAP10ARDATEA As Date

    Public MAdoOdrAcntAP10NRNO As String
    'PD02
    Public MAdoOdrAcntAP10SNME As String
    Public MAdoOdrAcntAP10PINUMBER As String
    Public MAdoOdrAcntAP10ODRNBR As String
    'PD03
    Public MAdoOdrAcntAP10PKNO As String
    Public MAdoOdrAcntAP10ITMREC As Double

    Public MAdoOdrAcntAP10WATERNO As String
    Public MAdoOdrAcntAP10WATERITMREC As Double
    Public OMAdoOdrAcntAP10WATERNO As String
    Public MAdoOdrAcntAP10UNNETAMT As Double

    ''' <summary>
    ''' The BALL fields hold the figures under the 最後餘額 (final balance) heading, and keep them until
    ''' some routine overwrites them.
    ''' </summary>
    Public MAdoOdrAcntAPBALLACCT4 As String

    '==== 最後餘額 	==================
    Public MAdoOdrAcntAPBALLARDATEPOSINO As String
    Public MAdoOdrAcntAPBALLARDATE As Date
    Public MAdoOdrAcntAPBALLARDATEP As Date
    Public MAdoOdrAcntAPBALLARDATEA As Date
    Public MAdoOdrAcntAPBALLCODE As String
    'PD02
    Public MAdoOdrAcntAPBALLSNME As String
    Public MAdoOdrAcntAPBALLPINUMBER As String
    'PD03
    Public MAdoOdrAcntAPBALLPKNO As String
    ''' <summary>
    ''' Being Double, this field starts at 0 and is not cleared between runs, so any code that adds
    ''' into it must reset it first to avoid carrying a previous total forward.
    ''' </summary>
    Public MAdoOdrAcntAPBALLUNINVATAR As Double 'A8+A9+A10 
    Public MAdoOdrAcntAPBALLUNINVAMTARNO As String
    Public MAdoOdrAcntAPBALLITMREC As Double
    Public MAdoOdrAcntAPBALLWATERNO As String
    Public MAdoOdrAcntAPBALLWATERITMREC As Double
    ''' <summary>
    ''' Like the other O-prefixed fields, these are separate from their M-prefixed counterparts and
    ''' do not track them automatically.
    ''' </summary>
    Public OMAdoOdrAcntAPBALLWATERNO As String
    Public OMAdoOdrAcntAPBALLUNINVAMTARNO As String
End Module
