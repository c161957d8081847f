' Handles the main command button of a form that works on PI and quote records, choosing its
' action from the shared mode strings Para and Para2 and from which number box was last clicked
' (T1). When the mode allows a search and T1 is 4 or 5, the entry in TxtNbr4 or TxtNbr5 is looked
' up on the Rs2 or Rs1 recordset. The result is stored in PageBeginItem before the record grid
' DGd1 is reloaded. In add modes, which of TxtNbr0 to TxtNbr3 are filled decides the next step:
' leave the form, prompt for a factory code in Text80, run PiaddOnlyCstmnbr, or compute prices.
' The TxtNbr click handlers only set T1, which this handler later reads.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports ADODB

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays hidden until an add-mode click with only TxtNbr3 filled, when it is placed just under
    ''' LblNbr3 as an input prompt.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds the ITMREC value of the exact match found in IN mode, set just before LOdrQtNbrAdd
    ''' runs.
    ''' </summary>
    Dim InsertRec As Double

    ''' <summary>
    ''' The search section has no Exit Sub, so in ODAD, QTAD, ODAM or QTAM mode one click can run a
    ''' search and then the add-mode section below it.
    ''' </summary>
    Private Sub Cmd115_Click(sender As Object, e As EventArgs) Handles Cmd115.Click

        If Para = "ODAD" Or Para = "QTAD" _
            Or Para = "ODAM" Or Para = "QTAM" _
                Or Para = "PIR" Or Para = "QTR" _
                    Or Para = "QTPRC" Or Para = "PIPRC" Then

            ' The empty Then branch means the search runs only when Para2 is AM, DL, IN, PR or
            ' ODQTRCD.
            If Not Para2 = "AM" And Not Para2 = "DL" And Not Para2 = "IN" _
                And Not Para2 = "PR" And Not Para2 = "ODQTRCD" Then
            Else

                If T1 = 4 Then
                    If Not Trim(Me.TxtNbr4.Text) = "" Then
                        ' Each seek attempt first requeries and sets the index again, so it starts
                        ' from freshly read data and not from where a failed seek left the cursor.
                        Rs2.Requery(ExecuteOptionEnum.adOptionUnspecified)
                        Rs2.Index = "PINUMBER"
                        ' An exact match is tried first. Failing that, a BeforeEQ seek plus
                        ' MoveNext gives the next higher key, and an AfterEQ seek gives the
                        ' first key at or above the entry.
                        Rs2.Seek(Trim(Me.TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                        If Rs2.EOF = False Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            ' Example with keys A100 and A110: for entry A105, BeforeEQ lands on
                            ' A100 and MoveNext gives A110. For A000, BeforeEQ finds nothing and
                            ' AfterEQ gives A100. For Z999, BeforeEQ lands on A110 and MoveNext
                            ' hits EOF, giving message [2].
                            Rs2.Requery(ExecuteOptionEnum.adOptionUnspecified)
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(Me.TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                            If Rs2.EOF = False Then
                                Rs2.MoveNext()
                                If Rs2.EOF = False Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    ' The bracket tags show which step failed: [1] means the
                                    ' AfterEQ seek found nothing, [2] means MoveNext ran past the
                                    ' end, and [3] means no record was current.
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    ' On every failure path PageBeginItem keeps its previous
                                    ' value, so the reload below shows the page that was already
                                    ' current.
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs2.Requery(ExecuteOptionEnum.adOptionUnspecified)
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(Me.TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                If Rs2.EOF = False Then
                                    If Rs2.BOF = False Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If

                        ' Runs whatever the search outcome: T1 is cleared so the next click does
                        ' not repeat the search, and the PI grid is rebuilt from PageBeginItem.
                        T1 = 0
                        Me.DGd1.Rows.Clear()
                        PiQtRcdShow()

                    End If
                End If
                If T1 = 5 Then
                    If Not Trim(Me.TxtNbr5.Text) = "" Then
                        ' In IN mode only an exact ITMREC match is accepted, with no fallback to a
                        ' nearby key. On success LOdrQtNbrAdd runs, and T1 and the grid are left
                        ' as they are.
                        If Para2 = "IN" Then
                            Rs1.Requery(ExecuteOptionEnum.adOptionUnspecified)
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(Trim(Me.TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                InsertRec = CDbl(Rs1.Fields("ITMREC").Value)
                                LOdrQtNbrAdd()
                            Else
                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                                Me.DGd1.Rows.Clear()
                                LodrQtItemShow()
                            End If

                        Else
                            Rs1.Requery(ExecuteOptionEnum.adOptionUnspecified)
                            ' The entry is matched on the CSREC index when ItmOrCsRec is "CSREC",
                            ' but the starting point is always read from the ITMREC field of the
                            ' record found.
                            If ItmOrCsRec = "CSREC" Then
                                Rs1.Index = "CSREC"
                            Else
                                Rs1.Index = "ITMREC"
                            End If
                            Rs1.Seek(Trim(Me.TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                            If Rs1.EOF = False Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            Else
                                Rs1.Requery(ExecuteOptionEnum.adOptionUnspecified)
                                If ItmOrCsRec = "CSREC" Then
                                    Rs1.Index = "CSREC"
                                Else
                                    Rs1.Index = "ITMREC"
                                End If
                                Rs1.Seek(Trim(Me.TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
                                If Rs1.EOF = False Then
                                    Rs1.MoveNext()
                                    If Rs1.EOF = False Then
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs1.Requery(ExecuteOptionEnum.adOptionUnspecified)
                                    If ItmOrCsRec = "CSREC" Then
                                        Rs1.Index = "CSREC"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    Rs1.Seek(Trim(Me.TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                    If Rs1.EOF = False Then
                                        If Rs1.BOF = False Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If

                            T1 = 0
                            Me.DGd1.Rows.Clear()
                            LodrQtItemShow()
                        End If

                    End If
                End If

            End If

        End If

        ' The ElseIf order matters: the all-empty test comes first. Any mix not caught here, such
        ' as TxtNbr0 or TxtNbr1 filled, or TxtNbr2 and TxtNbr3 both filled, falls through to
        ' pricing.
        If Para = "ODAD" Or Para = "QTAD" Then
            If Trim(Me.TxtNbr0.Text) = "" _
                    And Trim(Me.TxtNbr1.Text) = "" _
                        And Trim(Me.TxtNbr2.Text) = "" _
                            And Trim(Me.TxtNbr3.Text) = "" Then
                ' Outside LOCAL and AZURE, each recordset's connection is closed along with it. In
                ' both cases every RsOp flag is set to "N". The Odst and Qtst sets are closed only
                ' when their flags are "Y".
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    RsAuto.Close()
                    ConnAuto.Close()
                    RsOpAuto = "N"
                    Rs3.Close()
                    Conn3.Close()
                    RsOp3 = "N"
                    Rs4.Close()
                    Conn4.Close()
                    RsOp4 = "N"
                    If RsOpOdst = "Y" Then
                        RsOdst.Close()
                        ConnOdst.Close()
                        RsOpOdst = "N"
                    End If
                    If RsOpQtst = "Y" Then
                        RsQtst.Close()
                        ConnQtst.Close()
                        RsOpQtst = "N"
                    End If
                Else
                    Rs1.Close()
                    RsOp1 = "N"
                    RsAuto.Close()
                    RsOpAuto = "N"
                    Rs3.Close()
                    RsOp3 = "N"
                    Rs4.Close()
                    RsOp4 = "N"
                    If RsOpOdst = "Y" Then
                        RsOdst.Close()
                        RsOpOdst = "N"
                    End If
                    If RsOpQtst = "Y" Then
                        RsQtst.Close()
                        RsOpQtst = "N"
                    End If
                End If
                Call CloseRsConn()
                ' The form closes and EXPALL is shown, so an all-empty click leaves the form.
                Me.Close()
                EXPALL.Show()
                Exit Sub
            ElseIf Trim(Me.TxtNbr0.Text) = "" _
                And Trim(Me.TxtNbr1.Text) = "" _
                    And Trim(Me.TxtNbr2.Text) = "" _
                        And Not Trim(Me.TxtNbr3.Text) = "" Then
                ' Para3 is set to "AD", and the prompt asks for a factory code followed by Enter.
                ' The handler exits with focus on the empty Text80.
                Para3 = "AD"
                Me.Label20.Visible = True
                Me.Label20.Left = Me.LblNbr3.Left
                ' The label's position and size come from LblNbr3, and Text80 lines up with
                ' TxtNbr3 on the same row, so the prompt follows the form's layout.
                Me.Label20.Top = Me.LblNbr3.Top + Me.LblNbr3.Height + (ScrRate * 50)
                Me.Label20.Height = Me.LblNbr3.Height
                Me.Label20.Width = Me.LblNbr3.Width
                Me.Label20.Text = "請輸入工廠代碼, 按 ENTER 鍵 !"
                Me.Text80.Visible = True
                Me.Text80.Top = Me.Label20.Top
                Me.Text80.Left = Me.TxtNbr3.Left
                Me.Text80.Height = Me.Label20.Height
                Me.Text80.Width = ScrRate2 * 1500
                Me.Text80.Text = ""
                Me.Text80.Focus()
                Exit Sub
            ElseIf Trim(Me.TxtNbr0.Text) = "" _
                And Trim(Me.TxtNbr1.Text) = "" _
                    And Not Trim(Me.TxtNbr2.Text) = "" _
                    And Trim(Me.TxtNbr3.Text) = "" Then
                ' Only TxtNbr2 is filled, so PiaddOnlyCstmnbr takes over and pricing is skipped.
                Call PiaddOnlyCstmnbr()
                Exit Sub
            End If


            ' ExpTableStru.MFA is cleared and ScreenTurns is set to "1" before either pricing path
            ' runs.
            ExpTableStru.MFA = ""
            ScreenTurns = "1"
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' Outside LOCAL and AZURE, TxtNbr0 goes through ExpTableStru: WCStr is passed in,
                ' ChkOurnbrAscIICodeCorrect runs, and NewStr is written back to the box.
                ' PrcHighLowA then runs with T1 cleared.
                ExpTableStru.WCStr = Trim(Me.TxtNbr0.Text)
                Call ChkOurnbrAscIICodeCorrect()
                Me.TxtNbr0.Text = ExpTableStru.NewStr

                T1 = 0
                Call PrcHighLowA()
            Else
                Call GetPrcForLocal()
            End If

        End If

        If Para = "ODAM" Or Para = "QTAM" Then

            ' In amend modes the add logic applies only while Para2 is AD or IN. For any other
            ' Para2 this section does nothing.
            If Para2 = "AD" Or Para2 = "IN" Then

                If Trim(Me.TxtNbr0.Text) = "" _
                        And Trim(Me.TxtNbr1.Text) = "" _
                            And Trim(Me.TxtNbr2.Text) = "" _
                                And Trim(Me.TxtNbr3.Text) = "" Then
                    ' With all four boxes empty, Para2 and OperMode switch to "AM" and the item
                    ' grid reloads, so this click leaves add mode and does not close the form.
                    Para2 = "AM"
                    OperMode = "AM"
                    T1 = 0
                    Me.DGd1.Rows.Clear()
                    LodrQtItemShow()
                    Exit Sub
                ElseIf Trim(Me.TxtNbr0.Text) = "" _
                    And Trim(Me.TxtNbr1.Text) = "" _
                        And Trim(Me.TxtNbr2.Text) = "" _
                            And Not Trim(Me.TxtNbr3.Text) = "" Then
                    Para3 = "AD"
                    Me.Label20.Visible = True
                    Me.Label20.Left = Me.LblNbr3.Left
                    Me.Label20.Top = Me.LblNbr3.Top + Me.LblNbr3.Height + (ScrRate * 50)
                    Me.Label20.Height = Me.LblNbr3.Height
                    Me.Label20.Width = Me.LblNbr3.Width
                    Me.Label20.Text = "請輸入工廠代碼, 按 ENTER 鍵 !"
                    Me.Text80.Visible = True
                    Me.Text80.Top = Me.Label20.Top
                    Me.Text80.Left = Me.TxtNbr3.Left
                    Me.Text80.Height = Me.Label20.Height
                    Me.Text80.Width = ScrRate2 * 1500
                    Me.Text80.Text = ""
                    Me.Text80.Focus()
                    Exit Sub
                ElseIf Trim(Me.TxtNbr0.Text) = "" _
                    And Trim(Me.TxtNbr1.Text) = "" _
                        And Not Trim(Me.TxtNbr2.Text) = "" _
                            And Trim(Me.TxtNbr3.Text) = "" Then
                    Call PiaddOnlyCstmnbr()
                    Exit Sub
                End If


                ' Same pricing step as in ODAD and QTAD: TxtNbr0 is normalized on remote versions
                ' and priced with PrcHighLowA, or priced with GetPrcForLocal on LOCAL and AZURE.
                ExpTableStru.MFA = ""
                ScreenTurns = "1"
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ExpTableStru.WCStr = Trim(Me.TxtNbr0.Text)
                    Call ChkOurnbrAscIICodeCorrect()
                    Me.TxtNbr0.Text = ExpTableStru.NewStr

                    T1 = 0
                    Call PrcHighLowA()

                Else
                    Call GetPrcForLocal()
                End If

            Else

            End If

        End If

    End Sub


    ''' <summary>
    ''' T1 records which number box was clicked last. Cmd115_Click reads the values 4 and 5 to pick
    ''' its search, and 0 means no pending search.
    ''' </summary>
    Private Sub TxtNbr0_Click(sender As Object, e As EventArgs) Handles TxtNbr0.Click
        T1 = 0

    End Sub

    Private Sub TxtNbr1_Click(sender As Object, e As EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub

    Private Sub TxtNbr2_Click(sender As Object, e As EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub

    Private Sub TxtNbr3_Click(sender As Object, e As EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub

End Class
