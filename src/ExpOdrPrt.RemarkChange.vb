' Copies thirty remark fields, RMK01 to RMK30, from a template row in Rs8 into the current Rs6
' record, then on into an Rs4 row found through the FCTY index. Rs6's ODRLANG picks the template:
' "EN" uses the ENGRMK row, and any other value tries EE first, falling back to GENERAL only when
' EE is not found. Rs6 must already sit on the record to change before RemarkChange is called.
' Each recordset that is written ends with Update.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the name of the current remark field and is reused by every loop, so i = 7 gives
    ''' "RMK07".
    ''' </summary>
    Dim OMK
    Public Sub RemarkChange()
        'v2.2.3.1
        If Trim(Rs6.Fields("ODRLANG").Value) = "EN" Then
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek("EE")
            ' The second Requery and Seek replace the position from the EE seek, so only the
            ' ENGRMK row decides what gets copied.
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek("ENGRMK")
            'v2.5.0.0
            If Not Rs8.EOF Then
                ' EOF after the seek means no ENGRMK row exists, and then neither Rs6 nor Rs4 is
                ' changed.
                For i As Integer = 1 To 30
                    OMK = "RMK" & Format(i, "00")

                    If Not IsDBNull(Rs8.Fields(OMK).Value) Then
                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                    Else
                        ' Null template fields become empty strings, so all thirty Rs6 remarks are
                        ' overwritten and old text is cleared.
                        Rs6.Fields(OMK).Value = ""
                    End If
                Next
                ' Rs6 is committed before its values are copied into Rs4.
                Rs6.Update()

                'v2.5.0.0
                Rs4.Requery()
                Rs4.Index = "FCTY"
                Rs4.Seek(ExpTableStru.MFA)
                If Not Rs4.EOF Then
                    For i As Integer = 1 To 30
                        OMK = "RMK" & Format(i, "00")

                        ' Only non-null values are copied, so a null leaves the existing Rs4 field
                        ' as it was.
                        If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                            Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                        End If
                    Next
                    Rs4.Update()
                End If
                'v2.5.0.0
            End If
        Else
            Rs8.Requery()
            Rs8.Index = "CODE"
            Rs8.Seek("EE")


            ' When no EE template is found, the GENERAL branch below runs instead.
            If Not Rs8.EOF Then
                For i As Integer = 1 To 30
                    OMK = "RMK" & Format(i, "00")
                    If Not IsDBNull(Rs8.Fields(OMK).Value) Then
                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                    Else
                        Rs6.Fields(OMK).Value = ""
                    End If
                Next
                Rs6.Update()

                'v2.5.0.0
                Rs4.Requery()
                Rs4.Index = "FCTY"
                Rs4.Seek(EE)
                If Not Rs4.EOF Then
                    For i As Integer = 1 To 30
                        OMK = "RMK" & Format(i, "00")

                        If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                            Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                        End If
                    Next
                    Rs4.Update()
                End If
                'v2.5.0.0
            Else
                'v2.5.3.0 Option for GENERAL Format in Maintainance.
                Rs8.Requery()
                Rs8.Index = "CODE"
                ' If GENERAL is also missing, nothing is changed.
                Rs8.Seek("GENERAL")
                If Not Rs8.EOF Then
                    For i As Integer = 1 To 30
                        OMK = "RMK" & Format(i, "00")
                        If Not IsDBNull(Rs8.Fields(OMK).Value) Then
                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                        Else
                            Rs6.Fields(OMK).Value = ""
                        End If
                    Next
                    Rs6.Update()
                    'v2.5.3.0
                    'v2.5.2.2
                    Rs4.Requery()
                    Rs4.Index = "FCTY"
                    Rs4.Seek(EE)
                    If Not Rs4.EOF Then
                        For i As Integer = 1 To 30
                            OMK = "RMK" & Format(i, "00")
                            If Not IsDBNull(Rs6.Fields(OMK).Value) Then
                                Rs4.Fields(OMK).Value = Rs6.Fields(OMK).Value
                            End If
                        Next
                        Rs4.Update()
                    End If
                    'v2.5.2.2
                End If
            End If
        End If
    End Sub
End Class
