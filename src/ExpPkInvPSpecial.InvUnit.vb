' Turns the free-text unit in the current record of the recordset Rs4 into a fixed code in its
' CUNIT field, then saves the record. InvUnit compares UNIT with one list of accepted spellings
' per code and writes the code of the list that matches. A missing UNIT is filled with PCS and
' coded PCE. The caller must have Rs4 open, updatable and positioned on the row to convert,
' because every read and the closing Update act on that current row.
Imports System.Math
Imports ADODB
Imports System.Data.OleDb
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs a chain of independent If blocks rather than Select Case. No spelling appears in two
    ''' lists, so at most one block assigns CUNIT and the order of the blocks does not change the
    ''' result. A UNIT that matches no list leaves CUNIT as it was before the call.
    ''' </summary>
    Sub InvUnit()
        ' The DBNull test has to come before any comparison, since comparing a DBNull field value
        ' with a string would not give a usable True or False.
        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' Each comparison needs the whole field value to equal a listed spelling. For example,
            ' "PCS" becomes PCE, while "PCS " with a trailing space or an unlisted spelling such
            ' as "EA" matches nothing.
            If Rs4.Fields("UNIT").Value = "PC" Or Rs4.Fields("UNIT").Value = "PCS" Or Rs4.Fields("UNIT").Value = "PZA" Or Rs4.Fields("UNIT").Value = "PIECE" Or Rs4.Fields("UNIT").Value = "NOS" Then
                Rs4.Fields("CUNIT").Value = "PCE"
            End If
        Else
            ' A missing UNIT is filled here as well as coded, so the saved row always has both
            ' fields set. After this step UNIT holds "PCS", so later blocks see a non-null value,
            ' and it matches none of their lists.
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        ' Every later block repeats the same null guard and default pair. Code that is added or
        ' moved above the first block should keep a null UNIT from reaching a comparison.
        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' Spanish spellings such as JUEGO and JGO are accepted next to the English ones and
            ' give the same SET code.
            If Rs4.Fields("UNIT").Value = "SET" Or Rs4.Fields("UNIT").Value = "SETS" Or Rs4.Fields("UNIT").Value = "JUEGO" Or Rs4.Fields("UNIT").Value = "JGO." Or Rs4.Fields("UNIT").Value = "JGO" Then
                Rs4.Fields("CUNIT").Value = "SET"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' Pair spellings give NPR, which is not shortened from any listed spelling. Code that
            ' reads CUNIT must expect NPR here, not PAIR.
            If Rs4.Fields("UNIT").Value = "PAIR" Or Rs4.Fields("UNIT").Value = "PRS" Or Rs4.Fields("UNIT").Value = "PAIRS" Or Rs4.Fields("UNIT").Value = "PRS." Or Rs4.Fields("UNIT").Value = "PAR" Then
                Rs4.Fields("CUNIT").Value = "NPR"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "KITS" Or Rs4.Fields("UNIT").Value = "KIT" Then
                Rs4.Fields("CUNIT").Value = "KIT"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' "UDS." needs its trailing period to match, and "UDS" without one is not listed.
            If Rs4.Fields("UNIT").Value = "UNIT" Or Rs4.Fields("UNIT").Value = "UNITS" Or Rs4.Fields("UNIT").Value = "UNID" Or Rs4.Fields("UNIT").Value = "UNIDS" Or Rs4.Fields("UNIT").Value = "UDS." Then
                Rs4.Fields("CUNIT").Value = "UNT"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' DOZ is both an accepted input and the code written out. A row whose UNIT is already
            ' DOZ keeps the same CUNIT, so running the conversion again gives the same result.
            If Rs4.Fields("UNIT").Value = "DOZEN" Or Rs4.Fields("UNIT").Value = "DZN" Or Rs4.Fields("UNIT").Value = "DZNS" Or Rs4.Fields("UNIT").Value = "DOZ" Or Rs4.Fields("UNIT").Value = "DOZS" Or Rs4.Fields("UNIT").Value = "DOZ." Or Rs4.Fields("UNIT").Value = "DOZS." Then
                Rs4.Fields("CUNIT").Value = "DOZ"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "GROSS" Or Rs4.Fields("UNIT").Value = "GRO" Or Rs4.Fields("UNIT").Value = "GROS" Or Rs4.Fields("UNIT").Value = "GRO." Or Rs4.Fields("UNIT").Value = "GROS." Then
                Rs4.Fields("CUNIT").Value = "GRO"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' Pound spellings, including LB and LBS, all give PND. For example, UNIT "LB" makes
            ' CUNIT "PND".
            If Rs4.Fields("UNIT").Value = "LBS" Or Rs4.Fields("UNIT").Value = "POUND" Or Rs4.Fields("UNIT").Value = "PND" Or Rs4.Fields("UNIT").Value = "PNDS" Or Rs4.Fields("UNIT").Value = "LB" Then
                Rs4.Fields("CUNIT").Value = "PND"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' Both KG and KGS give KGS, so the code kept for kilograms is the plural form.
            If Rs4.Fields("UNIT").Value = "KG" Or Rs4.Fields("UNIT").Value = "KGS" Then
                Rs4.Fields("CUNIT").Value = "KGS"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "TON" Or Rs4.Fields("UNIT").Value = "TONS" Or Rs4.Fields("UNIT").Value = "MTON" Or Rs4.Fields("UNIT").Value = "MTONS" Then
                Rs4.Fields("CUNIT").Value = "TON"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "FOOT" Or Rs4.Fields("UNIT").Value = "FEET" Or Rs4.Fields("UNIT").Value = "FOT" Or Rs4.Fields("UNIT").Value = "FET" Or Rs4.Fields("UNIT").Value = "FT." Then
                Rs4.Fields("CUNIT").Value = "FOT"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' MTRS and MTR give MET. "METERS" and "M" are not listed, so they leave CUNIT
            ' unchanged.
            If Rs4.Fields("UNIT").Value = "METER" Or Rs4.Fields("UNIT").Value = "MTRS" Or Rs4.Fields("UNIT").Value = "MTR" Or Rs4.Fields("UNIT").Value = "MET" Or Rs4.Fields("UNIT").Value = "METR" Then
                Rs4.Fields("CUNIT").Value = "MET"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "BAG" Or Rs4.Fields("UNIT").Value = "BAGS" Then
                Rs4.Fields("CUNIT").Value = "BAG"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "BALE" Or Rs4.Fields("UNIT").Value = "BALES" Or Rs4.Fields("UNIT").Value = "BAL" Or Rs4.Fields("UNIT").Value = "BALS" Then
                Rs4.Fields("CUNIT").Value = "BAL"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "CAN" Or Rs4.Fields("UNIT").Value = "CANS" Then
                Rs4.Fields("CUNIT").Value = "CAN"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "PACK" Or Rs4.Fields("UNIT").Value = "PKGE" Or Rs4.Fields("UNIT").Value = "PKGES" Or Rs4.Fields("UNIT").Value = "PKG" Or Rs4.Fields("UNIT").Value = "PKGS" Then
                Rs4.Fields("CUNIT").Value = "PKG"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            If Rs4.Fields("UNIT").Value = "CARTON" Or Rs4.Fields("UNIT").Value = "CTN" Or Rs4.Fields("UNIT").Value = "CTNS" Then
                Rs4.Fields("CUNIT").Value = "CTN"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
            ' Spanish ROLLO and ROLLOS give ROL along with the English spellings.
            If Rs4.Fields("UNIT").Value = "ROLLS" Or Rs4.Fields("UNIT").Value = "ROLL" Or Rs4.Fields("UNIT").Value = "ROLLO" Or Rs4.Fields("UNIT").Value = "ROLLOS" Or Rs4.Fields("UNIT").Value = "ROL" Or Rs4.Fields("UNIT").Value = "ROLS" Then
                Rs4.Fields("CUNIT").Value = "ROL"
            End If
        Else
            Rs4.Fields("UNIT").Value = "PCS"
            Rs4.Fields("CUNIT").Value = "PCE"
        End If

        ' Update writes UNIT and CUNIT to the data source together. It raises an error if Rs4 is
        ' read-only or has no current record, so no change is kept in that case.
        Rs4.Update()
    End Sub
End Class
