' Validates the material number typed in TxtNbr(0) against Rs1 and the material master Rs4, then
' either fills the entry form from the master or hands off to LOdrQtNbrAdd. The result goes into
' the shared variables CHK ("REPEAT", "PNHAVE", "ONHAVE" or "NOHAVE"), ADN ("N" if Rs1 already
' holds the material, "Y" otherwise), MNBR (the master's MATNBR) and REC. Each Seek is preceded by
' Requery and an Index assignment, so the recordsets' cursors and indexes are reset on every call.
' When the form is filled, LodQtTextAdd runs last. A blank TxtNbr(0) leaves everything untouched.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
  Inherits Form

  Public Sub ChkMatListHaveOrNo()
    ' Nothing is checked, set or shown when the material number is blank or only spaces.
    If Trim(TxtNbr(0).Text) <> "" Then
      Rs1.Requery()
      Rs1.Index = "MATNBR"
      Rs1.Seek(TxtNbr(0).Text)
      If Not Rs1.EOF Then
        ' A match in Rs1 means the material is already on this order: its BEODRQ and ITMREC are
        ' kept, and ADN becomes "N".
        Text1(0).Text = Rs1.Fields("BEODRQ").Value
        REC = Rs1.Fields("ITMREC").Value
        ADN = "N"
        '檢查物料是否為增加 , 若是增加的就不可以再增加
        '如果此物料已經下訂過 則不可以用預訂 , 如果此物料已經下預訂 , 則不可以選用庫存 !!
        If Trim(Rs1.Fields("MAMK").Value) <> "Y" Then
          MsgBox("此項是由 非MRP 展開時所增加的製程項目, 你不能於此訂單中再增加此項目!!")
          CHK = "REPEAT"
        ElseIf Trim(Rs1.Fields("LSTEP").Value) = "N" And Trim(TxtNbr(2).Text) = "Y" Then
          MsgBox("此項你已經下了 [以前有的庫存] 數量, 你不能於此訂單中再增加預訂 !! 否則入庫會亂掉 !! 請用另一張 MRP 來做此項的預訂 !! [相同物料不能再同一張非 MRP 訂單中同時有庫存及預訂] !!!")
          CHK = "REPEAT"
        ElseIf (Trim(Rs1.Fields("LSTEP").Value) = "Y" And Trim(TxtNbr(2).Text) = "N") Then
          MsgBox("此項你已經下了 [預訂] 數量, 你不能於此訂單中再增加此項的庫存!!否則入庫會亂掉!!請用另一張 MRP 來做此項的庫存 !! [相同物料不能再同一張非 MRP 訂單中同時有庫存及預訂] !!!")
          CHK = "REPEAT"
        Else
          '先將物料所有基本資料讀到暫存 Rs4
          Rs4.Requery()
          ' The master is searched first by MATNBR, then by OURNBR from TxtNbr(1) if that box is
          ' filled. PNHAVE marks a hit on the material number and ONHAVE a hit on our number.
          Rs4.Index = "MATNBR"
          Rs4.Seek(TxtNbr(0).Text)
          If Not Rs4.EOF Then
            CHK = "PNHAVE"
            MNBR = Rs4.Fields("MATNBR").Value
          Else
            If Trim(TxtNbr(1).Text) <> "" Then
              Rs4.Requery()
              Rs4.Index = "OURNBR"
              Rs4.Seek(TxtNbr(1).Text)
              If Not Rs4.EOF Then
                CHK = "ONHAVE"
                ' MNBR always takes the master's MATNBR, even after an OURNBR hit, so the later
                ' reload can seek by MATNBR alone.
                MNBR = Rs4.Fields("MATNBR").Value
              Else
                CHK = "NOHAVE"
              End If
            Else
              CHK = "NOHAVE"
            End If
          End If
        End If
      Else
        ' This branch repeats the same master lookup for a material not yet in Rs1; it differs
        ' only in marking ADN as "Y".
        ADN = "Y"
        Rs4.Requery()
        Rs4.Index = "MATNBR"
        Rs4.Seek(TxtNbr(0).Text)
        If Not Rs4.EOF Then
          CHK = "PNHAVE"
          MNBR = Rs4.Fields("MATNBR").Value
        Else
          If Trim(TxtNbr(1).Text) <> "" Then
            Rs4.Requery()
            Rs4.Index = "OURNBR"
            Rs4.Seek(TxtNbr(1).Text)
            If Not Rs4.EOF Then
              CHK = "ONHAVE"
              MNBR = Rs4.Fields("MATNBR").Value
            Else
              CHK = "NOHAVE"
            End If
          Else
            CHK = "NOHAVE"
          End If
        End If
      End If
      ' Only PNHAVE and ONHAVE reach the form-filling step; REPEAT and NOHAVE go to the final
      ' Else.
      If CHK <> "NOHAVE" And CHK <> "REPEAT" Then
        '先將基本資料輸入使用者畫面
        LblExp(0).Text = "這筆資料已經建檔, 基本資料由物料總檔調出, 可於此修改 ! "
        LblExp(1).Text = "資料輸好後請按 PAGEDOWN 鍵存檔 !! "
        ' Rs4 may still be on the OURNBR index from the lookup, so it is requeried and reset to
        ' MATNBR before seeking MNBR.
        Rs4.Requery()
        Rs4.Index = "MATNBR"
        Rs4.Seek(MNBR)
        If Not Rs4.EOF Then
          Text1(1).Text = Rs4.Fields("SFCTY").Value
          '廠內製造 或 廠內委外
          If Trim(Rs4.Fields("SFCTY").Value) = "MAKE" Then
            ' A MAKE source type is locked so it cannot be edited on the form; other values stay
            ' editable.
            Text1(1).Enabled = False
          End If
          Text1(2).Text = Rs4.Fields("SFN").Value
          ' IsNumeric is false for Null and for non-numeric text, so either leaves the cost box
          ' blank.
          If IsNumeric(Rs4.Fields("SCST").Value) Then
            Text1(3).Text = (Rs4.Fields("SCST").Value)
          Else
            Text1(3).Text = ""
          End If
          ' Each nullable master field is copied as-is or blanked on DBNull, so no Null ever
          ' reaches a TextBox.
          If Not IsDBNull(Rs4.Fields("PUNIT").Value) Then
            Text1(4).Text = Rs4.Fields("PUNIT").Value
          Else
            Text1(4).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNBR").Value) Then     '物料總檔內號
            Text1(5).Text = Rs4.Fields("MATNBR").Value
          Else
            Text1(5).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("OURNBR").Value) Then    '本廠編號
            Text1(6).Text = Rs4.Fields("OURNBR").Value
          Else
            Text1(6).Text = ""
          End If
          ' The name fields map with an offset of six, MATNME01 through MATNME22 into Text1(7)
          ' through Text1(28); e.g. MATNME10 lands in Text1(16).
          If Not IsDBNull(Rs4.Fields("MATNME01").Value) Then   '品名
            Text1(7).Text = Rs4.Fields("MATNME01").Value
          Else
            Text1(7).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME02").Value) Then    '品名
            Text1(8).Text = Rs4.Fields("MATNME02").Value
          Else
            Text1(8).Text = ""
          End If

          If Not IsDBNull(Rs4.Fields("MATNME03").Value) Then          '品名
            Text1(9).Text = Rs4.Fields("MATNME03").Value
          Else
            Text1(9).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME04").Value) Then         '品名
            Text1(10).Text = Rs4.Fields("MATNME04").Value
          Else
            Text1(10).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME05").Value) Then         '品名
            Text1(11).Text = Rs4.Fields("MATNME05").Value
          Else
            Text1(11).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME06").Value) Then          '品名
            Text1(12).Text = Rs4.Fields("MATNME06").Value
          Else
            Text1(12).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME07").Value) Then          '品名
            Text1(13).Text = Rs4.Fields("MATNME07").Value
          Else
            Text1(13).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME08").Value) Then         '品名
            Text1(14).Text = Rs4.Fields("MATNME08").Value
          Else
            Text1(14).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME09").Value) Then          '品名
            Text1(15).Text = Rs4.Fields("MATNME09").Value
          Else
            Text1(15).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME10").Value) Then          '品名
            Text1(16).Text = Rs4.Fields("MATNME10").Value
          Else
            Text1(16).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME11").Value) Then         '品名
            Text1(17).Text = Rs4.Fields("MATNME11").Value
          Else
            Text1(17).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME12").Value) Then         '品名
            Text1(18).Text = Rs4.Fields("MATNME12").Value
          Else
            Text1(18).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME13").Value) Then          '品名
            Text1(19).Text = Rs4.Fields("MATNME13").Value
          Else
            Text1(19).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME14").Value) Then         '品名
            Text1(20).Text = Rs4.Fields("MATNME14").Value
          Else
            Text1(20).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME15").Value) Then          '品名
            Text1(21).Text = Rs4.Fields("MATNME15").Value
          Else
            Text1(21).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME16").Value) Then          '品名
            Text1(22).Text = Rs4.Fields("MATNME16").Value
          Else
            Text1(22).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME17").Value) Then         '品名
            Text1(23).Text = Rs4.Fields("MATNME17").Value
          Else
            Text1(23).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME18").Value) Then           '品名
            Text1(24).Text = Rs4.Fields("MATNME18").Value
          Else
            Text1(24).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME19").Value) Then         '品名
            Text1(25).Text = Rs4.Fields("MATNME19").Value
          Else
            Text1(25).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME20").Value) Then        '品名
            Text1(26).Text = Rs4.Fields("MATNME20").Value
          Else
            Text1(26).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME21").Value) Then         '品名
            Text1(27).Text = Rs4.Fields("MATNME21").Value
          Else
            Text1(27).Text = ""
          End If
          If Not IsDBNull(Rs4.Fields("MATNME22").Value) Then         '品名
            Text1(28).Text = Rs4.Fields("MATNME22").Value
          Else
            Text1(28).Text = ""
          End If
          ' MSTEP1 and GMAKENBR are copied without a DBNull check, unlike the fields above.
          Text1(29).Text = Trim(Rs4.Fields("MSTEP1").Value)
          Text1(30).Text = Trim(Rs4.Fields("GMAKENBR").Value)
          ' When MSTEP1 is "S", Text1(31) is forced to "M1" whether or not SFTMRK is set.
          ' Otherwise it shows SFTMRK, or blank when SFTMRK is Null.
          If Not IsDBNull(Rs4.Fields("SFTMRK").Value) Then
            If Trim(Rs4.Fields("MSTEP1").Value) = "S" Then
              Text1(31).Text = "M1"                       '存量管制
            Else
              Text1(31).Text = Rs4.Fields("SFTMRK").Value
            End If
          Else
            If Trim(Rs4.Fields("MSTEP1").Value) = "S" Then
              Text1(31).Text = "M1"
            Else
              Text1(31).Text = ""
            End If
          End If

          ' LodQtTextAdd runs only after every master field is on screen, so it sees the filled
          ' form.
          Call LodQtTextAdd()
          '資料列印到畫面後, 就可以開始輸入各項的量
        Else
          ' In this branch CHK is PNHAVE or ONHAVE, so the not-found message shows whenever the
          ' seek on MNBR fails.
          If CHK <> "REPEAT" Then
            MsgBox("你輸入的物料編號物料總檔中找不到 !!  請先在物料總檔去建好再來做  !!")
          End If
          Call LOdrQtNbrAdd()
        End If
      Else
        ' A REPEAT already showed its own message, so only NOHAVE gets the not-found message here.
        ' LOdrQtNbrAdd is still called in both cases.
        If CHK <> "REPEAT" Then
          MsgBox("你輸入的物料編號物料總檔中找不到 !!  請先在物料總檔去建好再來做  !!")
        End If
        Call LOdrQtNbrAdd()
      End If
    End If
  End Sub
End Class
