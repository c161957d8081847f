' Two routines on the print form. SppPrtKindOLD lays out and presets the print-option panel:
' number style, brand, decimal places, cost kind, print height and, when MAUT is "3" or "4", an
' index-order frame. It sizes everything from the ScrRate and ScrRate2 scale factors. SppPiRcdChk
' opens the PI or QT record table, seeks PINO, copies the header fields into shared variables and
' hands off to SppPrt. SppPiRcdChk reads the decimal radio buttons rather than the record, so
' those buttons must already be set, which SppPrtKindOLD does from MDCI.
Imports PELNEREX.ProSinMdl01
Imports ADODB
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Vertical positions scale by ScrRate and widths mostly by ScrRate2. Each frame is placed
    ''' relative to the one before it, so moving an earlier frame shifts everything after it.
    ''' </summary>
    Sub SppPrtKindOLD()

        ControlHide()

        PSETRTN = ""

        Me.Top = ScrRate * 500

        Me.Left = ScrRate2 * 1800

        ' MAUT "3" or "4" makes the form 950 units taller. CmdPrtSend, CmdReturn and Label55 are
        ' later pushed down in the same cases, leaving room for FramIndex.
        If MAUT = "3" Or MAUT = "4" Then
            Me.Height = ScrRate * 6100
        Else
            Me.Height = ScrRate * 5150
        End If
        Me.Width = ScrRate2 * 6000

        FramNbr.Visible = True
        FramNbr.Top = Label50.Top + ScrRate * 800
        FramNbr.Left = ScrRate2 * 50
        FramNbr.Height = ScrRate * 2200
        FramNbr.Width = ScrRate2 * 3800
        FramNbr.Text = "列印編號選項:"

        OptNbr0.Text = "客 戶 編 號"
        OptNbr1.Text = "原 廠 編 號"
        OptNbr2.Text = "公 司 編 號"
        OptNbr3.Text = "工 廠 編 號"
        OptNbr4.Text = "客戶 + 原廠"
        OptNbr5.Text = "客戶 + 公司"
        OptNbr6.Text = "客戶 + 工廠"
        OptNbr7.Text = "原廠 + 公司"
        OptNbr8.Text = "原廠 + 工廠"
        OptNbr9.Text = "公司 + 工廠"
        OptNbr10.Text = "不 印 編 號"
        ' Of the eleven number choices, OptNbr0 is the default.
        OptNbr0.Checked = True

        FramBnd.Visible = True
        FramBnd.Top = FramNbr.Top
        ' FramBnd shares FramNbr's top and sits to its right with a 50-unit gap.
        FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate * 50
        FramBnd.Height = ScrRate * 1050
        FramBnd.Width = ScrRate2 * 2700
        FramBnd.Text = "廠牌型式選項:"

        OptBnd1.Visible = True
        OptBnd1.Top = ScrRate * 250
        OptBnd1.Left = ScrRate2 * 100
        OptBnd1.Height = ScrRate * 300
        OptBnd1.Width = ScrRate2 * 2500
        OptBnd1.Text = "加印廠牌型式"

        OptBnd2.Visible = True
        OptBnd2.Top = OptBnd1.Top + ScrRate * 400
        OptBnd2.Left = ScrRate2 * 100
        OptBnd2.Height = ScrRate * 300
        OptBnd2.Width = ScrRate2 * 2500
        OptBnd2.Text = "不加印廠牌型式"
        OptBnd2.Checked = True

        FramDci.Visible = True
        FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
        FramDci.Left = FramNbr.Left
        FramDci.Height = ScrRate * 500
        ' FramDci spans FramNbr, the gap and FramBnd, so the lower frames match the combined width
        ' of the two upper frames.
        FramDci.Width = FramNbr.Width + 50 * (ScrRate) + FramBnd.Width
        FramDci.Text = "小數點位數"

        OptDci0.Text = "不要"
        OptDci1.Text = "一位"
        OptDci2.Text = "兩位"
        OptDci3.Text = "三位"
        OptDci4.Text = "四位"
        ' The decimal choice is preselected from MDCI. Any other value, including "2", "5" or
        ' empty, checks the two-place option.
        If MDCI = "0" Then
            OptDci0.Checked = True
        ElseIf MDCI = "1" Then
            OptDci1.Checked = True
        ElseIf MDCI = "3" Then
            OptDci3.Checked = True
        ElseIf MDCI = "4" Then
            OptDci4.Checked = True
        Else
            OptDci2.Checked = True
        End If

        FramPrtKind.Visible = True
        FramPrtKind.Top = FramDci.Top + FramDci.Height + ScrRate * 50
        FramPrtKind.Left = FramDci.Left
        FramPrtKind.Height = ScrRate * 500
        FramPrtKind.Width = FramDci.Width
        FramPrtKind.Text = "成本選項"

        OptPrtKind0.Text = "印 P/I 成本"
        OptPrtKind1.Text = "印 採購成本"
        OptPrtKind0.Checked = True

        ' One loop positions three groups by control name. II 0–10 covers OptNbr, II below 5
        ' covers OptDci, and II below 2 covers OptPrtKind. A renamed control makes the name lookup
        ' return Nothing, and the property set then fails.
        For II As Integer = 0 To 10

            FramNbr.Controls("OptNbr" & II).Visible = True

            ' OptNbr0–5 fill a left column and 6–10 a right column. For example, II=7 gives Top =
            ' ScrRate*300 + ScrRate*250 = 550*ScrRate, the same row as OptNbr1.
            If II < 6 Then
                FramNbr.Controls("OptNbr" & II).Top = ScrRate * II * 300 + ScrRate * 250
                FramNbr.Controls("OptNbr" & II).Left = FramNbr.Left + WNOrate * ScrRate * 50
                FramNbr.Controls("OptNbr" & II).Width = ScrRate2 * 1650
                FramNbr.Controls("OptNbr" & II).Height = ScrRate * 290
            Else
                FramNbr.Controls("OptNbr" & II).Top = ScrRate * (II - 6) * 300 + ScrRate * 250
                FramNbr.Controls("OptNbr" & II).Left = FramNbr.Left + ScrRate * 1900
                FramNbr.Controls("OptNbr" & II).Width = ScrRate2 * 1650
                FramNbr.Controls("OptNbr" & II).Height = ScrRate * 290
            End If


            If II < 5 Then
                FramDci.Controls("OptDci" & II).Visible = True
                FramDci.Controls("OptDci" & II).Top = ScrRate * 100
                ' The decimal buttons sit side by side, 940 wide each, after a 1000 offset. For
                ' example, OptDci2 gets Left = ScrRate2*(1880+1000) = 2880*ScrRate2.
                FramDci.Controls("OptDci" & II).Left = ScrRate2 * II * 940 + ScrRate2 * 1000
                FramDci.Controls("OptDci" & II).Height = ScrRate * 290
                FramDci.Controls("OptDci" & II).Width = ScrRate2 * 940
            End If

            If II < 2 Then
                FramPrtKind.Controls("OptPrtKind" & II).Visible = True
                FramPrtKind.Controls("OptPrtKind" & II).Height = ScrRate * 250
                ' Each cost button is a third of the frame width less 100*ScrRate2. The second
                ' starts exactly one such width after the first's 200*ScrRate2 offset.
                FramPrtKind.Controls("OptPrtKind" & II).Width = FramPrtKind.Width / 3 - (ScrRate2 * 100)
                FramPrtKind.Controls("OptPrtKind" & II).Top = ScrRate * 150
                FramPrtKind.Controls("OptPrtKind" & II).Left = ScrRate2 * 200 + II * (FramPrtKind.Width / 3 - (ScrRate2 * 100))
            End If


        Next II

        CmdPrtSend.Visible = True
        If MAUT = "3" Or MAUT = "4" Then
            CmdPrtSend.Top = FramPrtKind.Top + ScrRate * 1900
        Else
            CmdPrtSend.Top = FramPrtKind.Top + ScrRate * 900
        End If
        CmdPrtSend.Left = FramDci.Left
        CmdPrtSend.Height = ScrRate * 400
        ' The three buttons take 2.5, 1.2 and 1.3 fifths of the frame width, filling it exactly.
        ' CmdReturn's Left adds the first two widths to the frame's left edge.
        CmdPrtSend.Width = FramPrtKind.Width / 5 * 2.5
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

        CmdPrtMore.Visible = True
        CmdPrtMore.Top = CmdPrtSend.Top
        CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdPrtMore.Height = ScrRate * 400
        CmdPrtMore.Width = FramPrtKind.Width / 5 * 1.2
        CmdPrtMore.Text = "進階選項"

        CmdReturn.Visible = True
        If MAUT = "3" Or MAUT = "4" Then
            CmdReturn.Top = FramPrtKind.Top + ScrRate * 1900
        Else
            CmdReturn.Top = FramPrtKind.Top + ScrRate * 900
        End If
        CmdReturn.Left = FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width
        CmdReturn.Height = ScrRate * 400
        CmdReturn.Width = FramPrtKind.Width / 5 * 1.3
        CmdReturn.Text = "回前一畫面"

        Label55.Visible = True
        If MAUT = "3" Or MAUT = "4" Then
            ' For MAUT "3"/"4" the label rises 1400 above the buttons instead of 400. This leaves
            ' space below it for FramIndex, which starts 350 under the label.
            Label55.Top = CmdPrtSend.Top - ScrRate * 1400
        Else
            Label55.Top = CmdPrtSend.Top - ScrRate * 400
        End If
        Label55.Left = ScrRate2 * 300
        Label55.Width = ScrRate2 * 3600
        Label55.Height = ScrRate * 300
        Label55.Text = "系統內定印表高度如右 , 可於此修改 !"

        Text55.Visible = True
        Text55.Top = Label55.Top
        Text55.Left = Label55.Left + Label55.Width
        Text55.Height = Label55.Height
        Text55.Width = ScrRate2 * 1500
        ' The default print height is 14000, and the user can edit it here.
        Text55.Text = 14000

        If MAUT = "3" Or MAUT = "4" Then
            FramIndex.Visible = True
            FramIndex.Left = FramDci.Left
            FramIndex.Top = Label55.Top + ScrRate * 350
            FramIndex.Height = ScrRate * 500
            FramIndex.Width = FramDci.Width
            FramIndex.Text = "索引順序"

            For II As Integer = 0 To 1
                FramIndex.Controls("Optindex" & II).Visible = True
                FramIndex.Controls("Optindex" & II).Top = ScrRate * 150
                FramIndex.Controls("Optindex" & II).Height = ScrRate * 275
                FramIndex.Controls("Optindex" & II).Width = ScrRate2 * 1800
                FramIndex.Controls("Optindex" & II).Left = ScrRate2 * 300 + II * ScrRate2 * 1800
            Next II

            OptIndex0.Checked = True
            OptIndex0.Text = "PI 序號"
            OptIndex1.Text = "客戶原始序號"

        End If


    End Sub
    ''' <summary>
    ''' The record's header fields are loaded into shared variables before SppPrt runs. If the
    ''' record is missing, the program ends.
    ''' </summary>
    Sub SppPiRcdChk()

        Me.Top = ScrRate * 0

        Me.Left = ScrRate2 * 0

        Me.Height = 7200 * ScrRate

        Me.Width = 9600 * ScrRate2

        ' For GoVer other than LOCAL or AZURE, the routine opens its own password-protected Jet
        ' connection to the MDB in OperDir. Mdb2 ends in ";" so the password key joins the string
        ' correctly. Otherwise it sets TempMdb and TempsqlStr and uses the Conn2 that
        ' CheckDbConnecting provides.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            ' If PIQT is neither "PI" nor "QT", Mdb2 and SqlString2 keep whatever values they held
            ' before.
            If PIQT = "PI" Then
                AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"

            End If
            If PIQT = "QT" Then
                AdoQtrcFile()
                Mdb2 = OperDir & "QTRECORD.MDB;"
                SqlString2 = "QTRECORD"

            End If


            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";", , )
            ' These are ADO constants: 2 is a server cursor, 1 keyset, 3 optimistic locking and
            ' 512 table-direct. Index and Seek work only on a table opened this way, so changing
            ' any of them disables the Seek below.
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, 1, 3, 512)
            RsOp2 = "Y"

        Else


            If PIQT = "PI" Then
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"

            End If
            If PIQT = "QT" Then
                TempMdb = OperDir & "QTRECORD.MDB"
                TempsqlStr = "QTRECORD"

            End If
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = 2
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, Conn2, 1, 3, 512)
            RsOp2 = "Y"

        End If

        ' After Requery the routine sets Index again before Seek. adSeekFirstEQ lands on the first
        ' record whose PINUMBER equals PINO, or on EOF if none matches.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)

        If Not Rs2.EOF Then

            ' For text fields, blank or all-space values become "" and other values are copied as
            ' stored, untrimmed.
            If Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                CSTMNAME = Rs2.Fields("CUSTOMER").Value
            Else
                CSTMNAME = ""
            End If

            If Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                MADDA = Rs2.Fields("ADDRESS").Value
            Else
                MADDA = ""
            End If


            If Trim(Rs2.Fields("CITY").Value) <> "" Then
                MADDB = Rs2.Fields("CITY").Value
            Else
                MADDB = ""
            End If


            If Trim(Rs2.Fields("TERMS").Value) <> "" Then
                MTERM = Rs2.Fields("TERMS").Value
            Else
                MTERM = ""
            End If

            If Trim(Rs2.Fields("PTERM").Value) <> "" Then
                MPTERM = Rs2.Fields("PTERM").Value
            Else
                MPTERM = ""
            End If


            If Trim(Rs2.Fields("QDLR").Value) <> "" Then
                MDLR = Rs2.Fields("QDLR").Value
            Else
                MDLR = ""
            End If


            ' MDCI comes from the radio buttons, not the record. If none of the listed options is
            ' checked, it defaults to "2".
            If OptDci0.Checked = True Then
                MDCI = "0"
            ElseIf OptDci1.Checked = True Then
                MDCI = "1"
            ElseIf OptDci3.Checked = True Then
                MDCI = "3"
            ElseIf OptDci4.Checked = True Then
                MDCI = "4"
            ElseIf OptDci5.Checked = True Then
                MDCI = "5"
            Else
                MDCI = "2"
            End If


            ' A blank QCAC yields "2" rather than "".
            If Trim(Rs2.Fields("QCAC").Value) <> "" Then
                MCAC = Rs2.Fields("QCAC").Value
            Else
                MCAC = "2"
            End If


            ' The numeric fields QRAT, QPFT, INSUR and FREIGHT are copied only when non-zero and
            ' not null, and otherwise set to 0.
            If Rs2.Fields("QRAT").Value <> 0 And Not IsDBNull(Rs2.Fields("QRAT").Value) Then
                MQRAT = Rs2.Fields("QRAT").Value
            Else
                MQRAT = 0
            End If


            If Rs2.Fields("QPFT").Value <> 0 And Not IsDBNull(Rs2.Fields("QPFT").Value) Then
                MPFT = Rs2.Fields("QPFT").Value
            Else
                MPFT = 0
            End If


            If Rs2.Fields("INSUR").Value <> 0 And Not IsDBNull(Rs2.Fields("INSUR").Value) Then
                MINS = Rs2.Fields("INSUR").Value
            Else
                MINS = 0
            End If


            If Rs2.Fields("FREIGHT").Value <> 0 And Not IsDBNull(Rs2.Fields("FREIGHT").Value) Then
                MFRT = Rs2.Fields("FREIGHT").Value
            Else
                MFRT = 0
            End If

            If Trim(Rs2.Fields("DATE").Value) <> "" Then
                MDATE = Rs2.Fields("DATE").Value
            Else
                MDATE = ""
            End If

            ' Only a connection this routine opened is closed and RsOp2 reset. A shared connection
            ' stays open with RsOp2 left "Y".
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
                RsOp2 = "N"
            End If

            ' SppPrt continues the print using the shared variables just filled.
            SppPrt()

        Else

            ' When no record matches, the recordset is closed and RsOp2 becomes "N" in both modes.
            ' After the message, End terminates the whole application.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            MsgBox("SOMETHING WRONG, PLEASE EXIT THE SYSTEM AND THEN IN AGAIN !")
            End

        End If

    End Sub

End Class
