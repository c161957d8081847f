' Copies thirty remark fields, RMK01 to RMK30, from a template row in Rs8 into the current row of
' Rs6, then from Rs6 on to a row in Rs4 found through its FCTY index. The template is chosen by
' ODRLANG: "EN" uses the ENGRMK code, and any other value uses EE, falling back to GENERAL when EE
' is absent. Nothing is written when the template seek misses, and Rs4 is written only when its
' own seek succeeds. Rs6 must already sit on the row to change, and MFA and EE must be set before
' the call.
Partial Public Class ExpOdrP
    Inherits Form

    '合计变更回写 
    Public Sub RemarkChange()
        If Trim(Rs6.Fields("ODRLANG").Value) = "EN" Then
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek("EE", ADODB.SeekEnum.adSeekFirstEQ)
            ' The requery drops the position from the EE seek, so only the ENGRMK seek decides the
            ' English template.
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek("ENGRMK", ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                For x As Integer = 1 To 30
                    ' Format pads to two digits, so x = 1 gives RMK01 and x = 30 gives RMK30.
                    OMK = "RMK" & Format(x, "00")
                    If Not IsDBNull(Rs8.Fields(OMK).Value) Then
                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                    Else
                        ' A null template field becomes an empty string, so the old remark text in
                        ' Rs6 is cleared rather than kept.
                        Rs6.Fields(OMK).Value = ""
                    End If
                Next
                Rs6.Update()  '更新ODR合计
                Rs4.Requery()
                Rs4.Index = "FCTY"
                ' The English branch finds the Rs4 row by MFA, while the other branches seek it by
                ' EE.
                Rs4.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    For x As Integer = 1 To 30
                        OMK = "RMK" & Format(x, "00")
                        ' Only non-null remark values from Rs6 are copied into the Rs4 row.
                        If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                            Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                        End If
                    Next
                    Rs4.Update()  '更新工厂缺省文本
                End If
            End If
        Else
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek("EE", ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                For x As Integer = 1 To 30
                    OMK = "RMK" & Format(x, "00")
                    If Not IsDBNull(Rs8.Fields(OMK).Value) Then
                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                    Else
                        Rs6.Fields(OMK).Value = ""
                    End If
                Next
                Rs6.Update()  '更新ODR合计
                Rs4.Requery()
                Rs4.Index = "FCTY"
                Rs4.Seek(EE, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    For x As Integer = 1 To 30
                        OMK = "RMK" & Format(x, "00")
                        If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                            Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                        End If
                    Next
                    Rs4.Update()  '更新工厂缺省文本
                End If
            Else
                ' This runs only when no EE template row exists, and GENERAL then supplies the
                ' remarks.
                Rs8.Requery()
                Rs8.Index = "CODE"
                Rs8.Seek("GENERAL", ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs8.EOF Then
                    For x As Integer = 1 To 30
                        OMK = "RMK" & Format(x, "00")
                        If Not IsDBNull(Rs8.Fields(OMK).Value) Then
                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                        Else
                            Rs6.Fields(OMK).Value = ""
                        End If
                    Next
                    Rs6.Update()  '更新ODR合计
                    Rs4.Requery()
                    Rs4.Index = "FCTY"
                    ' The Rs4 row is still sought by EE even though the remarks came from GENERAL.
                    Rs4.Seek(EE, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs4.EOF Then
                        For x As Integer = 1 To 30
                            OMK = "RMK" & Format(x, "00")
                            If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                                Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                            End If
                        Next
                        Rs4.Update()  '更新工厂缺省文本
                    End If
                End If
            End If
        End If
    End Sub
End Class
