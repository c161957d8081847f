' Fills the nine export cells FLD1 to FLD9 for one output row of the current Rs4 record. xxi is
' the row's position within the item's TtlLin rows, and BndLin is how many trailing rows are band
' rows. Row 1 carries the item number, a chosen reference number and the first description. Middle
' rows carry further descriptions, and the option buttons choose which number, description, price
' column and decimal count are read. When BndLin is zero the last row holds band code, quantity,
' unit, price and amount; otherwise the first row after the descriptions holds brand and model
' text.
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Printing
Imports Microsoft.Office
Imports Microsoft.Office.Interop

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" on the price row when PAGTRN is "Y"; this method never sets it back, so it stays
    ''' "Y" for later calls.
    ''' </summary>
    Dim PrtMdlr As String

    ''' <summary>
    ''' Called once per output row with Rs4 positioned and xxi, TtlLin and BndLin set; any FLD a
    ''' path does not assign keeps the value from the previous call.
    ''' </summary>
    Public Sub ExcelFldKind2()

        '............Condition Export to EXCEL--KIND=2----Description ON 1 line  
        If xxi = 1 Then   '...Tous Description en premiere ligne
            '................Filling Excel Fields
            FLD1 = Format(Rs4.Fields("ITMREC").Value, "####") & "."

            ' The number source is tested in this order: OptNbr6 gives a blank, then OptNbr1 to
            ' OptNbr5, and CODENBR is used when none of them is checked.
            If OptNbr6.Checked = True Then
                FLD2 = ""
            Else
                If OptNbr1.Checked = True Then
                    FLD2 = Rs4.Fields("CBCNBR").Value
                Else
                    If OptNbr2.Checked = True Then
                        FLD2 = Rs4.Fields("NBR").Value
                    Else
                        If OptNbr3.Checked = True Then
                            FLD2 = Rs4.Fields("OURNBR").Value
                        Else
                            If OptNbr4.Checked = True Then
                                FLD2 = Rs4.Fields("FCTYNBR").Value
                            Else
                                If OptNbr5.Checked = True Then
                                    FLD2 = Rs4.Fields("PINBR").Value
                                Else
                                    FLD2 = Rs4.Fields("CODENBR").Value
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Picks the first description column from the DESP, DESE or DESC set, falling back to
            ' DES1 when none of OptDes0 to OptDes2 is checked.
            If OptDes0.Checked = True Then
                FLD3 = Rs4.Fields("DESP1").Value
            Else
                If OptDes1.Checked = True Then
                    FLD3 = Rs4.Fields("DESE1").Value
                Else
                    If OptDes2.Checked = True Then
                        FLD3 = Rs4.Fields("DESC1").Value
                    Else
                        FLD3 = Rs4.Fields("DES1").Value
                    End If
                End If
            End If

            ' Cleared so quantity and price text from the previous item's last row does not carry
            ' into row 1.
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            FLD9 = ""
        End If

        ' BndLin of zero means the item ends in a price row; any other value means it ends in band
        ' rows with no price row.
        If BndLin = 0 Then
            ' The range stops one short of the last row, which is the price row; with TtlLin = 4
            ' only rows 2 and 3 pass.
            If (xxi > 1 And xxi <= (TtlLin - 1 - BndLin)) Then
                FLD1 = ""
                FLD2 = ""
                '........Demander la description sauf derniere page sauf que plus de 1 line
                If OptDes0.Checked = True Then
                    ' The column name is the prefix plus the row number, so xxi = 3 gives "DESP3";
                    ' the "##" pattern adds no padding.
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If

                ' AndAlso keeps Trim from receiving DBNull; when the description is null or blank,
                ' no FLD is assigned and the previous row's values remain.
                If Not (IsDBNull(Rs4.Fields(DESVAR1).Value)) AndAlso _
                   Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    '........Si vous n'etes pas a la derniere ligne de la page prendre seulement la desc
                    '........Si derniere ligne de la page + next line <> trans
                    If xxi < TtlLin Then
                        FLD3 = Rs4.Fields(DESVAR1).Value
                        FLD4 = ""
                        ' Within this range xxi is at most TtlLin - 1, so this branch is the one
                        ' taken, and FLD5 and FLD7 get six spaces instead of empty text.
                        FLD5 = Space(6)
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = ""
                    Else
                        FLD3 = Rs4.Fields(DESVAR1).Value
                        '.......NO QTY SHOUD BE SHOWN
                        FLD4 = ""
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                    End If
                End If
            End If

            '**********FOR A GROUP BS ONLY
            If xxi = TtlLin - BndLin Then
                ' Here TtlLin - BndLin equals TtlLin; when TtlLin is 1 this is also row 1, so the
                ' item number and description set above are cleared again.
                If PAGTRN = "Y" Then PrtMdlr = "Y"
                FLD1 = ""
                ' Produces six spaces, FBND, " / ", CCDE and SRCN in brackets, for example "
                ' B1 / C7 [123]".
                FLD2 = Space(6) & Rs4.Fields("FBND").Value & " / " & Rs4.Fields("CCDE").Value & " [" & _
                       Format(Rs4.Fields("SRCN").Value, "#####") & "]"
                FLD3 = ""
                FLD4 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                FLD5 = Rs4.Fields("CUNIT").Value
                FLD6 = MDLR

                ' The price column follows the kind option (UPCBC for OptKind1, QUP for OptKind3,
                ' otherwise UPINV). The decimal count follows OptDci (0, 1, 3 or 4 places,
                ' otherwise 2). MQUP keeps the same text for the amount.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        ' With an all-# pattern a zero price formats to an empty string, which the
                        ' amount calculation below must handle.
                        FLD7 = Format(Rs4.Fields("UPCBC").Value, "##########")
                        MQUP = Format(Rs4.Fields("UPCBC").Value, "##########")
                    Else
                        If OptDci1.Checked = True Then
                            FLD7 = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                            MQUP = Format(Rs4.Fields("UPCBC").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                FLD7 = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                                MQUP = Format(Rs4.Fields("UPCBC").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    FLD7 = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                    MQUP = Format(Rs4.Fields("UPCBC").Value, "####0.0000")
                                Else
                                    FLD7 = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                    MQUP = Format(Rs4.Fields("UPCBC").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            FLD7 = Format(Rs4.Fields("QUP").Value, "##########")
                            MQUP = Format(Rs4.Fields("QUP").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD7 = Format(Rs4.Fields("QUP").Value, "#######0.0")
                                MQUP = Format(Rs4.Fields("QUP").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD7 = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                    MQUP = Format(Rs4.Fields("QUP").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD7 = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                        MQUP = Format(Rs4.Fields("QUP").Value, "####0.0000")
                                    Else
                                        FLD7 = Format(Rs4.Fields("QUP").Value, "######0.00")
                                        MQUP = Format(Rs4.Fields("QUP").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptDci0.Checked = True Then
                            FLD7 = Format(Rs4.Fields("UPINV").Value, "##########")
                            MQUP = Format(Rs4.Fields("UPINV").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD7 = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                                MQUP = Format(Rs4.Fields("UPINV").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD7 = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                    MQUP = Format(Rs4.Fields("UPINV").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD7 = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                        MQUP = Format(Rs4.Fields("UPINV").Value, "####0.0000")
                                    Else
                                        FLD7 = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                        MQUP = Format(Rs4.Fields("UPINV").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                FLD8 = MDLR
                ' An empty MQUP counts as 0, and the price text is converted back to a number. The
                ' amount is therefore built from the rounded price, so "12.50" times a PSHQTY of 4
                ' gives "50.00".
                FLD9 = Format(IIf(MQUP = "", 0, MQUP) * Rs4.Fields("PSHQTY").Value, "######0.00")
            End If
        Else
            '*********FOR AN ORDINARY BS WITH BND LINES
            If (xxi > 1 And xxi <= (TtlLin - BndLin)) Then
                FLD1 = ""
                FLD2 = ""
                '........Demander la description sauf derniere page sauf que plus de 1 line

                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" & Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    End If
                End If

                ' Same null and blank guard as above, but every other cell is left empty, with no
                ' six-space padding.
                If Not (IsDBNull(Rs4.Fields(DESVAR1).Value)) AndAlso _
                   Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                    FLD3 = Rs4.Fields(DESVAR1).Value
                    FLD4 = ""
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                End If
            End If

            ' Rows past the descriptions are band rows; all of them lose the item number and
            ' reference number.
            If xxi > (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                If xxi = (TtlLin - BndLin) + 1 Then
                    ' Only the first band row gets text: trimmed BRAND, MODELA, MODELB and YEA
                    ' joined by single spaces.
                    FLD3 = Trim(Rs4.Fields("BRAND").Value) & " " & Trim(Rs4.Fields("MODELA").Value) & " " & _
                             Trim(Rs4.Fields("MODELB").Value) & " " & Trim(Rs4.Fields("YEA").Value)

                    FLD4 = ""
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                End If
            End If

        End If

    End Sub

End Class
