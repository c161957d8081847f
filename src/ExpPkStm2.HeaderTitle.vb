' Relabels the column headers of the DGd3 grid to match the mode held in PIQT, finding each column
' by its Name and leaving its data alone. One of three branches runs: DOCA; PKGA or PKREMARK; or
' INVEDIT or CMBINV. Each branch walks the columns the grid has at the time of the call and checks
' each Name against a fixed list. Volume headers switch between CBM and CFT on
' ProSinMdl01.Version, and the CCDE and HSCODE headers depend on ProSinMdl01.CaseType. The invoice
' branch also sets the form caption from Para and ExpTableStru.PINO. The method only visits
' columns that already exist, so it must run after the grid's columns are created; a column added
' later keeps whatever header it was given.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.ProSinMdl03
Imports PELNEREX.ProSinMdl06
Imports PELNEREX.ExpTableStru
Imports ADODB

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Headers are changed in place and nothing is returned. A column whose Name matches none of
    ''' the listed names keeps its current header. A PIQT value outside the handled modes leaves
    ''' every header and the caption as they were.
    ''' </summary>
    Sub HeaderTitle()
        ' K indexes columns from 0 to ColumnCount - 1. The three mode tests compare PIQT against
        ' different literals, so one value matches at most one of them and K serves whichever
        ' branch runs.
        Dim K As Integer
        ' The DOCA branch labels price, cost, packing, classification and all four description
        ' sets. Unlike the invoice branch it labels SRCN 無用途, gives HSCODE the fixed text HSCODE,
        ' and leaves Me.Text alone.
        If PIQT = "DOCA" Then

            ' The bound is read once, before the loop, so it is the column count at this moment.
            ' With zero columns the For body never runs.
            SeeCol = DGd3.ColumnCount
            ' Name is the key, not position, so the grid may hold these columns in any order or
            ' only some of them. Names that are absent simply never match.
            For K = 0 To SeeCol - 1
                ' Each test is a separate If rather than an ElseIf, so every listed name is
                ' compared against every column. When two tests hit the same column, the later
                ' assignment decides the header.
                If DGd3.Columns.Item(K).Name = "ITMREC" Then DGd3.Columns.Item(K).HeaderText = "序號"
                If DGd3.Columns.Item(K).Name = "CSREC" Then DGd3.Columns.Item(K).HeaderText = "客戶序號"

                If DGd3.Columns.Item(K).Name = "SRCN" Then DGd3.Columns.Item(K).HeaderText = "無用途"


                If DGd3.Columns.Item(K).Name = "NBR" Then DGd3.Columns.Item(K).HeaderText = "原廠編號"
                If DGd3.Columns.Item(K).Name = "OURNBR" Then DGd3.Columns.Item(K).HeaderText = "公司編號"

                If DGd3.Columns.Item(K).Name = "PINBR" Then DGd3.Columns.Item(K).HeaderText = "客戶編號"
                If DGd3.Columns.Item(K).Name = "CODENBR" Then DGd3.Columns.Item(K).HeaderText = "押匯編號"
                ' CBCNBR is tested again further down in this loop. Both tests run in order on the
                ' same column, so its final header is 報關用編號, not this text.
                If DGd3.Columns.Item(K).Name = "CBCNBR" Then DGd3.Columns.Item(K).HeaderText = "報關編號"
                If DGd3.Columns.Item(K).Name = "QTY" Then DGd3.Columns.Item(K).HeaderText = "數量"
                If DGd3.Columns.Item(K).Name = "UNIT" Then DGd3.Columns.Item(K).HeaderText = "單位"
                If DGd3.Columns.Item(K).Name = "OUP" Then DGd3.Columns.Item(K).HeaderText = "%利潤"
                If DGd3.Columns.Item(K).Name = "QUP" Then DGd3.Columns.Item(K).HeaderText = "單價"

                If DGd3.Columns.Item(K).Name = "UPINV" Then DGd3.Columns.Item(K).HeaderText = "押匯價"
                If DGd3.Columns.Item(K).Name = "UPCBC" Then DGd3.Columns.Item(K).HeaderText = "報關價"
                If DGd3.Columns.Item(K).Name = "FCTY" Then DGd3.Columns.Item(K).HeaderText = "工廠"

                If DGd3.Columns.Item(K).Name = "CST" Then DGd3.Columns.Item(K).HeaderText = "採購成本"
                If DGd3.Columns.Item(K).Name = "PICST" Then DGd3.Columns.Item(K).HeaderText = "報價成本"

                If DGd3.Columns.Item(K).Name = "QNTY" Then DGd3.Columns.Item(K).HeaderText = "1箱數量"
                ' Version "CN" gives the per-carton PACK header the CBM wording; any other Version
                ' value gets the CFT wording.
                If ProSinMdl01.Version = "CN" Then

                    If DGd3.Columns.Item(K).Name = "PACK" Then DGd3.Columns.Item(K).HeaderText = "1箱/CBM"

                Else

                    If DGd3.Columns.Item(K).Name = "PACK" Then DGd3.Columns.Item(K).HeaderText = "1箱/CFT"
                End If

                If DGd3.Columns.Item(K).Name = "NW" Then DGd3.Columns.Item(K).HeaderText = "1箱淨重"
                If DGd3.Columns.Item(K).Name = "GW" Then DGd3.Columns.Item(K).HeaderText = "1箱毛重"
                ' The same Version switch applies to MEA. MEA is labelled per unit (1單位) while
                ' PACK above is per carton (1箱), so the two volume columns show different headers.
                If ProSinMdl01.Version = "CN" Then

                    If DGd3.Columns.Item(K).Name = "MEA" Then DGd3.Columns.Item(K).HeaderText = "1單位/CBM"

                Else

                    If DGd3.Columns.Item(K).Name = "MEA" Then DGd3.Columns.Item(K).HeaderText = "1單位/CFT"
                End If

                If DGd3.Columns.Item(K).Name = "FCTYNBR" Then DGd3.Columns.Item(K).HeaderText = "供廠編號"
                If DGd3.Columns.Item(K).Name = "BRAND" Then DGd3.Columns.Item(K).HeaderText = "廠牌"
                If DGd3.Columns.Item(K).Name = "MODELA" Then DGd3.Columns.Item(K).HeaderText = "文字型式"
                If DGd3.Columns.Item(K).Name = "MODELB" Then DGd3.Columns.Item(K).HeaderText = "數字型式"
                If DGd3.Columns.Item(K).Name = "YEA" Then DGd3.Columns.Item(K).HeaderText = "年份"
                ' Each set has ten description lines (DES, DESP, DESC, DESE), and each line is
                ' matched by its exact Name, so DES1 and DES10 are separate tests. A column such
                ' as DES11 would match nothing and keep its header.
                If DGd3.Columns.Item(K).Name = "DES1" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 1行"
                If DGd3.Columns.Item(K).Name = "DES2" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 2行"
                If DGd3.Columns.Item(K).Name = "DES3" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 3行"
                If DGd3.Columns.Item(K).Name = "DES4" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 4行"
                If DGd3.Columns.Item(K).Name = "DES5" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 5行"
                If DGd3.Columns.Item(K).Name = "DES6" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 6行"
                If DGd3.Columns.Item(K).Name = "DES7" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 7行"
                If DGd3.Columns.Item(K).Name = "DES8" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 8行"
                If DGd3.Columns.Item(K).Name = "DES9" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 9行"
                If DGd3.Columns.Item(K).Name = "DES10" Then DGd3.Columns.Item(K).HeaderText = "訂單品名10行"

                If DGd3.Columns.Item(K).Name = "DESP1" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 1行"
                If DGd3.Columns.Item(K).Name = "DESP2" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 2行"
                If DGd3.Columns.Item(K).Name = "DESP3" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 3行"
                If DGd3.Columns.Item(K).Name = "DESP4" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 4行"
                If DGd3.Columns.Item(K).Name = "DESP5" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 5行"
                If DGd3.Columns.Item(K).Name = "DESP6" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 6行"
                If DGd3.Columns.Item(K).Name = "DESP7" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 7行"
                If DGd3.Columns.Item(K).Name = "DESP8" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 8行"
                If DGd3.Columns.Item(K).Name = "DESP9" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 9行"
                If DGd3.Columns.Item(K).Name = "DESP10" Then DGd3.Columns.Item(K).HeaderText = "客戶品名10行"

                If DGd3.Columns.Item(K).Name = "DESC1" Then DGd3.Columns.Item(K).HeaderText = "報關品名 1行"
                If DGd3.Columns.Item(K).Name = "DESC2" Then DGd3.Columns.Item(K).HeaderText = "報關品名 2行"
                If DGd3.Columns.Item(K).Name = "DESC3" Then DGd3.Columns.Item(K).HeaderText = "報關品名 3行"
                If DGd3.Columns.Item(K).Name = "DESC4" Then DGd3.Columns.Item(K).HeaderText = "報關品名 4行"
                If DGd3.Columns.Item(K).Name = "DESC5" Then DGd3.Columns.Item(K).HeaderText = "報關品名 5行"
                If DGd3.Columns.Item(K).Name = "DESC6" Then DGd3.Columns.Item(K).HeaderText = "報關品名 6行"
                If DGd3.Columns.Item(K).Name = "DESC7" Then DGd3.Columns.Item(K).HeaderText = "報關品名 7行"
                If DGd3.Columns.Item(K).Name = "DESC8" Then DGd3.Columns.Item(K).HeaderText = "報關品名 8行"
                If DGd3.Columns.Item(K).Name = "DESC9" Then DGd3.Columns.Item(K).HeaderText = "報關品名 9行"
                If DGd3.Columns.Item(K).Name = "DESC10" Then DGd3.Columns.Item(K).HeaderText = "報關品名10行"

                If DGd3.Columns.Item(K).Name = "DESE1" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 1行"
                If DGd3.Columns.Item(K).Name = "DESE2" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 2行"
                If DGd3.Columns.Item(K).Name = "DESE3" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 3行"
                If DGd3.Columns.Item(K).Name = "DESE4" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 4行"
                If DGd3.Columns.Item(K).Name = "DESE5" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 5行"
                If DGd3.Columns.Item(K).Name = "DESE6" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 6行"
                If DGd3.Columns.Item(K).Name = "DESE7" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 7行"
                If DGd3.Columns.Item(K).Name = "DESE8" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 8行"
                If DGd3.Columns.Item(K).Name = "DESE9" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 9行"
                If DGd3.Columns.Item(K).Name = "DESE10" Then DGd3.Columns.Item(K).HeaderText = "押匯品名10行"

                ' BRCN and ORCN both get 分類索引, BTL1 and BTL2 both get 分類明細, and OTL1 and OTL2 both
                ' get 分類敘述. The columns within each pair can only be told apart by position or
                ' Name.
                If DGd3.Columns.Item(K).Name = "BRCN" Then DGd3.Columns.Item(K).HeaderText = "分類索引"
                If DGd3.Columns.Item(K).Name = "BTL1" Then DGd3.Columns.Item(K).HeaderText = "分類明細"
                If DGd3.Columns.Item(K).Name = "BTL2" Then DGd3.Columns.Item(K).HeaderText = "分類明細"

                If DGd3.Columns.Item(K).Name = "ORCN" Then DGd3.Columns.Item(K).HeaderText = "分類索引"
                If DGd3.Columns.Item(K).Name = "OTL1" Then DGd3.Columns.Item(K).HeaderText = "分類敘述"
                If DGd3.Columns.Item(K).Name = "OTL2" Then DGd3.Columns.Item(K).HeaderText = "分類敘述"

                If DGd3.Columns.Item(K).Name = "UPBRANCH" Then DGd3.Columns.Item(K).HeaderText = "大陸價"
                ' This second CBCNBR test runs after the 報關編號 assignment in the same pass, so its
                ' text is the one that stays.
                If DGd3.Columns.Item(K).Name = "CBCNBR" Then DGd3.Columns.Item(K).HeaderText = "報關用編號"
                ' The CCDE header depends on ProSinMdl01.CaseType: "RT" shows REMARK, and every
                ' other CaseType shows the CCC tariff wording.
                If DGd3.Columns.Item(K).Name = "CCDE" Then
                    If ProSinMdl01.CaseType = "RT" Then
                        DGd3.Columns.Item(K).HeaderText = "REMARK"
                    Else
                        DGd3.Columns.Item(K).HeaderText = "CCC稅則"
                    End If


                End If
                ' FBND gets the English header BRAND, while the column named BRAND is labelled 廠牌
                ' above, so the two brand columns read differently.
                If DGd3.Columns.Item(K).Name = "FBND" Then DGd3.Columns.Item(K).HeaderText = "BRAND"
                If DGd3.Columns.Item(K).Name = "HSCODE" Then DGd3.Columns.Item(K).HeaderText = "HSCODE"
                If DGd3.Columns.Item(K).Name = "PINO" Then DGd3.Columns.Item(K).HeaderText = "P/I號碼"

            Next

        End If
        ' The packing branch gives PKGA and PKREMARK identical labels. It adds carton-range and
        ' subtotal columns and labels no price, cost, customs or negotiation description columns.
        If PIQT = "PKGA" Or PIQT = "PKREMARK" Then

            ' As in the DOCA branch, the loop bound is taken once from the current ColumnCount.
            SeeCol = DGd3.ColumnCount
            For K = 0 To SeeCol - 1

                If DGd3.Columns.Item(K).Name = "PIODNB" Then DGd3.Columns.Item(K).HeaderText = "何單出貨"
                If DGd3.Columns.Item(K).Name = "RCN" Then DGd3.Columns.Item(K).HeaderText = "第幾筆"
                If DGd3.Columns.Item(K).Name = "CTN1" Then DGd3.Columns.Item(K).HeaderText = "有幾箱"
                If DGd3.Columns.Item(K).Name = "PK1" Then DGd3.Columns.Item(K).HeaderText = "從那箱"
                If DGd3.Columns.Item(K).Name = "PK2" Then DGd3.Columns.Item(K).HeaderText = "到那箱"

                If DGd3.Columns.Item(K).Name = "ITMREC" Then DGd3.Columns.Item(K).HeaderText = "序號"

                If DGd3.Columns.Item(K).Name = "CSREC" Then DGd3.Columns.Item(K).HeaderText = "客戶序號"

                If DGd3.Columns.Item(K).Name = "NBR" Then DGd3.Columns.Item(K).HeaderText = "原廠編號"
                If DGd3.Columns.Item(K).Name = "OURNBR" Then DGd3.Columns.Item(K).HeaderText = "公司編號"

                If DGd3.Columns.Item(K).Name = "PINBR" Then DGd3.Columns.Item(K).HeaderText = "客戶編號"

                ' In this branch the per-carton quantity comes from SQ, while the other two
                ' branches put the same 1箱數量 header on QNTY.
                If DGd3.Columns.Item(K).Name = "SQ" Then DGd3.Columns.Item(K).HeaderText = "1箱數量"
                If DGd3.Columns.Item(K).Name = "UNIT" Then DGd3.Columns.Item(K).HeaderText = "單位"
                ' S2 gets an empty header text, so the column shows no title. Setting HeaderText
                ' does not hide the column.
                If DGd3.Columns.Item(K).Name = "S2" Then DGd3.Columns.Item(K).HeaderText = ""
                ' FCTY is set here to 供廠代碼, but the last test in this loop assigns it again. Both
                ' run on the same column, so the header ends up as 工廠.
                If DGd3.Columns.Item(K).Name = "FCTY" Then DGd3.Columns.Item(K).HeaderText = "供廠代碼"


                If DGd3.Columns.Item(K).Name = "Q" Then DGd3.Columns.Item(K).HeaderText = "數量小計"
                If DGd3.Columns.Item(K).Name = "TGW" Then DGd3.Columns.Item(K).HeaderText = "重量小計"

                ' In packing mode MEA is labelled per carton (1箱), not per unit as in the other
                ' branches. Version "CN" picks CBM and any other value picks CFT.
                If ProSinMdl01.Version = "CN" Then
                    If DGd3.Columns.Item(K).Name = "MEA" Then DGd3.Columns.Item(K).HeaderText = "1箱/CBM"
                Else
                    If DGd3.Columns.Item(K).Name = "MEA" Then DGd3.Columns.Item(K).HeaderText = "1箱/CFT"
                End If
                If DGd3.Columns.Item(K).Name = "NW" Then DGd3.Columns.Item(K).HeaderText = "1箱淨重"
                If DGd3.Columns.Item(K).Name = "GW" Then DGd3.Columns.Item(K).HeaderText = "1箱毛重"

                ' TMEA, the total volume column, uses the same CBM/CFT switch, so its unit matches
                ' MEA's.
                If ProSinMdl01.Version = "CN" Then
                    If DGd3.Columns.Item(K).Name = "TMEA" Then DGd3.Columns.Item(K).HeaderText = "總CBM"
                Else
                    If DGd3.Columns.Item(K).Name = "TMEA" Then DGd3.Columns.Item(K).HeaderText = "總CFT"
                End If
                If DGd3.Columns.Item(K).Name = "FCTYNBR" Then DGd3.Columns.Item(K).HeaderText = "供廠編號"
                If DGd3.Columns.Item(K).Name = "BRAND" Then DGd3.Columns.Item(K).HeaderText = "廠牌"
                If DGd3.Columns.Item(K).Name = "MODELA" Then DGd3.Columns.Item(K).HeaderText = "文字型式"
                If DGd3.Columns.Item(K).Name = "MODELB" Then DGd3.Columns.Item(K).HeaderText = "數字型式"
                If DGd3.Columns.Item(K).Name = "YEA" Then DGd3.Columns.Item(K).HeaderText = "年份"
                ' Only the order (DES) and customer (DESP) description lines are labelled here.
                ' DESC or DESE columns present in packing mode keep their existing headers.
                If DGd3.Columns.Item(K).Name = "DES1" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 1行"
                If DGd3.Columns.Item(K).Name = "DES2" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 2行"
                If DGd3.Columns.Item(K).Name = "DES3" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 3行"
                If DGd3.Columns.Item(K).Name = "DES4" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 4行"
                If DGd3.Columns.Item(K).Name = "DES5" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 5行"
                If DGd3.Columns.Item(K).Name = "DES6" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 6行"
                If DGd3.Columns.Item(K).Name = "DES7" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 7行"
                If DGd3.Columns.Item(K).Name = "DES8" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 8行"
                If DGd3.Columns.Item(K).Name = "DES9" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 9行"
                If DGd3.Columns.Item(K).Name = "DES10" Then DGd3.Columns.Item(K).HeaderText = "訂單品名10行"

                If DGd3.Columns.Item(K).Name = "DESP1" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 1行"
                If DGd3.Columns.Item(K).Name = "DESP2" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 2行"
                If DGd3.Columns.Item(K).Name = "DESP3" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 3行"
                If DGd3.Columns.Item(K).Name = "DESP4" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 4行"
                If DGd3.Columns.Item(K).Name = "DESP5" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 5行"
                If DGd3.Columns.Item(K).Name = "DESP6" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 6行"
                If DGd3.Columns.Item(K).Name = "DESP7" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 7行"
                If DGd3.Columns.Item(K).Name = "DESP8" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 8行"
                If DGd3.Columns.Item(K).Name = "DESP9" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 9行"
                If DGd3.Columns.Item(K).Name = "DESP10" Then DGd3.Columns.Item(K).HeaderText = "客戶品名10行"



                ' In a single-line If, statements joined by a colon all belong to the Then part,
                ' so Width = 120 applies only to the HSCODE column. In this branch HSCODE always
                ' reads REMARK, whatever the CaseType.
                If DGd3.Columns.Item(K).Name = "HSCODE" Then DGd3.Columns.Item(K).HeaderText = "REMARK" : DGd3.Columns.Item(K).Width = 120
                ' This FCTY assignment runs after the 供廠代碼 one above, so its text is what the
                ' column shows.
                If DGd3.Columns.Item(K).Name = "FCTY" Then DGd3.Columns.Item(K).HeaderText = "工廠"

            Next

        End If
        ' The invoice-edit branch sets the form caption first and then relabels the columns with
        ' almost the DOCA list. Here SRCN is labelled as the PI line number and the HSCODE header
        ' depends on CaseType.
        If PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            ' Para "CMB" selects the combined-invoice caption, which names ExpTableStru.PINO as
            ' the first P/I. Only Para is tested, so in CMBINV mode any other Para value still
            ' gives the single-invoice caption.
            If Para = "CMB" Then
                Me.Text = "目前在改  " & ExpTableStru.PINO & "  為首的合併 INVOICE  "
            Else
                Me.Text = "目前在改  " & ExpTableStru.PINO & "  的 INVOICE  "
            End If

            ' The bound is fixed at the current ColumnCount, as in the other branches.
            SeeCol = DGd3.ColumnCount
            For K = 0 To SeeCol - 1
                If DGd3.Columns.Item(K).Name = "ITMREC" Then DGd3.Columns.Item(K).HeaderText = "序號"
                If DGd3.Columns.Item(K).Name = "CSREC" Then DGd3.Columns.Item(K).HeaderText = "客戶序號"

                ' The same SRCN Name is labelled 無用途 in DOCA, so changing one branch's label does
                ' not carry over to the other.
                If DGd3.Columns.Item(K).Name = "SRCN" Then DGd3.Columns.Item(K).HeaderText = "PI筆號"


                If DGd3.Columns.Item(K).Name = "NBR" Then DGd3.Columns.Item(K).HeaderText = "原廠編號"
                If DGd3.Columns.Item(K).Name = "OURNBR" Then DGd3.Columns.Item(K).HeaderText = "公司編號"
                If DGd3.Columns.Item(K).Name = "PINBR" Then DGd3.Columns.Item(K).HeaderText = "客戶編號"
                If DGd3.Columns.Item(K).Name = "CODENBR" Then DGd3.Columns.Item(K).HeaderText = "押匯編號"
                ' The second CBCNBR test further down overwrites this one in the same pass; the
                ' header ends as 報關用編號.
                If DGd3.Columns.Item(K).Name = "CBCNBR" Then DGd3.Columns.Item(K).HeaderText = "報關編號"
                If DGd3.Columns.Item(K).Name = "QTY" Then DGd3.Columns.Item(K).HeaderText = "數量"
                If DGd3.Columns.Item(K).Name = "UNIT" Then DGd3.Columns.Item(K).HeaderText = "單位"
                If DGd3.Columns.Item(K).Name = "OUP" Then DGd3.Columns.Item(K).HeaderText = "%利潤"
                If DGd3.Columns.Item(K).Name = "QUP" Then DGd3.Columns.Item(K).HeaderText = "單價"

                If DGd3.Columns.Item(K).Name = "UPINV" Then DGd3.Columns.Item(K).HeaderText = "押匯價"
                If DGd3.Columns.Item(K).Name = "UPCBC" Then DGd3.Columns.Item(K).HeaderText = "報關價"
                ' FCTY gets 供廠代碼 here and is relabelled 工廠 later in the same iteration, and that
                ' later text is what remains.
                If DGd3.Columns.Item(K).Name = "FCTY" Then DGd3.Columns.Item(K).HeaderText = "供廠代碼"


                If DGd3.Columns.Item(K).Name = "CST" Then DGd3.Columns.Item(K).HeaderText = "採購成本"
                If DGd3.Columns.Item(K).Name = "PICST" Then DGd3.Columns.Item(K).HeaderText = "報價成本"



                ' QNTY carries the per-carton quantity here, as in DOCA, while packing mode uses
                ' SQ for it.
                If DGd3.Columns.Item(K).Name = "QNTY" Then DGd3.Columns.Item(K).HeaderText = "1箱數量"
                ' PACK is the per-carton volume and MEA the per-unit volume. Both switch between
                ' CBM and CFT on Version "CN", just as in DOCA.
                If ProSinMdl01.Version = "CN" Then

                    If DGd3.Columns.Item(K).Name = "PACK" Then DGd3.Columns.Item(K).HeaderText = "1箱/CBM"

                Else

                    If DGd3.Columns.Item(K).Name = "PACK" Then DGd3.Columns.Item(K).HeaderText = "1箱/CFT"
                End If

                If DGd3.Columns.Item(K).Name = "NW" Then DGd3.Columns.Item(K).HeaderText = "1箱淨重"
                If DGd3.Columns.Item(K).Name = "GW" Then DGd3.Columns.Item(K).HeaderText = "1箱毛重"
                If ProSinMdl01.Version = "CN" Then

                    If DGd3.Columns.Item(K).Name = "MEA" Then DGd3.Columns.Item(K).HeaderText = "1單位/CBM"

                Else

                    If DGd3.Columns.Item(K).Name = "MEA" Then DGd3.Columns.Item(K).HeaderText = "1單位/CFT"
                End If
                If DGd3.Columns.Item(K).Name = "FCTYNBR" Then DGd3.Columns.Item(K).HeaderText = "供廠編號"
                If DGd3.Columns.Item(K).Name = "BRAND" Then DGd3.Columns.Item(K).HeaderText = "廠牌"
                If DGd3.Columns.Item(K).Name = "MODELA" Then DGd3.Columns.Item(K).HeaderText = "文字型式"
                If DGd3.Columns.Item(K).Name = "MODELB" Then DGd3.Columns.Item(K).HeaderText = "數字型式"
                If DGd3.Columns.Item(K).Name = "YEA" Then DGd3.Columns.Item(K).HeaderText = "年份"
                If DGd3.Columns.Item(K).Name = "DES1" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 1行"
                If DGd3.Columns.Item(K).Name = "DES2" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 2行"
                If DGd3.Columns.Item(K).Name = "DES3" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 3行"
                If DGd3.Columns.Item(K).Name = "DES4" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 4行"
                If DGd3.Columns.Item(K).Name = "DES5" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 5行"
                If DGd3.Columns.Item(K).Name = "DES6" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 6行"
                If DGd3.Columns.Item(K).Name = "DES7" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 7行"
                If DGd3.Columns.Item(K).Name = "DES8" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 8行"
                If DGd3.Columns.Item(K).Name = "DES9" Then DGd3.Columns.Item(K).HeaderText = "訂單品名 9行"
                If DGd3.Columns.Item(K).Name = "DES10" Then DGd3.Columns.Item(K).HeaderText = "訂單品名10行"

                If DGd3.Columns.Item(K).Name = "DESP1" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 1行"
                If DGd3.Columns.Item(K).Name = "DESP2" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 2行"
                If DGd3.Columns.Item(K).Name = "DESP3" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 3行"
                If DGd3.Columns.Item(K).Name = "DESP4" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 4行"
                If DGd3.Columns.Item(K).Name = "DESP5" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 5行"
                If DGd3.Columns.Item(K).Name = "DESP6" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 6行"
                If DGd3.Columns.Item(K).Name = "DESP7" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 7行"
                If DGd3.Columns.Item(K).Name = "DESP8" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 8行"
                If DGd3.Columns.Item(K).Name = "DESP9" Then DGd3.Columns.Item(K).HeaderText = "客戶品名 9行"
                If DGd3.Columns.Item(K).Name = "DESP10" Then DGd3.Columns.Item(K).HeaderText = "客戶品名10行"
                If DGd3.Columns.Item(K).Name = "DESC1" Then DGd3.Columns.Item(K).HeaderText = "報關品名 1行"
                If DGd3.Columns.Item(K).Name = "DESC2" Then DGd3.Columns.Item(K).HeaderText = "報關品名 2行"
                If DGd3.Columns.Item(K).Name = "DESC3" Then DGd3.Columns.Item(K).HeaderText = "報關品名 3行"
                If DGd3.Columns.Item(K).Name = "DESC4" Then DGd3.Columns.Item(K).HeaderText = "報關品名 4行"
                If DGd3.Columns.Item(K).Name = "DESC5" Then DGd3.Columns.Item(K).HeaderText = "報關品名 5行"
                If DGd3.Columns.Item(K).Name = "DESC6" Then DGd3.Columns.Item(K).HeaderText = "報關品名 6行"
                If DGd3.Columns.Item(K).Name = "DESC7" Then DGd3.Columns.Item(K).HeaderText = "報關品名 7行"
                If DGd3.Columns.Item(K).Name = "DESC8" Then DGd3.Columns.Item(K).HeaderText = "報關品名 8行"
                If DGd3.Columns.Item(K).Name = "DESC9" Then DGd3.Columns.Item(K).HeaderText = "報關品名 9行"
                If DGd3.Columns.Item(K).Name = "DESC10" Then DGd3.Columns.Item(K).HeaderText = "報關品名10行"
                If DGd3.Columns.Item(K).Name = "DESE1" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 1行"
                If DGd3.Columns.Item(K).Name = "DESE2" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 2行"
                If DGd3.Columns.Item(K).Name = "DESE3" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 3行"
                If DGd3.Columns.Item(K).Name = "DESE4" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 4行"
                If DGd3.Columns.Item(K).Name = "DESE5" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 5行"
                If DGd3.Columns.Item(K).Name = "DESE6" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 6行"
                If DGd3.Columns.Item(K).Name = "DESE7" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 7行"
                If DGd3.Columns.Item(K).Name = "DESE8" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 8行"
                If DGd3.Columns.Item(K).Name = "DESE9" Then DGd3.Columns.Item(K).HeaderText = "押匯品名 9行"
                If DGd3.Columns.Item(K).Name = "DESE10" Then DGd3.Columns.Item(K).HeaderText = "押匯品名10行"

                ' As in DOCA, BRCN and ORCN share 分類索引, and each BTL or OTL pair shares one
                ' header.
                If DGd3.Columns.Item(K).Name = "BRCN" Then DGd3.Columns.Item(K).HeaderText = "分類索引"
                If DGd3.Columns.Item(K).Name = "BTL1" Then DGd3.Columns.Item(K).HeaderText = "分類明細"
                If DGd3.Columns.Item(K).Name = "BTL2" Then DGd3.Columns.Item(K).HeaderText = "分類明細"

                If DGd3.Columns.Item(K).Name = "ORCN" Then DGd3.Columns.Item(K).HeaderText = "分類索引"
                If DGd3.Columns.Item(K).Name = "OTL1" Then DGd3.Columns.Item(K).HeaderText = "分類敘述"
                If DGd3.Columns.Item(K).Name = "OTL2" Then DGd3.Columns.Item(K).HeaderText = "分類敘述"

                If DGd3.Columns.Item(K).Name = "UPBRANCH" Then DGd3.Columns.Item(K).HeaderText = "大陸價"
                ' This assignment follows the 報關編號 one in the same iteration, so this is the
                ' header CBCNBR keeps.
                If DGd3.Columns.Item(K).Name = "CBCNBR" Then DGd3.Columns.Item(K).HeaderText = "報關用編號"
                ' This is the final FCTY label; it replaces the 供廠代碼 text set earlier in the
                ' iteration.
                If DGd3.Columns.Item(K).Name = "FCTY" Then DGd3.Columns.Item(K).HeaderText = "工廠"

                ' CCDE follows the same rule as in DOCA: CaseType "RT" shows REMARK, and any other
                ' CaseType shows the CCC tariff text.
                If DGd3.Columns.Item(K).Name = "CCDE" Then
                    If ProSinMdl01.CaseType = "RT" Then
                        DGd3.Columns.Item(K).HeaderText = "REMARK"
                    Else
                        DGd3.Columns.Item(K).HeaderText = "CCC稅則"
                    End If

                End If

                ' FBND is titled BRAND in English while the BRAND column shows 廠牌, matching DOCA.
                If DGd3.Columns.Item(K).Name = "FBND" Then DGd3.Columns.Item(K).HeaderText = "BRAND"
                ' Here the HSCODE header depends on CaseType: "HKS" shows HS CODE, and every other
                ' value shows REMARK. Unlike the packing branch, no width is set, so the column
                ' keeps its current width.
                If DGd3.Columns.Item(K).Name = "HSCODE" Then
                    If ProSinMdl01.CaseType = "HKS" Then
                        DGd3.Columns.Item(K).HeaderText = "HS CODE"
                    Else
                        DGd3.Columns.Item(K).HeaderText = "REMARK"
                    End If


                End If

            Next


        End If

    End Sub
End Class
