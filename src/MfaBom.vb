' Holds module-wide public state for MfaBom: string and Double fields plus an ADODB connection and
' recordset, visible to every part of this partial module and to the rest of the project.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System
Imports Microsoft.Office.Interop
Imports VBIDE
Partial Module MfaBom
    Public MatChr As String
    Public BomFile As String
    Public MakeBomFile As String
    Public StkFile As String
    ''' <summary>
    ''' In VB.NET the trailing As String applies to every name in the list, so all of these are
    ''' String and start as Nothing.
    ''' </summary>
    Public MPRN, MATN, MATN2, MPRMDL, MPROD, MPU, MAOR, AORM As String
    Public OMATN, MAODR, PLODR, PMODR, PMBOM, PIPARTS, LOWNBRODR As String
    Public MP00 As String
    Public MPRPQ, MRPQ As Double
    Public MPAQ, MPNME As String
    Public PATN, TPATN, PATN2 As Double
    Public MPAT, MPATN, MMPAT, MMGPN, MMPNM, MMPAQ As String
    Public MPARTNB As String
    Public MOK As String
    Public PHOUTSIDE As String
    Public MDLOK, MMUPN As String
    Public MMLON As String
    Public MMACQ, MMSTQ, MMODQ, MMLSQ, MMLPQ As Double
    ''' <summary>
    ''' Both ADODB objects stay Nothing until some code assigns them.
    ''' </summary>
    Public ConnPBOM As ADODB.Connection
    Public RsPBOM As ADODB.Recordset
    Public RsOpPBom, SqlStrPBOM, MdbPBOM As String

End Module
