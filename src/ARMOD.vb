' Holds shared state and nothing else. Every member is a public field of a module, so each one is
' shared and any code in the project can reach it by its bare name. Each value lasts for the life
' of the application. The fields form groups that repeat one set of suffixes (code, account,
' dates, amounts, numbers, item counters) under different prefixes and numbers. Nothing here links
' one group to another, so the code that assigns them must keep them consistent. Only MtaxAR gets
' an explicit value; the rest start at their type defaults until a caller writes them.
Imports System.Drawing.Printing
Partial Module ARMOD
    ''' <summary>
    ''' Set to 0 here, which is also the default for a Double, so it reads the same before and after
    ''' any explicit reset to 0.
    ''' </summary>
    Public MtaxAR As Double = 0

    Public MADOPIMORETLE As String
    ''' <summary>
    ''' As a Date this starts at midnight on 1 January of year 1 (Date.MinValue), not Nothing. Code
    ''' that checks for a date not yet set must compare against that value.
    ''' </summary>
    Public MAdoOdrAcntARARDate As Date
    Public MAR01 As Double
    Public MAR02 As Double
    Public MRS14UNINVAMTAMT As Double
    ''' <summary>
    ''' Both names on this line are String, because in VB.NET the As clause covers every name listed
    ''' before it.
    ''' </summary>
    Public OMAdoOdrAcntARCCODE, NMAdoOdrAcntARCCODE As String
    Public NMAdoOdrAcntARCUNINVAMTARNO As String
    Public OMAdoOdrAcntARCUNINVAMTARNO As String
    Public KeyARDgd7ToDgd8 As String
    Public MAdoOdrAcntARJANCACCT4 As String
    Public OMAdoOdrAcntARCACCT4 As String
    Public OMAdoOdrAcntARCUNINVAMTARFOUR As String
    Public OMAdoOdrAcntARCARDATE As Date
    Public OMAdoOdrAcntARCARDATEPOSI As String
    Public OMAdoOdrAcntARCARDATEPOSINO As String
    Public OMAdoOdrAcntARCARDATEPOSILI As String
    Public OMAdoOdrAcntARCARDATEP As Date
    Public OMAdoOdrAcntARCARDATEA As Date
    Public OMAdoOdrAcntARCNRNO As String
    Public OMAdoOdrAcntARCSNME As String
    Public OMAdoOdrAcntARCPINUMBER As String
    Public OMAdoOdrAcntARCODRNBR As String
    Public OMAdoOdrAcntARCPKNO As String
    Public OMAdoOdrAcntARITMREC As Double
    Public OMAdoOdrAcntARWATERNO As String
    Public OMAdoOdrAcntARWATERNO8 As String
    Public OMAdoOdrAcntARWATERITMREC As Double

    Public OMAdoOdrAcntAR17CODE As String
    Public OMAdoOdrAcntAR17ACCT4 As String
    Public OMAdoOdrAcntAR17UNINVAMTARFOUR As String
    Public OMAdoOdrAcntAR17UNINVAMTARNO As String
    Public OMAdoOdrAcntAR17ARDATE As Date
    Public OMAdoOdrAcntAR17ARDATEPOSI As String
    Public OMAdoOdrAcntAR17ARDATEPOSINO As String
    Public OMAdoOdrAcntAR17ARDATEPOSILI As String
    Public OMAdoOdrAcntAR17ARDATEP As Date
    Public OMAdoOdrAcntAR17ARDATEA As Date
    Public OMAdoOdrAcntAR17NRNO As String
    Public OMAdoOdrAcntAR17SNME As String
    Public OMAdoOdrAcntAR17PINUMBER As String
    Public OMAdoOdrAcntAR17ODRNBR As String
    Public OMAdoOdrAcntAR17PKNO As String
    Public OMAdoOdrAcntAR17ITMREC As Double
    Public OMAdoOdrAcntAR17WATERNO As String
    ''' <summary>
    ''' This field has no O prefix, unlike its neighbours, so it is a separate variable from any
    ''' O-prefixed field of the same suffix.
    ''' </summary>
    Public MAdoOdrAcntAR17WATERNO8 As String
    Public OMAdoOdrAcntAR17WATERITMREC As Double

    ''' <summary>
    ''' ITEMREC here and ITMREC below are two distinct Double fields. Writing one leaves the other
    ''' unchanged.
    ''' </summary>
    Public MAdoOdrAcntAR17ITEMREC As Double
    Public MAdoOdrAcntAR17ACCT4 As String
    Public MAdoOdrAcntAR17ARDATEPOSINO As String
    Public MAdoOdrAcntAR17UNINVAMTARNO As String
    Public MAdoOdrAcntAR17UNINVAMTARFOUR As String
    ''' <summary>
    ''' ARDATE in this group is a String, while ARDATEP and ARDATEA are Date. Moving a value between
    ''' them converts it, and the text form depends on the current culture's date format.
    ''' </summary>
    Public MAdoOdrAcntAR17ARDATE As String
    Public MAdoOdrAcntAR17ARDATEP As Date
    Public MAdoOdrAcntAR17ARDATEA As Date
    Public MAdoOdrAcntAR17CODE As String
    Public MAdoOdrAcntAR17SNME As String
    Public MAdoOdrAcntAR17PINUMBER As String
    Public MAdoOdrAcntAR17PKNO As String
    Public MAdoOdrAcntAR17UNINVAMT As Double
    Public MAdoOdrAcntAR17ITMREC As Double
    Public MAdoOdrAcntAR17WATERNO As String
    Public MAdoOdrAcntAR17WATERFOUR As String
    Public MAdoOdrAcntAR17WATERITMREC As Double



    Public MAdoOdrAcntAR7ACCT4 As String
    Public MAdoOdrAcntA7RCUNINVAMTARNO As String
    Public MAdoOdrAcntAR7UNINVAMTARFOUR As String
    Public MAdoOdrAcntAR7ARDATEPOSINO As String
    ''' <summary>
    ''' All three dates of the 7 group are Strings, while the matching fields of the 8, 9 and 10
    ''' groups are Date. Copying between them converts, and converting an unparsable String to Date
    ''' throws InvalidCastException.
    ''' </summary>
    Public MAdoOdrAcntAR7ARDATE As String
    Public MAdoOdrAcntAR7ARDATEPOSI As String
    Public MAdoOdrAcntAR7ARDATEP As String
    Public MAdoOdrAcntAR7ARDATEA As String
    Public MAdoOdrAcntAR7CODE As String
    Public MAdoOdrAcntAR7SNME As String
    Public MAdoOdrAcntAR7PINUMBER As String
    Public MAdoOdrAcntAR7PKNO As String
    ''' <summary>
    ''' Amounts are held as Double, which is binary floating point. Sums of decimal amounts can
    ''' differ in the last digits, so a test for exactly equal totals can fail even when the amounts
    ''' agree on paper.
    ''' </summary>
    Public MAdoOdrAcntAR7UNNETAMT As Double
    Public MAdoOdrAcntAR7UNINVAMT As Double
    Public MAdoOdrAcntAR7UNINVAMTARNO As String
    Public MAdoOdrAcntAR7ITMREC As Double
    Public MAdoOdrAcntAR7WATERNO As String
    Public MAdoOdrAcntAR7WATERNO8 As String
    Public MAdoOdrAcntAR7WATERFOUR As String
    Public MAdoOdrAcntAR7WATERITMREC As Double


    Public MAdoOdrAcntAR8ACCT4 As String
    Public MAdoOdrAcntA8RCUNINVAMTARNO As String
    Public MAdoOdrAcntA8RCUNINVAMTARFOUR As String
    Public MAdoOdrAcntAR8ARDATEPOSINO As String
    Public MAdoOdrAcntAR8ARDATE As Date
    Public MAdoOdrAcntAR8ARDATEPOSI As String
    Public MAdoOdrAcntAR8ARDATEP As Date
    Public MAdoOdrAcntAR8ARDATEA As Date
    Public MAdoOdrAcntAR8CODE As String
    Public MAdoOdrAcntAR8SNME As String
    Public MAdoOdrAcntAR8PINUMBER As String
    Public MAdoOdrAcntAR8PKNO As String
    Public MAdoOdrAcntAR8UNNETAMT As Double
    Public MAdoOdrAcntAR8UNINVAMT As Double
    Public MAdoOdrAcntARITEMREC8 As Double
    Public MAdoOdrAcntAR8WATER As String
    Public MAdoOdrAcntAR8WITEMREC As Double
    Public MAdoOdrAcntAR8WATERFOUR As String
    Public MAdoOdrAcntAR8ARDATEPOSILI As String
    Public MAdoOdrAcntAR8UNINVATAR As Double
    Public MAdoOdrAcntAR8UNINVAMTARNO As String
    Public MAdoOdrAcntAR8ITMREC As Double
    Public MAdoOdrAcntAR8WATERNO As String
    Public MAdoOdrAcntAR8WATERNO8 As String
    Public MAdoOdrAcntAR8WATERITMREC As Double


    Public OMAdoOdrAcntAR8WATERNO As String
    Public OMAdoOdrAcntAR8UNINVAMTARNO As String
    Public MAdoOdrAcntAR8UNINVAMTARFOUR As String
    Public MAdoOdrAcntAR9UNINVATAR As Double
    Public MAdoOdrAcntAR9CODE As String
    Public MAdoOdrAcntAR9ACCT4 As String
    Public MAdoOdrAcntAR9UNINVAMTARNO As String
    Public MAdoOdrAcntAR9ARDATE As Date
    Public MAdoOdrAcntAR9ARDATEPOSINO As String
    Public MAdoOdrAcntAR9ARDATEPOSILI As String
    Public MAdoOdrAcntAR9ARDATEP As Date
    Public MAdoOdrAcntAR9ARDATEA As Date
    Public OMAdoOdrAcntAR9UNINVAMTARNO As String
    ''' <summary>
    ''' Like the other Date fields, this reads as Date.MinValue until assigned, so a range built
    ''' from it before assignment starts at year 1.
    ''' </summary>
    Public MDgd101002to04 As Date
    Public MDgd101005to07 As Date
    ''' <summary>
    ''' This is independent of the UNINVATAR fields of the 9, 10 and BALL groups. Each keeps its own
    ''' value.
    ''' </summary>
    Public MDGD11UNINVATAR As Double
    Public MAdoOdrAcntAR9NRNO As String
    Public MAdoOdrAcntAR9SNME As String
    Public MAdoOdrAcntAR9PINUMBER As String
    Public MAdoOdrAcntAR9ODRNBR As String
    Public MAdoOdrAcntAR9PKNO As String
    Public MAdoOdrAcntAR9ITMREC As Double
    Public MAdoOdrAcntAR9WATERNO As String
    Public MAdoOdrAcntAR9WATERITMREC As Double
    Public OMAdoOdrAcntAR9WATERNO As String
    Public MAdoOdrAcntAR9WATERNO8 As String
    Public RS14WATERITMREC As Double
    ''' <summary>
    ''' String fields such as this start as Nothing. Calling an instance method such as Trim or
    ''' Substring on one before it is assigned throws NullReferenceException.
    ''' </summary>
    Public KeyARDgd9IN As String
    Public KILLy As String
    Public MAdoOdrAcntAR9UNNETAMT As Double
    Public MAdoOdrAcntAR9UNINVAMT As Double
    Public MAdoOdrAcntAR10UNINVATAR As Double
    Public MAdoOdrAcntAR10CODE As String
    Public MAdoOdrAcntAR10ACCT4 As String
    Public MAdoOdrAcntAR10UNINVAMTARNO As String
    Public MAdoOdrAcntAR10ARDATE As Date
    Public MAdoOdrAcntAR10ARDATEPOSINO As String
    Public MAdoOdrAcntAR10ARDATEPOSILI As String
    Public MAdoOdrAcntAR10ARDATEP As Date
    Public MAdoOdrAcntAR10ARDATEA As Date
    Public MAdoOdrAcntAR10NRNO As String
    Public MAdoOdrAcntAR10SNME As String
    Public MAdoOdrAcntAR10PINUMBER As String
    Public MAdoOdrAcntAR10ODRNBR As String
    Public MAdoOdrAcntAR10PKNO As String
    Public MAdoOdrAcntAR10ITMREC As Double
    Public MAdoOdrAcntAR10WATERNO As String
    Public MAdoOdrAcntAR10WATERITMREC As Double
    Public OMAdoOdrAcntAR10WATERNO As String
    Public MAdoOdrAcntAR10UNNETAMT As Double
    ''' <summary>
    ''' This and MAdoOdrAcntARBALLUNINVATAR further down are two separate Doubles despite the
    ''' similar names. Writing one does not update the other.
    ''' </summary>
    Public MDGDARBALLUNINVATAR As Double
    Public MAdoOdrAcntARBALLACCT4 As String
    Public MAdoOdrAcntARBALLARDATEPOSINO As String
    Public MAdoOdrAcntARBALLARDATE As Date
    Public MAdoOdrAcntARBALLARDATEP As Date
    Public MAdoOdrAcntARBALLARDATEA As Date
    Public MAdoOdrAcntARBALLCODE As String
    Public MAdoOdrAcntARBALLSNME As String
    Public MAdoOdrAcntARBALLPINUMBER As String
    Public MAdoOdrAcntARBALLPKNO As String
    Public MAdoOdrAcntARBALLUNINVATAR As Double
    Public MAdoOdrAcntARBALLUNINVAMTARNO As String
    Public MAdoOdrAcntARBALLITMREC As Double
    Public MAdoOdrAcntARBALLWATERNO As String
    Public MAdoOdrAcntARBALLWATERITMREC As Double
    Public OMAdoOdrAcntARBALLWATERNO As String
    Public OMAdoOdrAcntARBALLUNINVAMTARNO As String
    Public KeyDo As String
    Public ARAD As String
    Public Hexcheck As String
    ''' <summary>
    ''' One statement declares five Integer fields, each a 32-bit signed value starting at 0.
    ''' Assigning a result beyond about plus or minus 2.1 billion raises OverflowException under
    ''' default integer overflow checking.
    ''' </summary>
    Public Largest, Smallest, xxx, yyy, zzz As Integer
End Module
