' Copies one record's data from Rs15 into Rs18 field by field, matching each column by the same
' name on both sides. The single routine relies on module-level state it never sets: the two
' record objects, CaseType and TfrOtmk. Most columns are copied unconditionally. One currency
' column gets a fixed literal, and the thirty OTMK columns move only when a case-type test and a
' flag test both pass. Nothing here moves to, adds or saves a record, so positioning both records
' beforehand and saving Rs18 afterwards belong to the caller.
Partial Module ExpBrarorexA

    ''' <summary>
    ''' Each assignment reads Value from Rs15 and writes it unchanged to the same-named field of
    ''' Rs18, so a Null or empty source value is carried over as well. Lookups are by name, so a
    ''' column missing on either side fails at that line. The fields assigned before it stay
    ''' overwritten, and nothing here undoes them.
    ''' </summary>
    Public Sub CstmListOldFieldsToNewFields()
        '此處原本的欄位放在舊物件上，故從RS15拿出來，放在RS18
        Rs18.Fields("SNME").Value = Rs15.Fields("SNME").Value
        Rs18.Fields("NAMEA").Value = Rs15.Fields("NAMEA").Value
        Rs18.Fields("NAMEB").Value = Rs15.Fields("NAMEB").Value
        '把地址搬到Rs18的新欄位，原本的經營範疇因為是Word，不是ASCII，無法搬
        Rs18.Fields("ADDA").Value = Rs15.Fields("ADDA").Value
        Rs18.Fields("ADDB").Value = Rs15.Fields("ADDB").Value
        Rs18.Fields("ADDC").Value = Rs15.Fields("ADDC").Value
        Rs18.Fields("ADDD").Value = Rs15.Fields("ADDD").Value
        Rs18.Fields("TEL1").Value = Rs15.Fields("TEL1").Value
        Rs18.Fields("TEL2").Value = Rs15.Fields("TEL2").Value
        Rs18.Fields("FAX1").Value = Rs15.Fields("FAX1").Value
        Rs18.Fields("FAX2").Value = Rs15.Fields("FAX2").Value
        Rs18.Fields("EMAIL1").Value = Rs15.Fields("EMAIL1").Value
        Rs18.Fields("EMAIL2").Value = Rs15.Fields("EMAIL2").Value
        Rs18.Fields("CNTY").Value = Rs15.Fields("CNTY").Value
        Rs18.Fields("TERM").Value = Rs15.Fields("TERM").Value
        Rs18.Fields("FRT").Value = Rs15.Fields("FRT").Value
        Rs18.Fields("PRFT").Value = Rs15.Fields("PRFT").Value
        Rs18.Fields("GRADE").Value = Rs15.Fields("GRADE").Value
        ' QDLR is not copied. Whatever Rs15 holds, the target always gets the literal US$, so
        ' changing this value means editing this line rather than the source data.
        Rs18.Fields("QDLR").Value = "US$"
        Rs18.Fields("SDTE").Value = Rs15.Fields("SDTE").Value
        ' The SHMK names run from SHMK1 to SHMK10 without zero padding, whereas RMK and OTMK use
        ' two-digit suffixes such as RMK01. Any loop that replaces these lines must format the
        ' index differently for each group.
        Rs18.Fields("SHMK1").Value = Rs15.Fields("SHMK1").Value
        Rs18.Fields("SHMK2").Value = Rs15.Fields("SHMK2").Value
        Rs18.Fields("SHMK3").Value = Rs15.Fields("SHMK3").Value
        Rs18.Fields("SHMK4").Value = Rs15.Fields("SHMK4").Value
        Rs18.Fields("SHMK5").Value = Rs15.Fields("SHMK5").Value
        Rs18.Fields("SHMK6").Value = Rs15.Fields("SHMK6").Value
        Rs18.Fields("SHMK7").Value = Rs15.Fields("SHMK7").Value
        Rs18.Fields("SHMK8").Value = Rs15.Fields("SHMK8").Value
        Rs18.Fields("SHMK9").Value = Rs15.Fields("SHMK9").Value
        Rs18.Fields("SHMK10").Value = Rs15.Fields("SHMK10").Value
        Rs18.Fields("BOSS").Value = Rs15.Fields("BOSS").Value
        Rs18.Fields("BOSSTEL").Value = Rs15.Fields("BOSSTEL").Value
        Rs18.Fields("BOSSCEL").Value = Rs15.Fields("BOSSCEL").Value
        Rs18.Fields("OPERA").Value = Rs15.Fields("OPERA").Value
        Rs18.Fields("OPERATEL").Value = Rs15.Fields("OPERATEL").Value
        Rs18.Fields("OPERACEL").Value = Rs15.Fields("OPERACEL").Value
        Rs18.Fields("OPERB").Value = Rs15.Fields("OPERB").Value
        Rs18.Fields("OPERBTEL").Value = Rs15.Fields("OPERBTEL").Value
        Rs18.Fields("OPERBCEL").Value = Rs15.Fields("OPERBCEL").Value
        Rs18.Fields("OPERC").Value = Rs15.Fields("OPERC").Value
        Rs18.Fields("OPERCTEL").Value = Rs15.Fields("OPERCTEL").Value
        Rs18.Fields("OPERCCEL").Value = Rs15.Fields("OPERCCEL").Value
        Rs18.Fields("CODE").Value = Rs15.Fields("CODE").Value
        ' All thirty RMK columns are copied for every case type, unlike the OTMK set below.
        Rs18.Fields("RMK01").Value = Rs15.Fields("RMK01").Value
        Rs18.Fields("RMK02").Value = Rs15.Fields("RMK02").Value
        Rs18.Fields("RMK03").Value = Rs15.Fields("RMK03").Value
        Rs18.Fields("RMK04").Value = Rs15.Fields("RMK04").Value
        Rs18.Fields("RMK05").Value = Rs15.Fields("RMK05").Value
        Rs18.Fields("RMK06").Value = Rs15.Fields("RMK06").Value
        Rs18.Fields("RMK07").Value = Rs15.Fields("RMK07").Value
        Rs18.Fields("RMK08").Value = Rs15.Fields("RMK08").Value
        Rs18.Fields("RMK09").Value = Rs15.Fields("RMK09").Value
        Rs18.Fields("RMK10").Value = Rs15.Fields("RMK10").Value
        Rs18.Fields("RMK11").Value = Rs15.Fields("RMK11").Value
        Rs18.Fields("RMK12").Value = Rs15.Fields("RMK12").Value
        Rs18.Fields("RMK13").Value = Rs15.Fields("RMK13").Value
        Rs18.Fields("RMK14").Value = Rs15.Fields("RMK14").Value
        Rs18.Fields("RMK15").Value = Rs15.Fields("RMK15").Value
        Rs18.Fields("RMK16").Value = Rs15.Fields("RMK16").Value
        Rs18.Fields("RMK17").Value = Rs15.Fields("RMK17").Value
        Rs18.Fields("RMK18").Value = Rs15.Fields("RMK18").Value
        Rs18.Fields("RMK19").Value = Rs15.Fields("RMK19").Value
        Rs18.Fields("RMK20").Value = Rs15.Fields("RMK20").Value
        Rs18.Fields("RMK21").Value = Rs15.Fields("RMK21").Value
        Rs18.Fields("RMK22").Value = Rs15.Fields("RMK22").Value
        Rs18.Fields("RMK23").Value = Rs15.Fields("RMK23").Value
        Rs18.Fields("RMK24").Value = Rs15.Fields("RMK24").Value
        Rs18.Fields("RMK25").Value = Rs15.Fields("RMK25").Value
        Rs18.Fields("RMK26").Value = Rs15.Fields("RMK26").Value
        Rs18.Fields("RMK27").Value = Rs15.Fields("RMK27").Value
        Rs18.Fields("RMK28").Value = Rs15.Fields("RMK28").Value
        Rs18.Fields("RMK29").Value = Rs15.Fields("RMK29").Value
        Rs18.Fields("RMK30").Value = Rs15.Fields("RMK30").Value
        ' The OTMK set is skipped for CaseType ENT or PRO whatever TfrOtmk says; any other case
        ' type also needs TfrOtmk to equal Y. For example, CaseType ENT with TfrOtmk Y copies none
        ' of them, while another case type with TfrOtmk Y copies all thirty. When the set is
        ' skipped, the OTMK fields in Rs18 keep whatever values they already held.
        If CaseType <> "ENT" And CaseType <> "PRO" Then
            If TfrOtmk = "Y" Then       '是否要另存外文標註
                Rs18.Fields("OTMK01").Value = Rs15.Fields("OTMK01").Value
                Rs18.Fields("OTMK02").Value = Rs15.Fields("OTMK02").Value
                Rs18.Fields("OTMK03").Value = Rs15.Fields("OTMK03").Value
                Rs18.Fields("OTMK04").Value = Rs15.Fields("OTMK04").Value
                Rs18.Fields("OTMK05").Value = Rs15.Fields("OTMK05").Value
                Rs18.Fields("OTMK06").Value = Rs15.Fields("OTMK06").Value
                Rs18.Fields("OTMK07").Value = Rs15.Fields("OTMK07").Value
                Rs18.Fields("OTMK08").Value = Rs15.Fields("OTMK08").Value
                Rs18.Fields("OTMK09").Value = Rs15.Fields("OTMK09").Value
                Rs18.Fields("OTMK10").Value = Rs15.Fields("OTMK10").Value
                Rs18.Fields("OTMK11").Value = Rs15.Fields("OTMK11").Value
                Rs18.Fields("OTMK12").Value = Rs15.Fields("OTMK12").Value
                Rs18.Fields("OTMK13").Value = Rs15.Fields("OTMK13").Value
                Rs18.Fields("OTMK14").Value = Rs15.Fields("OTMK14").Value
                Rs18.Fields("OTMK15").Value = Rs15.Fields("OTMK15").Value
                Rs18.Fields("OTMK16").Value = Rs15.Fields("OTMK16").Value
                Rs18.Fields("OTMK17").Value = Rs15.Fields("OTMK17").Value
                Rs18.Fields("OTMK18").Value = Rs15.Fields("OTMK18").Value
                Rs18.Fields("OTMK19").Value = Rs15.Fields("OTMK19").Value
                Rs18.Fields("OTMK20").Value = Rs15.Fields("OTMK20").Value
                Rs18.Fields("OTMK21").Value = Rs15.Fields("OTMK21").Value
                Rs18.Fields("OTMK22").Value = Rs15.Fields("OTMK22").Value
                Rs18.Fields("OTMK23").Value = Rs15.Fields("OTMK23").Value
                Rs18.Fields("OTMK24").Value = Rs15.Fields("OTMK24").Value
                Rs18.Fields("OTMK25").Value = Rs15.Fields("OTMK25").Value
                Rs18.Fields("OTMK26").Value = Rs15.Fields("OTMK26").Value
                Rs18.Fields("OTMK27").Value = Rs15.Fields("OTMK27").Value
                Rs18.Fields("OTMK28").Value = Rs15.Fields("OTMK28").Value
                Rs18.Fields("OTMK29").Value = Rs15.Fields("OTMK29").Value
                Rs18.Fields("OTMK30").Value = Rs15.Fields("OTMK30").Value
            End If
        End If
        ' The OT name, address and contact columns sit outside the test above, so they are copied
        ' for every case type, even when the OTMK columns are not.
        Rs18.Fields("OTNAMEA").Value = Rs15.Fields("OTNAMEA").Value
        Rs18.Fields("OTNAMEB").Value = Rs15.Fields("OTNAMEB").Value
        Rs18.Fields("OTADDA").Value = Rs15.Fields("OTADDA").Value
        Rs18.Fields("OTADDB").Value = Rs15.Fields("OTADDB").Value
        Rs18.Fields("OTADDC").Value = Rs15.Fields("OTADDC").Value
        Rs18.Fields("OTADDD").Value = Rs15.Fields("OTADDD").Value
        Rs18.Fields("OTTEL1").Value = Rs15.Fields("OTTEL1").Value
        Rs18.Fields("OTTEL2").Value = Rs15.Fields("OTTEL2").Value
        Rs18.Fields("OTFAX1").Value = Rs15.Fields("OTFAX1").Value
        Rs18.Fields("OTFAX2").Value = Rs15.Fields("OTFAX2").Value
        Rs18.Fields("OTEMAIL1").Value = Rs15.Fields("OTEMAIL1").Value
        Rs18.Fields("OTEMAIL2").Value = Rs15.Fields("OTEMAIL2").Value
        ' UNINBR is the last field copied, so if an earlier lookup fails this field is left
        ' untouched in Rs18.
        Rs18.Fields("UNINBR").Value = Rs15.Fields("UNINBR").Value

    End Sub

End Module
