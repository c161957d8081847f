' Builds the part-entry screen of the BOM form in one of two modes chosen by Para3, then handles
' keys and a placeholder action. MatNbrAdd lays out labels, text boxes and note lines, scaling
' every position vertically by ScrRate and horizontally by ScrRate2. "AD" shows empty boxes for a
' new part number, item code and quantity. "AM" fills the part number and quantity from the
' current Rs5 record, locks the number and name, and leaves only quantity editable. The
' process-number box's KeyDown handler copies its text into GMakeNo and sends focus to the
' quantity box.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only ever compared against "Y"; any other value, including an unset one, selects the plain
    ''' part-number wording in the SELRELIA branch.
    ''' </summary>
    Private AldaRixOpen As String

    Public Sub MatNbrAdd()
        ' Runs before any layout, so every visibility setting below is applied on top of what it
        ' leaves.
        ControlHide()
        ' Set before the mode test, so it holds for any Para3 value, even one matching neither
        ' branch.
        ScreenTurns = "1"

        If Para3 = "AD" Then
            ' Cleared only in the AD branch; in AM mode the process-number box keeps whatever text
            ' it already had.
            TxtGmakeNo.Text = ""
            LblNbr(0).Visible = True
            LblNbr(0).AutoSize = True
            LblNbr(0).RightToLeft = RightToLeft
            ' Positions are base units times a scale factor: with ScrRate = 0.05 the heading sits
            ' at 5 and the input row (800) at 40.
            LblNbr(0).Top = ScrRate * 100
            LblNbr(0).Left = ScrRate2 * 0
            LblNbr(0).Height = ScrRate * 300
            LblNbr(0).Width = ScrRate2 * 8500
            ' Within SELRELIA, the ALDARIX wording always shows when RightGrade is "1". For any
            ' other grade it shows only when AldaRixOpen is "Y". Outside SELRELIA the plain
            ' wording always shows.
            If CaseType = "SELRELIA" Then
                If RightGrade <> "1" Then
                    If AldaRixOpen = "Y" Then
                        LblNbr(0).Text = "請先輸入一個 ALDARIX [分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"
                    Else
                        LblNbr(0).Text = "請先輸入一個分件[分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"
                    End If

                Else
                    LblNbr(0).Text = "請先輸入一個 ALDARIX [分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"
                End If
            Else
                LblNbr(0).Text = "請先輸入一個分件[分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"
            End If

            LblNbr(1).Visible = True
            LblNbr(1).RightToLeft = RightToLeft
            LblNbr(1).Top = ScrRate * 800
            LblNbr(1).Left = ScrRate2 * 0
            LblNbr(1).Height = ScrRate * 300
            LblNbr(1).Width = ScrRate2 * 1600
            ' Uses the same grade and AldaRixOpen rule as the heading, so the field caption always
            ' matches the heading wording.
            If CaseType = "SELRELIA" Then
                If RightGrade <> "1" Then
                    If AldaRixOpen = "Y" Then
                        LblNbr(1).Text = "ALDARIX 分件編號"
                    Else
                        LblNbr(1).Text = "分件編號"
                    End If
                Else
                    LblNbr(1).Text = "ALDARIX 分件編號"
                End If
            Else
                LblNbr(1).Text = "分件編號"
            End If
            TxtNbr(1).Visible = True
            TxtNbr(1).Enabled = True
            TxtNbr(1).Top = ScrRate * 800
            TxtNbr(1).Left = ScrRate2 * 1600
            TxtNbr(1).Height = ScrRate * 300
            TxtNbr(1).Width = ScrRate2 * 2200
            TxtNbr(1).Text = ""
            ' Caps the part number at 22 characters, the same limit the AM branch applies.
            TxtNbr(1).MaxLength = 22

            LblNbr(2).Visible = True
            LblNbr(2).RightToLeft = RightToLeft
            LblNbr(2).Top = ScrRate * 800
            LblNbr(2).Left = ScrRate2 * 3800
            LblNbr(2).Height = ScrRate * 300
            LblNbr(2).Width = ScrRate2 * 1000
            LblNbr(2).Text = "品名代碼"
            TxtNbr(2).Visible = True
            TxtNbr(2).Enabled = True
            TxtNbr(2).Top = ScrRate * 800
            TxtNbr(2).Left = ScrRate2 * 4800
            TxtNbr(2).Height = ScrRate * 300
            TxtNbr(2).Width = ScrRate2 * 1500
            TxtNbr(2).Text = ""
            TxtNbr(2).MaxLength = 8

            LblNbr(3).Visible = True
            LblNbr(3).RightToLeft = RightToLeft
            LblNbr(3).Top = ScrRate * 800
            LblNbr(3).Left = ScrRate2 * 6300
            LblNbr(3).Height = ScrRate * 300
            LblNbr(3).Width = ScrRate2 * 1000
            LblNbr(3).Text = "需要數量"
            TxtNbr(3).Visible = True
            TxtNbr(3).Top = ScrRate * 800
            TxtNbr(3).Left = ScrRate2 * 7300
            TxtNbr(3).Height = ScrRate * 300
            TxtNbr(3).Width = ScrRate2 * 1000
            TxtNbr(3).Text = ""
            TxtNbr(3).MaxLength = 6
            ' In AD mode entry starts at the part number, because all three boxes are editable.
            TxtNbr(1).Focus()

            '::: Start 此物料[分件]如果是需要加工或組合的, 請於此輸入製程編號 :::
            Label1(110).Visible = True
            Label1(110).Top = ScrRate * 1200
            Label1(110).Left = ScrRate2 * 0
            Label1(110).Height = ScrRate * 300
            Label1(110).Width = ScrRate2 * 6000
            Label1(110).Text = "此物料[分件]如果是需要加工或組合的, 請於此輸入製程編號"

            TxtGmakeNo.Visible = True
            TxtGmakeNo.Top = ScrRate * 1200
            TxtGmakeNo.Left = ScrRate2 * 6000
            TxtGmakeNo.Height = ScrRate * 300
            TxtGmakeNo.Width = ScrRate2 * 1500
            '::: End 此物料[分件]如果是需要加工或組合的, 請於此輸入製程編號 :::

            For I As Integer = 0 To 3
                LblExp(I).Visible = True
                LblExp(I).Top = ScrRate * 2400 + (ScrRate * 300 * I)
                LblExp(I).Left = ScrRate2 * 500
                LblExp(I).Height = ScrRate * 300
                LblExp(I).Width = ScrRate2 * 6000
            Next I
            LblExp(0).Text = "1.  請先查改需要數量, 在下一畫面才可改明細 !!"
            LblExp(1).Text = "2.  如果你的分件編號輸錯了, 請先將此分件從 BOM 中刪除, 再輸入 !!!!"
            LblExp(2).Text = "3.  製程編號最多22碼, 可與物料編號一樣, 也可以不一樣 ! 最好一樣 !!"
            LblExp(3).Text = "4.  如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

            '             ==============  以上 Para3 = AD  ==============
        End If

        ' A separate If, not ElseIf; since Para3 can't equal both, at most one branch runs.
        If Para3 = "AM" Then
            LblNbr(0).Visible = True
            LblNbr(0).AutoSize = True
            LblNbr(0).RightToLeft = RightToLeft
            LblNbr(0).Top = ScrRate * 100
            LblNbr(0).Left = ScrRate2 * 0
            LblNbr(0).Height = ScrRate * 300
            LblNbr(0).Width = ScrRate2 * 8500
            LblNbr(0).Text = "所選的物料[分件]編號及品名如後 , 改好後請按 PageDown 鍵 ! 讓系統查看是否已建檔 !"

            LblNbr(1).Visible = True
            LblNbr(1).RightToLeft = RightToLeft
            LblNbr(1).Top = ScrRate * 800
            LblNbr(1).Left = ScrRate2 * 0
            LblNbr(1).Height = ScrRate * 300
            LblNbr(1).Width = ScrRate2 * 1000
            LblNbr(1).Text = "分件編號"
            TxtNbr(1).Visible = True
            TxtNbr(1).Top = ScrRate * 800
            TxtNbr(1).Left = ScrRate2 * 1000
            TxtNbr(1).Height = ScrRate * 300
            TxtNbr(1).Width = ScrRate2 * 2200
            ' The part number comes straight from the MATNBR field of Rs5's current record, so Rs5
            ' must be positioned on the selected part before this runs.
            TxtNbr(1).Text = Rs5.Fields("MATNBR").Value
            TxtNbr(1).MaxLength = 22
            ' The number is locked in edit mode; note 2 tells the user to delete and re-enter a
            ' wrong part instead.
            TxtNbr(1).Enabled = False

            LblNbr(2).Visible = True
            LblNbr(2).RightToLeft = RightToLeft
            LblNbr(2).Top = ScrRate * 800
            LblNbr(2).Left = ScrRate2 * 3300
            LblNbr(2).Height = ScrRate * 300
            LblNbr(2).Width = ScrRate2 * 1000
            LblNbr(2).Text = "分件品名"
            TxtNbr(2).Visible = True
            TxtNbr(2).Top = ScrRate * 800
            TxtNbr(2).Left = ScrRate2 * 4300
            TxtNbr(2).Height = ScrRate * 300
            TxtNbr(2).Width = ScrRate2 * 3300
            TxtNbr(2).MaxLength = 30
            TxtNbr(2).Enabled = False

            LblNbr(3).Visible = True
            LblNbr(3).RightToLeft = RightToLeft
            LblNbr(3).Top = ScrRate * 800
            LblNbr(3).Left = ScrRate2 * 7700
            LblNbr(3).Height = ScrRate * 300
            LblNbr(3).Width = ScrRate2 * 1000
            LblNbr(3).Text = "需要數量"
            TxtNbr(3).Visible = True
            TxtNbr(3).Top = ScrRate * 800
            TxtNbr(3).Left = ScrRate2 * 8800
            TxtNbr(3).Height = ScrRate * 300
            TxtNbr(3).Width = ScrRate2 * 600
            ' Quantity is prefilled from the AQ field. It is the only one of the three boxes left
            ' enabled, which is why focus goes there at the end.
            TxtNbr(3).Text = Rs5.Fields("AQ").Value
            TxtNbr(3).MaxLength = 6
            '::: Start 此物料[分件]如果是需要加工或組合的, 請於此輸入製程編號 :::
            Label1(110).Visible = True
            Label1(110).Top = ScrRate * 1200
            Label1(110).Left = ScrRate2 * 0
            Label1(110).Height = ScrRate * 300
            Label1(110).Width = ScrRate2 * 6000
            Label1(110).Text = "此物料[分件]如果是需要加工或組合的, 請於此輸入製程編號"

            TxtGmakeNo.Visible = True
            TxtGmakeNo.Top = ScrRate * 1200
            TxtGmakeNo.Left = ScrRate2 * 6000
            TxtGmakeNo.Height = ScrRate * 300
            TxtGmakeNo.Width = ScrRate2 * 1500
            '::: End 此物料[分件]如果是需要加工或組合的, 請於此輸入製程編號 :::
            For I As Integer = 0 To 2
                LblExp(I).Visible = True
                LblExp(I).Top = ScrRate * 2400 + (ScrRate * 300 * I)
                LblExp(I).Left = ScrRate2 * 500
                LblExp(I).Height = ScrRate * 300
                LblExp(I).Width = ScrRate2 * 6000
            Next I

            LblExp(0).Text = "1.  請先查改需要數量, 在下一畫面才可改明細 !!"
            LblExp(1).Text = "2.  如果你的分件編號輸錯了, 請先將此分件從 BOM 中刪除, 再輸入 !!!!"
            LblExp(2).Text = "3.  製程編號最多22碼, 可與物料編號一樣, 也可以不一樣 ! 最好一樣 !!"

            TxtNbr(3).Focus()
            '             ============== 以上 Para3 = AM ==============
        End If
    End Sub
    Private Sub TxtGmakeNo_KeyDown(sender As Object, e As KeyEventArgs)
        ' Keys.Next is the PageDown key. Either PageDown or Enter commits the process number.
        If e.KeyCode = Keys.Next Or e.KeyCode = Keys.Return Then 'Pagedown Enter 鍵
            ' GMakeNo is set only by this key, so typing in the box without pressing PageDown or
            ' Enter leaves GMakeNo unchanged.
            GMakeNo = TxtGmakeNo.Text
            ' Focus returns to the quantity box, the next field to check.
            TxtNbr(3).Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shows a fixed "NOT FIT" message box, then calls FormRenew.
    ''' </summary>
    Public Sub MatDesAdd()
        MsgBox("NOT FIT !!!")
        ' MsgBox is modal, so FormRenew runs only after the user closes the message.
        FormRenew()
    End Sub
End Class
