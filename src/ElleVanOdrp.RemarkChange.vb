' Fills the thirty remark fields RMK01 to RMK30 of the current Rs6 record from a template row in
' Rs8, then copies them onto a matching Rs4 record. The template depends on the order language:
' the ENGRMK row for EN, otherwise the row coded "EE", with GENERAL as the fallback. Rs8 and Rs4
' are positioned by ReQuery, an index change and Seek, and the copy loops read whatever row that
' leaves current. Rs6 must already be on the target row, because its ODRLANG picks the branch and
' its fields are written and saved first.
Imports ADODB
Imports System.IO.File
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ElleVanOdrp
    Inherits Form

    Sub RemarkChange()

        ' Trim lets a padded code such as "EN " take the English branch; any other value,
        ' including blank, takes the second branch.
        If Trim(Rs6.Fields("ODRLANG").Value) = "EN" Then
            With Rs8
                .ReQuery()
                .Index = "CODE"
                .Seek("EE", SeekEnum.adSeekFirstEQ)
                .ReQuery()
                .Index = "CODE"
                ' This requery and seek replace the earlier seek for "EE", so only the ENGRMK row
                ' decides what is copied.
                .Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                ' When no row has the code, Seek leaves EOF set and neither Rs6 nor Rs4 is
                ' written.
                If .EOF Then
                Else
                    For x = 1 To 30

                        ' The field name comes from the counter, e.g. x = 7 gives "RMK07", so both
                        ' record sets need columns RMK01 through RMK30.
                        OMK = "RMK" & Format(x, "00")
                        ' A null template remark is stored as an empty string, so every Rs6 remark
                        ' is overwritten and old text is cleared.
                        If IsDBNull(Rs8.Fields(OMK).Value) Then
                            Rs6.Fields(OMK).Value = "" '#10/07/2010#
                        Else
                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value '#10/07/2010#
                        End If
                    Next

                    ' Rs6 is saved before Rs4 is read, so the Rs4 copy takes the values just
                    ' written.
                    Rs6.Update()
                    With Rs4
                        .ReQuery()
                        .Index = "FCTY"
                        ' In this branch the Rs4 row is found by MFA on the FCTY index; the other
                        ' branch uses EE.
                        .Seek(MFA, SeekEnum.adSeekFirstEQ)

                        If .EOF Then
                        Else
                            For x = 1 To 30

                                OMK = "RMK" & Format(x, "00")
                                ' Only non-null Rs6 remarks reach Rs4; a null leaves the existing
                                ' Rs4 remark unchanged.
                                If IsDBNull(Rs6.Fields(OMK).Value) Then
                                Else
                                    Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value '#10/07/2010#
                                End If
                            Next
                            Rs4.Update()
                        End If
                    End With
                End If

            End With
        Else
            With Rs8
                .ReQuery()
                .Index = "CODE"
                .Seek("EE", SeekEnum.adSeekFirstEQ)
                ' With no "EE" row, GENERAL is the template; when "EE" exists, the Else branch
                ' below copies from it directly.
                If .EOF Then
                    .ReQuery()
                    .Index = "CODE"
                    .Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                    If .EOF Then
                    Else
                        For x = 1 To 30

                            OMK = "RMK" & Format(x, "00")
                            If IsDBNull(Rs8.Fields(OMK).Value) Then
                                Rs6.Fields(OMK).Value = ""
                            Else
                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                            End If
                        Next

                        Rs6.Update()
                        With Rs4
                            .ReQuery()
                            .Index = "FCTY"
                            ' The key here is the value of EE, not the literal code "EE" used to
                            ' find the Rs8 template.
                            .Seek(EE, SeekEnum.adSeekFirstEQ)

                            If .EOF Then
                            Else
                                For x = 1 To 30

                                    OMK = "RMK" & Format(x, "00")
                                    If IsDBNull(Rs6.Fields(OMK).Value) Then
                                    Else
                                        Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                                    End If
                                Next

                                Rs4.Update()
                            End If

                        End With
                    End If
                Else
                    ' Rs8 is still on the "EE" row found above, so no further seek is needed.
                    For x = 1 To 30

                        OMK = "RMK" & Format(x, "00")
                        If IsDBNull(Rs8.Fields(OMK).Value) Then
                            Rs6.Fields(OMK).Value = "" '#10/07/2010#
                        Else
                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value '#10/07/2010#
                        End If
                    Next

                    Rs6.Update()
                    With Rs4
                        .ReQuery()
                        .Index = "FCTY"
                        .Seek(EE, SeekEnum.adSeekFirstEQ)

                        If .EOF Then
                        Else
                            For x = 1 To 30

                                OMK = "RMK" & Format(x, "00")
                                If IsDBNull(Rs6.Fields(OMK).Value) Then
                                Else
                                    Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value '#10/07/2010#
                                End If
                            Next

                            Rs4.Update()
                        End If

                    End With
                End If
            End With
        End If
    End Sub
End Class
