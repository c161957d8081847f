' Normalizes the free-text unit of measure on the current record of the form's shared ADODB
' recordset Rs1 into a fixed code stored in its CUNIT field, then saves that record. A chain of
' independent If blocks runs in a fixed order. Each block compares UNIT against one group of
' spellings and writes that group's code when it matches. A null UNIT is filled in as PCS with
' code PCE, which makes every later null check pass. The method reads and writes only Rs1, so the
' caller must leave it open, updatable and positioned on the record to convert.
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Example: UNIT = "LBS" fails the piece, set, pair, kit, unit, dozen and gross lists, then
    ''' matches the pound block and gets CUNIT = "PND". No later list contains LBS, so Update saves
    ''' PND. A UNIT that is in no list keeps whatever CUNIT already held.
    ''' </summary>
    Public Sub PkJalrinexUnit()
        '*********PCS SE SUSTITUYE POR PCE   PCE PREGUNTA EN SAE
        '*********SET SE SUSTITUYE POR SET   SET PREGUNTA EN SAE

        '*********KITS SE SUSTITUYE POR KIT   KIT PREGUNTA EN SAE
        '*********UNIT SE SUSTITUYE POR UNT   UNT PREGUNTA EN SAE
        '*********GROSS SE SUSTITUYE POR GRO   GRO PREGUNTA EN SAE
        '*********POUND SE SUSTITUYE POR PND   PND PREGUNTA EN SAE
        '*********KG SE SUSTITUYE POR KGS   KGS PREGUNTA EN SAE
        '*********MTR SE SUSTITUYE POR MET   MET PREGUNTA EN SAE
        '*********BAG SE SUSTITUYE POR BAG   BAG PREGUNTA EN SAE
        '*********BALES SE SUSTITUYE POR BAL   BAL PREGUNTA EN SAE
        '*********CANS SE SUSTITUYE POR CAN    CAN PREGUNTA EN SAE
        '*********CTN SE SUSTITUYE POR CTN    CTN PREGUNTA EN SAE
        '*********ROLL SE SUSTITUYE POR ROL    ROL PREGUNTA EN SAE

        'SI EL CAMPO EN ASPEL TIENE VALOR
        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' Each test compares the whole field value with a literal, with no trimming or partial
            ' match. A value such as "PCS " with a trailing space therefore falls through every
            ' block.
            If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PIECE" Or Rs1.Fields("UNIT").Value = "NOS" Then
                'SE CAMBIA EL VALOR AL DEFINITIVO EN SAE
                Rs1.Fields("CUNIT").Value = "PCE"
            End If
        Else
            ' Only this first Else can ever run. Once UNIT holds PCS, each later IsDBNull test is
            ' false, and PCS appears in no other list, so a null unit always ends as PCS with code
            ' PCE.
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        ' The blocks are not joined with ElseIf, so each one still runs after an earlier match.
        ' That is harmless only while no spelling appears in two lists, because a later match
        ' would overwrite CUNIT.
        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGO" Then
                Rs1.Fields("CUNIT").Value = "SET"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' Pair spellings map to NPR, a code the header notes above do not list.
            If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PRS." Or Rs1.Fields("UNIT").Value = "PAR" Then
                Rs1.Fields("CUNIT").Value = "NPR"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "KITS" Or Rs1.Fields("UNIT").Value = "KIT" Then
                Rs1.Fields("CUNIT").Value = "KIT"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' Singular, plural and abbreviated forms each need their own literal here, since UNITS
            ' will not match UNIT.
            If Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UDS." Then
                Rs1.Fields("CUNIT").Value = "UNT"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' Dotted forms such as DOZ. and DOZS. are listed separately because matching is exact,
            ' not by prefix or after stripping punctuation.
            If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZ." Or Rs1.Fields("UNIT").Value = "DOZS." Then
                Rs1.Fields("CUNIT").Value = "DOZ"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or Rs1.Fields("UNIT").Value = "GROS." Then
                Rs1.Fields("CUNIT").Value = "GRO"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "LBS" Or Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LB" Then
                Rs1.Fields("CUNIT").Value = "PND"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGS" Then
                Rs1.Fields("CUNIT").Value = "KGS"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        ' MTON and MTONS share the TON code with the plain ton spellings, so the stored code does
        ' not distinguish them.
        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            'El sistema reconoce TON
            If Rs1.Fields("UNIT").Value = "TON" Or Rs1.Fields("UNIT").Value = "TONS" Or Rs1.Fields("UNIT").Value = "MTON" Or Rs1.Fields("UNIT").Value = "MTONS" Then
                Rs1.Fields("CUNIT").Value = "TON"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' FOT and FET are accepted as input spellings as well as the long forms, and all of
            ' them become FOT.
            If Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FT." Then
                Rs1.Fields("CUNIT").Value = "FOT"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MET" Or Rs1.Fields("UNIT").Value = "METR" Then
                Rs1.Fields("CUNIT").Value = "MET"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                Rs1.Fields("CUNIT").Value = "BAG"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' Both BAL and BALS are listed so that the target code itself passes through unchanged
            ' when it already appears in UNIT.
            If Rs1.Fields("UNIT").Value = "BALE" Or Rs1.Fields("UNIT").Value = "BALES" Or Rs1.Fields("UNIT").Value = "BAL" Or Rs1.Fields("UNIT").Value = "BALS" Then
                Rs1.Fields("CUNIT").Value = "BAL"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "CAN" Or Rs1.Fields("UNIT").Value = "CANS" Then
                Rs1.Fields("CUNIT").Value = "CAN"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' PACK shares the PKG code with the package spellings, so packs and packages cannot be
            ' told apart after conversion.
            If Rs1.Fields("UNIT").Value = "PACK" Or Rs1.Fields("UNIT").Value = "PKGE" Or Rs1.Fields("UNIT").Value = "PKGES" Or Rs1.Fields("UNIT").Value = "PKG" Or Rs1.Fields("UNIT").Value = "PKGS" Then
                Rs1.Fields("CUNIT").Value = "PKG"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            If Rs1.Fields("UNIT").Value = "CARTON" Or Rs1.Fields("UNIT").Value = "CTN" Or Rs1.Fields("UNIT").Value = "CTNS" Then
                Rs1.Fields("CUNIT").Value = "CTN"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            ' This is the last mapping in the chain, so a match here cannot be overwritten before
            ' the record is saved.
            If Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLO" Or Rs1.Fields("UNIT").Value = "ROLLOS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Then
                Rs1.Fields("CUNIT").Value = "ROL"
            End If
        Else
            Rs1.Fields("UNIT").Value = "PCS"
            Rs1.Fields("CUNIT").Value = "PCE"
        End If

        ' Update runs even when no block changed a field. When UNIT was null, it writes both the
        ' filled-in UNIT and the PCE code for the current record.
        Rs1.Update()
    End Sub
End Class
