' Turns the free-text UNIT of the current Rs4 row into a fixed unit code in CUNIT, for the export
' layouts chosen through ExpTableStru.PRTFORM. A chain of independent blocks each compares UNIT
' with a list of accepted spellings and writes one code when it finds a match. No spelling appears
' in two lists, so at most one block sets CUNIT for a given UNIT. A null UNIT is first replaced
' with PCS/PCE, and the row is then written back through Rs4.Update, so Rs4 must already be on the
' row to convert.
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets CUNIT from the free-text UNIT of the current Rs4 record, then saves the record. It only
    ''' acts when PRTFORM is JALRINEX or XLSCBC. For any other format the record is neither changed nor
    ''' updated.
    ''' </summary>
    Public Sub InvUnit()
        '執行    20120503
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
            ' IsDBNull guards the comparisons. A null UNIT goes to the Else branch, which fills in
            ' a default instead of comparing.
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' Matching is on the whole stored value. A spelling with extra spaces, or one not
                ' listed in any block (for example BOX), leaves CUNIT with whatever it held
                ' before, and the record is still saved at the end. Example: UNIT = "NOS" gives
                ' CUNIT = "PCE".
                If Rs4.Fields("UNIT").Value = "PC" Or Rs4.Fields("UNIT").Value = "PCS" Or Rs4.Fields("UNIT").Value = "PZA" Or Rs4.Fields("UNIT").Value = "PIECE" Or Rs4.Fields("UNIT").Value = "NOS" Then
                    Rs4.Fields("CUNIT").Value = "PCE"  'PC
                End If
            Else '若為空，則寫入PCS
                ' Both UNIT and CUNIT are overwritten here, so a null unit is saved as PCS rather
                ' than left empty. After this, UNIT reads back as PCS, which appears in none of
                ' the later lists, so the remaining blocks leave CUNIT at PCE.
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' JGO and JGO. with the trailing dot are both listed because the comparison is
                ' exact. Any new spelling must be added to the matching Or chain to be recognised.
                If Rs4.Fields("UNIT").Value = "SET" Or Rs4.Fields("UNIT").Value = "SETS" Or Rs4.Fields("UNIT").Value = "JUEGO" Or Rs4.Fields("UNIT").Value = "JGO." Or Rs4.Fields("UNIT").Value = "JGO" Then
                    Rs4.Fields("CUNIT").Value = "SET"  'SET
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' Example: UNIT = "PRS." fails the first two lists, which leave CUNIT untouched,
                ' then matches here and sets CUNIT to NPR. The later blocks do not match it, so
                ' NPR is what gets saved.
                If Rs4.Fields("UNIT").Value = "PAIR" Or Rs4.Fields("UNIT").Value = "PRS" Or Rs4.Fields("UNIT").Value = "PAIRS" Or Rs4.Fields("UNIT").Value = "PRS." Or Rs4.Fields("UNIT").Value = "PAR" Then
                    Rs4.Fields("CUNIT").Value = "NPR"  'pairs
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "KITS" Or Rs4.Fields("UNIT").Value = "KIT" Then
                    Rs4.Fields("CUNIT").Value = "KIT" 'KITS(組)
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' UNIT itself is one of the accepted spellings here, so a row whose UNIT literally
                ' reads UNIT becomes UNT.
                If Rs4.Fields("UNIT").Value = "UNIT" Or Rs4.Fields("UNIT").Value = "UNITS" Or Rs4.Fields("UNIT").Value = "UNID" Or Rs4.Fields("UNIT").Value = "UNIDS" Or Rs4.Fields("UNIT").Value = "UDS." Then
                    Rs4.Fields("CUNIT").Value = "UNT"  'UNIT
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' DOZ is both an accepted spelling and the code written, so a UNIT already holding
                ' a code maps to itself. The same holds for SET, KIT, GRO, PND, TON, FOT, MET,
                ' BAG, BAL, CAN, PKG and CTN in their blocks.
                If Rs4.Fields("UNIT").Value = "DOZEN" Or Rs4.Fields("UNIT").Value = "DZN" Or Rs4.Fields("UNIT").Value = "DZNS" Or Rs4.Fields("UNIT").Value = "DOZ" Or Rs4.Fields("UNIT").Value = "DOZS" Or Rs4.Fields("UNIT").Value = "DOZ." Or Rs4.Fields("UNIT").Value = "DOZS." Then
                    Rs4.Fields("CUNIT").Value = "DOZ"  'DOZEN
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "GROSS" Or Rs4.Fields("UNIT").Value = "GRO" Or Rs4.Fields("UNIT").Value = "GROS" Or Rs4.Fields("UNIT").Value = "GRO." Or Rs4.Fields("UNIT").Value = "GROS." Then
                    Rs4.Fields("CUNIT").Value = "GRO" 'GROS
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then 'LBS 20120816
                ' Pounds map to PND, kilograms to KGM in the next block, and tons to TON after
                ' that. The three weight units therefore never share a code.
                If Rs4.Fields("UNIT").Value = "LBS" Or Rs4.Fields("UNIT").Value = "POUND" Or Rs4.Fields("UNIT").Value = "PND" Or Rs4.Fields("UNIT").Value = "PNDS" Or Rs4.Fields("UNIT").Value = "LB" Then
                    Rs4.Fields("CUNIT").Value = "PND" 'pounds
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            '請用KG或是KGS will find the unit field data is "KG" or "KGS", to write in the cunit field to "KGM""
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "KG" Or Rs4.Fields("UNIT").Value = "KGS" Then
                    Rs4.Fields("CUNIT").Value = "KGM" 'kgs
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "TON" Or Rs4.Fields("UNIT").Value = "TONS" Or Rs4.Fields("UNIT").Value = "MTON" Or Rs4.Fields("UNIT").Value = "MTONS" Then
                    Rs4.Fields("CUNIT").Value = "TON" 'TONS
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            'FOOT
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then 'FOT, FT. 20120816
                If Rs4.Fields("UNIT").Value = "FOOT" Or Rs4.Fields("UNIT").Value = "FEET" Or Rs4.Fields("UNIT").Value = "FOT" Or Rs4.Fields("UNIT").Value = "FET" Or Rs4.Fields("UNIT").Value = "FT." Then
                    Rs4.Fields("CUNIT").Value = "FOT" 'feet
                End If
            Else '若為空，則寫入PCS
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            '若UNIT別為METER
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' MTRS and MTR map to MET, while MTON in the ton block above maps to TON. The
                ' shared prefix causes no overlap because only whole values are compared.
                If Rs4.Fields("UNIT").Value = "METER" Or Rs4.Fields("UNIT").Value = "MTRS" Or Rs4.Fields("UNIT").Value = "MTR" Or Rs4.Fields("UNIT").Value = "MET" Or Rs4.Fields("UNIT").Value = "METR" Then
                    Rs4.Fields("CUNIT").Value = "MET"
                End If
            Else '若為空，則寫入PCS
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "BAG" Or Rs4.Fields("UNIT").Value = "BAGS" Then
                    Rs4.Fields("CUNIT").Value = "BAG"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' BAL and BALS are accepted alongside BALE and BALES. An unlisted spelling such as
                ' BLS falls through every block and keeps its old CUNIT.
                If Rs4.Fields("UNIT").Value = "BALE" Or Rs4.Fields("UNIT").Value = "BALES" Or Rs4.Fields("UNIT").Value = "BAL" Or Rs4.Fields("UNIT").Value = "BALS" Then
                    Rs4.Fields("CUNIT").Value = "BAL"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "CAN" Or Rs4.Fields("UNIT").Value = "CANS" Then
                    Rs4.Fields("CUNIT").Value = "CAN"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                If Rs4.Fields("UNIT").Value = "PACK" Or Rs4.Fields("UNIT").Value = "PKGE" Or Rs4.Fields("UNIT").Value = "PKGES" Or Rs4.Fields("UNIT").Value = "PKG" Or Rs4.Fields("UNIT").Value = "PKGS" Then
                    Rs4.Fields("CUNIT").Value = "PKG"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            If Not IsDBNull(Rs4.Fields("UNIT").Value) Then
                ' This is the last block. Whatever code it or an earlier block wrote, or the
                ' previous CUNIT if nothing matched, is what the following Update saves.
                If Rs4.Fields("UNIT").Value = "CARTON" Or Rs4.Fields("UNIT").Value = "CTN" Or Rs4.Fields("UNIT").Value = "CTNS" Then
                    Rs4.Fields("CUNIT").Value = "CTN"
                End If
            Else
                Rs4.Fields("UNIT").Value = "PCS"
                Rs4.Fields("CUNIT").Value = "PCE"  'PC
            End If
            ' Update runs for JALRINEX and XLSCBC even when no block changed anything. Rs4 must be
            ' positioned on an editable record when this method is called.
            Rs4.Update()
        Else

        End If
    End Sub

End Class
