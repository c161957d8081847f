' Part of the form that normalises the unit text of the record Rs4 currently points at, but only
' when ExpTableStru.PRTFORM is "JALRINEX" or "XLSCBC". InvUnit runs a fixed series of independent
' blocks. Each block compares the UNIT field against a list of spellings and, on a match, writes
' one code into CUNIT. A null UNIT is first replaced with "PCS" and given CUNIT "PCE". Rs4.Update
' then commits whatever was written. For any other PRTFORM the record is neither touched nor
' updated.
Partial Public Class OldOrigin
    Inherits Form

    ''' <summary>
    ''' Reads and writes only the current Rs4 record and reads ExpTableStru.PRTFORM. It returns
    ''' nothing, so callers see the result only through the updated UNIT and CUNIT fields.
    ''' </summary>
    Public Sub InvUnit()

        ' Or evaluates both comparisons, which is harmless here. A form name outside these two
        ' skips the whole mapping, including the Update call.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then

            ' A null UNIT is handled here: it becomes "PCS" with CUNIT "PCE". Once this write
            ' happens, every later IsDBNull check reads "PCS" and is false, so the repeated Else
            ' branches below do not run again for the same record.
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' Matches are whole-string comparisons with no trimming. For example, "PCS " with
                ' a trailing space matches no list, and CUNIT keeps whatever value it already had.
                If Rs4.Fields("UNIT").Value = "PC" Or Rs4.Fields("UNIT").Value = "PCS" Or Rs4.Fields("UNIT").Value = "PZA" _
                Or Rs4.Fields("UNIT").Value = "PIECE" Or Rs4.Fields("UNIT").Value = "NOS" Then
                    ' For example, UNIT "PZA" gives CUNIT "PCE". A value matching nothing in any
                    ' block leaves CUNIT unchanged, so a code from an earlier run can stay in
                    ' place.
                    Rs4.Fields("CUNIT").Value = "PCE"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"

            End If

            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' Every block tests the same UNIT value independently and none stops the others.
                ' No spelling appears in two lists, so at most one block writes CUNIT. If a
                ' spelling were added to two lists, the later block would win.
                If Rs4.Fields("UNIT").Value = "SET" Or Rs4.Fields("UNIT").Value = "SETS" Or Rs4.Fields("UNIT").Value = "JUEGO" _
                Or Rs4.Fields("UNIT").Value = "JGO." Or Rs4.Fields("UNIT").Value = "JGO" Then
                    Rs4.Fields("CUNIT").Value = "SET"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If


            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' Both "PRS" and "PRS." are listed, because a trailing period makes a different
                ' string.
                If Rs4.Fields("UNIT").Value = "PAIR" Or Rs4.Fields("UNIT").Value = "PRS" Or Rs4.Fields("UNIT").Value = "PAIRS" _
                Or Rs4.Fields("UNIT").Value = "PRS." Or Rs4.Fields("UNIT").Value = "PAR" Then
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
                If Rs4.Fields("UNIT").Value = "UNIT" Or Rs4.Fields("UNIT").Value = "UNITS" Or Rs4.Fields("UNIT").Value = "UNID" _
                Or Rs4.Fields("UNIT").Value = "UNIDS" Or Rs4.Fields("UNIT").Value = "UDS." Then
                    Rs4.Fields("CUNIT").Value = "UNT"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"

            End If

            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' For example, UNIT "DOZ." fails every earlier list, matches here and sets CUNIT
                ' to "DOZ". The blocks after this one then leave it alone.
                If Rs4.Fields("UNIT").Value = "DOZEN" Or Rs4.Fields("UNIT").Value = "DZN" Or Rs4.Fields("UNIT").Value = "DZNS" _
                Or Rs4.Fields("UNIT").Value = "DOZ" Or Rs4.Fields("UNIT").Value = "DOZS" Or Rs4.Fields("UNIT").Value = "DOZ." _
                Or Rs4.Fields("UNIT").Value = "DOZS." Then
                    Rs4.Fields("CUNIT").Value = "DOZ"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"

            End If

            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "GROSS" Or Rs4.Fields("UNIT").Value = "GRO" Or Rs4.Fields("UNIT").Value = "GROS" _
                Or Rs4.Fields("UNIT").Value = "GRO." Or Rs4.Fields("UNIT").Value = "GROS." Then
                    Rs4.Fields("CUNIT").Value = "GRO"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If

            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' "PND" is both an accepted input spelling and the output code, so a record that
                ' has already been converted maps to the same result again.
                If Rs4.Fields("UNIT").Value = "LBS" Or Rs4.Fields("UNIT").Value = "POUND" Or Rs4.Fields("UNIT").Value = "PND" _
                Or Rs4.Fields("UNIT").Value = "PNDS" Or Rs4.Fields("UNIT").Value = "LB" Then
                    Rs4.Fields("CUNIT").Value = "PND"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"

            End If

            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' Only "KG" and "KGS" are accepted here. A UNIT of "KILO" or "KGS." leaves CUNIT
                ' untouched.
                If Rs4.Fields("UNIT").Value = "KG" Or Rs4.Fields("UNIT").Value = "KGS" Then
                    Rs4.Fields("CUNIT").Value = "KGM"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If


            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "TON" Or Rs4.Fields("UNIT").Value = "TONS" Or Rs4.Fields("UNIT").Value = "MTON" _
                Or Rs4.Fields("UNIT").Value = "MTONS" Then
                    Rs4.Fields("CUNIT").Value = "TON"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If


            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' "FT" without a period is not in this list, while "FT." is.
                If Rs4.Fields("UNIT").Value = "FOOT" Or Rs4.Fields("UNIT").Value = "FEET" Or Rs4.Fields("UNIT").Value = "FOT" _
                Or Rs4.Fields("UNIT").Value = "FET" Or Rs4.Fields("UNIT").Value = "FT." Then
                    Rs4.Fields("CUNIT").Value = "FOT"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If


            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "METER" Or Rs4.Fields("UNIT").Value = "MTRS" Or Rs4.Fields("UNIT").Value = "MTR" _
                Or Rs4.Fields("UNIT").Value = "MET" Or Rs4.Fields("UNIT").Value = "METR" Then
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
                If Rs4.Fields("UNIT").Value = "BALE" Or Rs4.Fields("UNIT").Value = "BALES" Or Rs4.Fields("UNIT").Value = "BAL" _
                Or Rs4.Fields("UNIT").Value = "BALS" Then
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
                If Rs4.Fields("UNIT").Value = "PACK" Or Rs4.Fields("UNIT").Value = "PKGE" Or Rs4.Fields("UNIT").Value = "PKGES" _
                Or Rs4.Fields("UNIT").Value = "PKG" Or Rs4.Fields("UNIT").Value = "PKGS" Then
                    Rs4.Fields("CUNIT").Value = "PKG"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If


            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' The carton list is the last mapping. Adding a new unit means adding another
                ' block with the same null fallback before the Update call.
                If Rs4.Fields("UNIT").Value = "CARTON" Or Rs4.Fields("UNIT").Value = "CTN" Or Rs4.Fields("UNIT").Value = "CTNS" Then
                    Rs4.Fields("CUNIT").Value = "CTN"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"
            End If

            ' Commits the field writes on the current record. It runs on every call for these two
            ' forms, even when no block changed anything. Without it, the new UNIT and CUNIT
            ' values would stay pending on the recordset.
            Rs4.Update()

        Else
            'Do nothing
        End If


    End Sub


End Class
