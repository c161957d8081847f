' Normalises the unit text of the current row of the Rs4 recordset into a unit code. The free-text
' UNIT field is compared against fixed lists of English and Spanish spellings, and the matching
' group writes its code into CUNIT. A null UNIT is replaced by PCS with code PCE. The method works
' on whichever row Rs4 is positioned on when it is called and ends by saving that row. Option
' Strict Off lets the Object field values be compared directly with strings.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpPkInvP
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each block below tests the same UNIT value against one group of spellings. No spelling
	''' appears in two groups, so a non-null UNIT sets CUNIT at most once and the order of the
	''' blocks does not change the result. A UNIT that matches no group leaves CUNIT with whatever
	''' value the row already held.
	''' </summary>
	Public Sub InvUnit()
        'Evalua el valor del campo Unit

        If Not IsDbNull(Rs4!UNIT.Value) Then
            ' Matching is by whole value, so a spelling with extra characters, such as a trailing
            ' space or an unlisted plural, falls through every group.
            If Rs4!UNIT.Value = "PC" Or Rs4!UNIT.Value = "PCS" Or Rs4!UNIT.Value = "PZA" Or Rs4!UNIT.Value = "PIECE" Or Rs4!UNIT.Value = "NOS" Then
                Rs4!CUNIT.Value = "PCE"
            End If
        Else
            ' A null UNIT is filled in here with PCS and code PCE. From then on UNIT is non-null,
            ' so the following blocks test the value PCS, which appears in none of their lists,
            ' and PCE is kept. Example: a row with a null unit is saved as PCS with PCE.
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "SET" Or Rs4!UNIT.Value = "SETS" Or Rs4!UNIT.Value = "JUEGO" Or Rs4!UNIT.Value = "JGO." Or Rs4!UNIT.Value = "JGO" Then
                Rs4!CUNIT.Value = "SET"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "PAIR" Or Rs4!UNIT.Value = "PRS" Or Rs4!UNIT.Value = "PAIRS" Or Rs4!UNIT.Value = "PRS." Or Rs4!UNIT.Value = "PAR" Then
                Rs4!CUNIT.Value = "NPR"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "KITS" Or Rs4!UNIT.Value = "KIT" Then
                Rs4!CUNIT.Value = "KIT"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "UNIT" Or Rs4!UNIT.Value = "UNITS" Or Rs4!UNIT.Value = "UNID" Or Rs4!UNIT.Value = "UNIDS" Or Rs4!UNIT.Value = "UDS." Then
                Rs4!CUNIT.Value = "UNT"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            ' Example: UNIT DZNS matches none of the first five groups, sets CUNIT to DOZ here,
            ' and matches no later group, so the row is saved with DOZ.
            If Rs4!UNIT.Value = "DOZEN" Or Rs4!UNIT.Value = "DZN" Or Rs4!UNIT.Value = "DZNS" Or Rs4!UNIT.Value = "DOZ" Or Rs4!UNIT.Value = "DOZS" Or Rs4!UNIT.Value = "DOZ." Or Rs4!UNIT.Value = "DOZS." Then
                Rs4!CUNIT.Value = "DOZ"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "GROSS" Or Rs4!UNIT.Value = "GRO" Or Rs4!UNIT.Value = "GROS" Or Rs4!UNIT.Value = "GRO." Or Rs4!UNIT.Value = "GROS." Then
                Rs4!CUNIT.Value = "GRO"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            ' PND is itself an accepted spelling, so a code written back into UNIT maps to itself.
            ' This holds for fifteen of the eighteen groups, but not for PCE, NPR or UNT, which
            ' appear in no list.
            If Rs4!UNIT.Value = "LBS" Or Rs4!UNIT.Value = "POUND" Or Rs4!UNIT.Value = "PND" Or Rs4!UNIT.Value = "PNDS" Or Rs4!UNIT.Value = "LB" Then
                Rs4!CUNIT.Value = "PND"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "KG" Or Rs4!UNIT.Value = "KGS" Then
                Rs4!CUNIT.Value = "KGS"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "TON" Or Rs4!UNIT.Value = "TONS" Or Rs4!UNIT.Value = "MTON" Or Rs4!UNIT.Value = "MTONS" Then
                Rs4!CUNIT.Value = "TON"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "FOOT" Or Rs4!UNIT.Value = "FEET" Or Rs4!UNIT.Value = "FOT" Or Rs4!UNIT.Value = "FET" Or Rs4!UNIT.Value = "FT." Then
                Rs4!CUNIT.Value = "FOT"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "METER" Or Rs4!UNIT.Value = "MTRS" Or Rs4!UNIT.Value = "MTR" Or Rs4!UNIT.Value = "MET" Or Rs4!UNIT.Value = "METR" Then
                Rs4!CUNIT.Value = "MET"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "BAG" Or Rs4!UNIT.Value = "BAGS" Then
                Rs4!CUNIT.Value = "BAG"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "BALE" Or Rs4!UNIT.Value = "BALES" Or Rs4!UNIT.Value = "BAL" Or Rs4!UNIT.Value = "BALS" Then
                Rs4!CUNIT.Value = "BAL"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "CAN" Or Rs4!UNIT.Value = "CANS" Then
                Rs4!CUNIT.Value = "CAN"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "PACK" Or Rs4!UNIT.Value = "PKGE" Or Rs4!UNIT.Value = "PKGES" Or Rs4!UNIT.Value = "PKG" Or Rs4!UNIT.Value = "PKGS" Then
                Rs4!CUNIT.Value = "PKG"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "CARTON" Or Rs4!UNIT.Value = "CTN" Or Rs4!UNIT.Value = "CTNS" Then
                Rs4!CUNIT.Value = "CTN"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        If Not IsDbNull(Rs4!UNIT.Value) Then
            If Rs4!UNIT.Value = "ROLLS" Or Rs4!UNIT.Value = "ROLL" Or Rs4!UNIT.Value = "ROLLO" Or Rs4!UNIT.Value = "ROLLOS" Or Rs4!UNIT.Value = "ROL" Or Rs4!UNIT.Value = "ROLS" Then
                Rs4!CUNIT.Value = "ROL"
            End If
        Else
            Rs4!UNIT.Value = "PCS"
            Rs4!CUNIT.Value = "PCE"
        End If
        ' The edited UNIT and CUNIT values of the current row are written back through the
        ' recordset. This happens even when no field changed, so the recordset must be open for
        ' updating and positioned on a row whenever the method is called.
        Rs4.Update()
    End Sub
End Class
