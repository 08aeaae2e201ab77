' Loads a saved DPC search-condition XML file into the main form, builds the combination list used
' for judgement, and offers two public helpers: one opens the tree-diagram form and one reads a
' single DPC master row. getDpcSearchJyokenFilePath takes the first command-line argument and
' checks that it names an existing, parsable XML file, showing a message on failure.
' setFormValue_DpcSearchJyoken gets a model from getDpcSearchJyokenModel, which reads attributes
' through the two getXmlAttrValue overloads. It then passes each value through the get*FormatText
' filters before writing it to text boxes, check boxes and spread sheets. It ends by clicking
' btnCHANGEMDB while the shared flags _eventCancelFlg and _btnCHANGEMDB_Click_KanyoMsgShowFlg are
' held False.
Option Strict Off
Option Explicit On
Imports DPCSearchNet.SQLConst

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmMain
    Inherits DPCSearchNet.BaseForm

#Region "未整理 "
    ''' <summary>
    ''' 判定処理用ワークリストを作成する（ICD10・手術・処置Ⅰ・処置Ⅱ・副傷病名の組合せ）
    ''' </summary>
    ''' <param name="listIcd10">ICD10事前リスト</param>
    ''' <param name="listOpe">手術処置事前リスト</param>
    ''' <param name="listDispose1">処置Ⅰ事前リスト</param>
    ''' <param name="listDispose2">処置Ⅱ事前リスト</param>
    ''' <param name="listFukusyobyoIcd10">副傷病名ICD10リスト</param>
    ''' <returns>ワークリスト</returns>
    Private Function Mimizuku_setHaiteiWorkModel(listIcd10 As List(Of MAINIcd10Model),
                                       listOpe As List(Of MAINOpeModel),
                                       listDispose1 As List(Of MAINDispose1Model),
                                       listDispose2 As List(Of MAINDispose2Model),
                                       listFukusyobyoIcd10 As List(Of String)) As List(Of MainHanteiWorkModel)
        ' The Catch only rethrows with the original stack, so any exception from
        ' setHanteiWorkModelRow or the list access reaches the caller unchanged.
        Try
            Dim KariListFlg As Boolean = False                                          '副傷病名チェックをしないフラグ(True = しない/False = する)
            Dim str_Icd10 As String = String.Empty                                      'Spread格納用ICD10コード
            Dim str_Mdccd As String = String.Empty                                      'Spread格納用MDCコード
            Dim str_Mdcbunruicd As String = String.Empty                                'Spread格納用MDC分類コード
            Dim str_Ope As String = String.Empty                                        'Spread格納用手術
            Dim str_Sokusu As String = String.Empty                                     '側数
            Dim str_Dis1 As String = String.Empty                                       'Spread格納用処置Ⅰ
            Dim str_Dis2 As String = String.Empty                                       'Spread格納用処置Ⅱ
            Dim str_Fuku As String = String.Empty                                       '副傷病名
            Dim HaiteiWorkModel As MainHanteiWorkModel                                  '判定処理用ワークテーブルライン
            Dim listHanteiWorkModel As New List(Of MainHanteiWorkModel)                 '判定処理用ワークテーブル

            '各種リストが0件の場合の処理
            If listOpe.Count = 0 Then
                ' Padding with a cst_Ope99 entry keeps the nested loops below from producing
                ' nothing when no operation was chosen; the caller's list object itself gains this
                ' entry.
                Dim tmpOpeModel As New MAINOpeModel
                tmpOpeModel.KCD = cst_Ope99
                listOpe.Add(tmpOpeModel)
            End If
            If listDispose1.Count = 0 Then
                ' An empty processing model is added for the same reason, so each loop level runs
                ' at least once; like listOpe, the caller's list is changed in place.
                listDispose1.Add(New MAINDispose1Model)
            End If
            If listDispose2.Count = 0 Then
                listDispose2.Add(New MAINDispose2Model)
            End If
            ' An empty secondary-diagnosis list is not padded; instead the flag makes each
            ' combination emit exactly one row with an empty secondary-diagnosis code.
            If listFukusyobyoIcd10.Count = 0 Then       '副傷病名が0件の場合、副傷病名チェックをしない
                KariListFlg = True
            End If

            ' Rows form the full cross product in ICD10, operation, processing I, processing II,
            ' secondary-diagnosis order. Example: 2 ICD10 × 1 operation × 1 processing I × 2
            ' processing II × 3 secondary diagnoses gives 2×1×1×2×3 = 12 rows. listIcd10 is not
            ' padded, so when it is empty the result is an empty list.
            For Each tmpIcd10Model As MAINIcd10Model In listIcd10
                str_Icd10 = tmpIcd10Model.ICD10CD
                str_Mdccd = tmpIcd10Model.MDCCD
                str_Mdcbunruicd = tmpIcd10Model.MDCBUNRUICD
                For Each tmpOpeModel As MAINOpeModel In listOpe
                    str_Ope = tmpOpeModel.KCD
                    str_Sokusu = tmpOpeModel.SOKUSU
                    For Each tmpDispose1Model As MAINDispose1Model In listDispose1
                        str_Dis1 = tmpDispose1Model.DISPOSECD
                        For Each tmpDispose2Model As MAINDispose2Model In listDispose2
                            str_Dis2 = tmpDispose2Model.DISPOSECD
                            '副傷病名リストが0件の場合
                            If KariListFlg = True Then
                                str_Fuku = String.Empty
                                HaiteiWorkModel = New MainHanteiWorkModel
                                HaiteiWorkModel = setHanteiWorkModelRow(str_Icd10, str_Mdccd, str_Mdcbunruicd, str_Ope, str_Sokusu, str_Dis1, str_Dis2, str_Fuku)
                                listHanteiWorkModel.Add(HaiteiWorkModel)
                            Else
                                '副傷病名リスト分まわす
                                For Each str_kariFukusyobyo As String In listFukusyobyoIcd10
                                    str_Fuku = str_kariFukusyobyo
                                    HaiteiWorkModel = New MainHanteiWorkModel
                                    HaiteiWorkModel = setHanteiWorkModelRow(str_Icd10, str_Mdccd, str_Mdcbunruicd, str_Ope, str_Sokusu, str_Dis1, str_Dis2, str_Fuku)
                                    listHanteiWorkModel.Add(HaiteiWorkModel)
                                Next
                            End If
                        Next
                    Next
                Next
            Next
            Return listHanteiWorkModel
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' パブリック関数
    ''' </summary>
    ''' <param name="JYU_SHIKKANCD">String.</param>
    ''' <param name="JYU_NYUINMOKUTEKI">String.</param>
    ''' <param name="JYU_NENDO">String.</param>
    ''' <param name="mConnectionString">String.</param>
    ''' <param name="mmode">Integer.</param>
    Public Sub Mimizuku_ShowJyukeizu(ByVal JYU_SHIKKANCD As String,
                                       ByVal JYU_NYUINMOKUTEKI As String,
                                       ByVal JYU_NENDO As String,
                                       ByVal mConnectionString As String,
                                       Optional mmode As Integer = 0)

        ' This assignment to MdbAccess.ConnectionString is not undone when the method returns.
        MdbAccess.ConnectionString = mConnectionString

        Dim busform As New frmJyukeizu
        busform.SHIKKANCD = JYU_SHIKKANCD          '疾患
        busform.NYUINMOKUTEKI = JYU_NYUINMOKUTEKI   '入院目的
        busform.NENDO = JYU_NENDO                   '診療年度

        ' With the default mmode of 0, the form opens modeless and this call returns at once; any
        ' other value blocks until the form is closed.
        If mmode = 0 Then
            busform.Show()
        Else
            busform.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' パブリック関数
    ''' </summary>
    ''' <param name="DPCCD">String.</param>
    ''' <param name="wk_ConnectionString">String.</param>
    Public Function Mimizuku_GetDpccdData(ByVal DPCCD As String,
                                        ByVal wk_ConnectionString As String) As MST11_DPCModel

        ' When no row is found, this freshly created model is returned with its fields unset, so
        ' callers must inspect the fields to detect a miss.
        Dim erec As New MST11_DPCModel
        Dim cn As New OleDbConnection(wk_ConnectionString)
        ' The connection is opened before the Try, so if Open fails the Finally is skipped;
        ' nothing needs closing in that case.
        cn.Open()
        Try

            '---------------------------------------
            'データ読込
            '---------------------------------------
            Dim da As New MST11_DPCDA
            Dim dt As DataTable
            dt = da.GetData(DPCCD, cn)
            ' Only the first row is copied; any further rows returned by GetData are ignored.
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    '構造体へMOVE
                    erec.DPCSEQNO = .Item("DPCSEQNO") & ""                             'DPCSEQNO
                    erec.DPCCD = .Item("DPCCD") & ""                                    'DPCコード
                    erec.DPCSYOBYONAME = .Item("DPCSYOBYONAME") & ""             'DPC傷病名
                    erec.DPCOPENAME = .Item("DPCOPENAME") & ""                          'DPC手術名
                    erec.DPCDISPOSE1NAME = .Item("DPCDISPOSE1NAME") & ""               'DPC処置Ⅰ名
                    erec.DPCDISPOSE2NAME = .Item("DPCDISPOSE2NAME") & ""               'DPC処置Ⅱ名
                    erec.DPCFUKUSYOBYONAME = .Item("DPCFUKUSYOBYONAME") & "" 'DPC副傷病名
                    erec.DPCJYUSYONAME = .Item("DPCJYUSYONAME") & ""             'DPC重症度名
                    erec.DPCNYUIN1 = .Item("DPCNYUIN1") & ""                           '1日目
                    erec.DPCNYUIN2 = .Item("DPCNYUIN2") & ""                           '2～入院期間Ⅱまで
                    erec.DPCNYUIN3 = .Item("DPCNYUIN3") & ""                           '入院期間Ⅱ～
                    erec.DPCTENSU1 = .Item("DPCTENSU1") & ""                           '1日目点数
                    erec.DPCTENSU2 = .Item("DPCTENSU2") & ""                           '2～入院期間Ⅱまで点数
                    erec.DPCTENSU3 = .Item("DPCTENSU3") & ""                           '入院期間Ⅱ～点数
                    erec.CHANGEKBN = .Item("CHANGEKBN") & ""                          '変更区分
                    erec.YUKODTS = .Item("YUKODTS") & ""                               '有効開始日
                    erec.YUKODTE = .Item("YUKODTE") & ""                               '有効終了日
                    erec.UPDDT = .Item("UPDDT") & ""                                       '更新日付
                    erec.HOKATSUFLG = .Item("HOKATSUFLG") & ""                        '包括対象フラグ
                End With
            End If
            '---------------------------------------
        Finally
            ' Close and Dispose run in the Finally, so the connection is released even if GetData
            ' or a column lookup throws.
            cn.Close()
            cn.Dispose()
        End Try

        Return erec
    End Function

    ''' <summary>DPC検索条件をフォームにセットする
    ''' </summary>
    ''' <param name="filePath">DPC検索条件ファイルパス</param>
    Private Sub setFormValue_DpcSearchJyoken(ByVal filePath As String)

        ' Errors while reading or parsing the file are not caught here and propagate to the
        ' caller; a file without a dpcSearch root yields an empty model.
        Dim dpcSearchJyoken As DpcSearchJyokenModel = getDpcSearchJyokenModel(filePath)

        ' 年度
        ' DB Set
        Dim strMDBName As String = ""
        ' The year must be all digits; it is cut to txtMDBVersion.MaxLength, then matched against
        ' the combo items by exact text. FindStringExact returns -1 when there is no match.
        If getIntegerFormatText(dpcSearchJyoken.NENDO, txtMDBVersion.MaxLength, strMDBName) Then
            cmbChangeMDB.SelectedIndex = cmbChangeMDB.FindStringExact(strMDBName)
        End If
        ' This covers both a rejected year and an unmatched one, falling back to _MDBName.
        If cmbChangeMDB.SelectedIndex = -1 Then
            cmbChangeMDB.SelectedValue = _MDBName
        End If

        ' 患者条件: ID
        Dim str_PatientID As String = ""
        ' Every text-box field below follows one rule: a value that is empty or fails its format
        ' check leaves the control's current text untouched. Example: "00123" is written, but
        ' "A123" is skipped.
        If getIntegerFormatText(dpcSearchJyoken.KARTE.PTNO, txtPtNo.MaxLength, str_PatientID) Then
            txtPtNo.Text = str_PatientID
        End If
        ' 患者条件: 名前
        Dim str_PatientName As String = ""
        ' Names accept any characters and are only cut to the text box's MaxLength.
        If getStringFormatText(dpcSearchJyoken.KARTE.PTNAME, txtPtName.MaxLength, str_PatientName) Then
            txtPtName.Text = str_PatientName
        End If
        ' 患者条件: 入院日
        Dim str_InpatientDate As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.NYUINDT, txtNyuinDate.MaxLength, str_InpatientDate) Then
            txtNyuinDate.Text = str_InpatientDate
        End If
        ' 患者条件: 退院日
        Dim str_DeparturePlanDate As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.TAIINDT, txtTaiinDate.MaxLength, str_DeparturePlanDate) Then
            txtTaiinDate.Text = str_DeparturePlanDate
        End If
        ' 条件: 年齢
        Dim str_Age As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.AGE, txtAge.MaxLength, str_Age) Then
            txtAge.Text = str_Age
        End If
        ' 条件: 年齢区分
        Select Case dpcSearchJyoken.KARTE.AGEKBN

            Case "1"
                chkYear.Checked = True
                chkMonth.Checked = False

            Case "2"
                chkMonth.Checked = True
                chkYear.Checked = False

        End Select
        ' 条件: 妊娠週数
        Dim str_Syusannen As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.NYUINJININSHINSYUSU, txtNinshinsyusu.MaxLength, str_Syusannen) Then
            txtNinshinsyusu.Text = str_Syusannen
        End If
        ' 条件: 出生時体重
        Dim str_weight As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.SYUSSEIJIWEIGHT, txtWeight.MaxLength, str_weight) Then
            txtWeight.Text = str_weight
        End If
        ' 条件: 分娩時出血
        Dim str_bunbensyusseiji As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.BUNBENJISYUKKETU, txtBunbenjiSyukketu.MaxLength, str_bunbensyusseiji) Then
            txtBunbenjiSyukketu.Text = str_bunbensyusseiji
        End If
        ' 条件: 転院
        Select Case dpcSearchJyoken.KARTE.NYUINKEIRO
            Case "4"
                chkTenin.Checked = True
            Case Else
                chkTenin.Checked = False
        End Select
        ' 条件: JCS
        Dim str_jcs As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.NYUINJIJCS, txtJcs.MaxLength, str_jcs) Then
            txtJcs.Text = str_jcs
        End If
        ' 条件: GAF
        Dim str_gaf As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.NYUINJIGAF, txtGaf.MaxLength, str_gaf) Then
            txtGaf.Text = str_gaf
        End If
        ' 条件: BurnIX
        Dim str_BurnIX As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.BURNINDEX, txtBurnix.MaxLength, str_BurnIX) Then
            txtBurnix.Text = str_BurnIX
        End If
        ' 条件: 発症前Rankin Scale
        Dim str_HasyoMaeRankingScale As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.HASSYOMAERANKINGSCALE, txtHassyomaeRankingScale.MaxLength, str_HasyoMaeRankingScale) Then
            txtHassyomaeRankingScale.Text = str_HasyoMaeRankingScale
        End If
        ' 条件: 脳卒中発症時期
        Dim str_NosoccyuHatujiki As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.NOSOCCYUHASYO, txtNosoccyuHasyo.MaxLength, str_NosoccyuHatujiki) Then
            txtNosoccyuHasyo.Text = str_NosoccyuHatujiki
        End If
        ' 条件: 膵炎重症度
        Dim str_HoppuJusyodo As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.SUIENJYUSYODO, txtSuien.MaxLength, str_HoppuJusyodo) Then
            txtSuien.Text = str_HoppuJusyodo
        End If
        ' 条件: 肺炎重症度
        Dim str_netsyouJyusyou8 As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.HAIENJYUSYO8, txtHaienJyusyo8.MaxLength, str_netsyouJyusyou8) Then
            txtHaienJyusyo8.Text = str_netsyouJyusyou8
        End If
        ' 条件: 肺炎重症度(A-DROP)
        Dim str_netsyouJyusyo2 As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.HAIENJYUSYO2, txtHaienJyusyoADROP.MaxLength, str_netsyouJyusyo2) Then
            txtHaienJyusyoADROP.Text = str_netsyouJyusyo2
        End If
        ' 条件:CHILDPUGH分類
        Dim str_CHILDPUGH As String = ""
        If getIntegerFormatText(dpcSearchJyoken.KARTE.CHILDPUGHBIL, txtChildPugh.MaxLength, str_CHILDPUGH) Then
            txtChildPugh.Text = str_CHILDPUGH
        End If

        ' 条件: 傷病名一覧
        Dim i As Integer = 0
        ' Diagnoses fill rows from 0 in file order, and this sheet is never grown. Example: with 5
        ' rows and 7 diagnoses, only the first 5 are written.
        For Each syobyoModel As KARTE_SYOBYOModel In dpcSearchJyoken.SYOBYO

            ' 主傷病
            If syobyoModel.IRYOSHIGENKBN = "1" Then
                ' Marking this row clears the mark and colour on every other row, including rows
                ' later in the loop. If several entries are flagged, the last one written keeps
                ' the mark.
                spdIcd10_Sheet1.Cells(i, 0).Value = True
                '背景色の設定を行う
                spdIcd10_Sheet1.Cells(i, 1, i, 5).BackColor = spdSaikohiColor
                '他の行の選択を解除する
                For i2 As Integer = 0 To spdIcd10_Sheet1.RowCount - 1
                    If i <> i2 Then
                        spdIcd10.ActiveSheet.Cells(i2, 0).Value = False
                        '背景色を元に戻す
                        spdIcd10.ActiveSheet.Cells(i2, 1, i2, 5).ResetBackColor()
                    End If
                Next i2
            End If

            ' ICD10CD
            Dim icd10Code As String = ""
            ' Codes are cut to 10 characters; an empty code leaves the cell as it was, although
            ' the flag handling above still applies.
            If getStringFormatText(syobyoModel.ICD10CD, 10, icd10Code) Then
                spdIcd10_Sheet1.Cells(i, 1).Value = icd10Code
            End If

            ' 最終行に達した場合は終了する
            If i = spdIcd10_Sheet1.RowCount - 1 Then
                Exit For
            End If

            ' 次行を設定
            i = i + 1

        Next

        ' 条件: 手術一覧
        Dim j As Integer = 0
        For Each opeModel As KARTE_OPEModel In dpcSearchJyoken.OPE

            ' The check column is set even when the code below turns out empty.
            spdOpe_Sheet1.Cells(j, 0).Value = True
            ' KCD
            Dim kcd As String = ""
            If getStringFormatText(opeModel.TENSUCD, 10, kcd) Then
                spdOpe_Sheet1.Cells(j, 1).Value = kcd
            End If
            ' jyusyodo
            Dim jyusyodo As String = ""
            ' The severity value goes to column 4 and is cut to 6 characters.
            If getStringFormatText(opeModel.JYUSYODO, 6, jyusyodo) Then
                spdOpe_Sheet1.Cells(j, 4).Value = jyusyodo
            End If

            ' 最終行の場合は一覧行を追加する
            If j = spdOpe_Sheet1.RowCount - 1 Then
                spdOpe_Sheet1.RowCount = spdOpe_Sheet1.RowCount + 1
            End If

            ' 次行を設定
            j = j + 1
        Next

        ' 条件: 処置一覧
        Dim k1 As Integer = 0                      '処置一覧1縦カウンタ
        Dim k2 As Integer = 0                      '処置一覧2縦カウンタ
        ' Each processing sheet has its own row counter, so the interleaving of the two kinds in
        ' the list does not matter.
        For Each syochiModel As KARTE_SYOCHIModel In dpcSearchJyoken.SYOCHI

            ' Only "1" goes to processing I; every other category value, not just "2", goes to the
            ' processing II sheet.
            Select Case syochiModel.SYOCHIKBN
                ' 処置Ⅰ区分
                Case "1"
                    spdDispose1_Sheet1.Cells(k1, 0).Value = True

                    ' CD
                    Dim cd As String = ""
                    If getStringFormatText(syochiModel.SYOCHICD, 10, cd) Then
                        spdDispose1_Sheet1.Cells(k1, 1).Value = cd
                    End If

                    ' Like the operation sheet, this sheet grows by one row whenever its last row
                    ' is written.
                    If k1 = spdDispose1_Sheet1.RowCount - 1 Then
                        spdDispose1_Sheet1.RowCount = spdDispose1_Sheet1.RowCount + 1
                    End If

                    ' 次行を設定
                    k1 = k1 + 1

                    ' 処置Ⅱ区分
                Case Else
                    spdDispose2_Sheet1.Cells(k2, 0).Value = True
                    ' CD
                    Dim cd As String = ""
                    If getStringFormatText(syochiModel.SYOCHICD, 10, cd) Then
                        spdDispose2_Sheet1.Cells(k2, 1).Value = cd
                    End If

                    ' 最終行の場合は処置一覧行を追加する
                    If k2 = spdDispose2_Sheet1.RowCount - 1 Then
                        spdDispose2_Sheet1.RowCount = spdDispose2_Sheet1.RowCount + 1
                    End If

                    ' 次行を設定
                    k2 = k2 + 1

            End Select

        Next


        ' 設定: 日数
        Dim str_Days As String = ""
        If getIntegerFormatText(dpcSearchJyoken.NYUINKIKAN, txtDays.MaxLength, str_Days) Then
            txtDays.Text = str_Days
        End If


        ' 設定: 係数
        Dim str_Coefficient As String = ""
        ' The coefficient accepts digits and dots. Example: "1.05" is written, while "1,05" is
        ' rejected.
        If getDecimalFormatText(dpcSearchJyoken.KEISU, txtKeisu.MaxLength, str_Coefficient) Then
            txtKeisu.Text = str_Coefficient
        End If


        ' Both flags stay False only while PerformClick runs. The Finally sets them back to True
        ' even if the click throws, whatever their values were before this call.
        Try
            _btnCHANGEMDB_Click_KanyoMsgShowFlg = False
            _eventCancelFlg = False

            ' DPC索引実行
            btnCHANGEMDB.PerformClick()
        Finally
            _eventCancelFlg = True
            _btnCHANGEMDB_Click_KanyoMsgShowFlg = True
        End Try

    End Sub

    ''' <summary>
    ''' file_読み込んだ値をフォーマットする
    ''' </summary>
    ''' <param name="value">読み込んだ値</param>
    ''' <param name="length">最大文字数</param>
    ''' <param name="text">文字列</param>
    ''' <returns>文字列を取得できた場合はtrue 文字列を取得できない場合はfalse</returns>
    ''' <remarks>フォーマット不備の場合に文字列を取得できない</remarks>
    Private Function getStringFormatText(value As String, length As Integer, ByRef text As String) As Boolean
        ' text is assigned before any check, so on a False result it still holds the unprocessed
        ' value; the callers use it only on True.
        text = value

        ' 内容がNULLの場合は読み込み不可
        If text = "" Then
            Return False
        End If

        ' 指定桁数を超える場合カット
        If length > 0 AndAlso text.Length > length Then
            text = text.Substring(0, length)
        End If

        Return True

    End Function

    ''' <summary>
    ''' file_読み込んだ値をINT型にフォーマットする
    ''' </summary>
    ''' <param name="value">読み込んだ値</param>
    ''' <param name="length">最大文字数</param>
    ''' <param name="text">文字列</param>
    ''' <returns>文字列を取得できた場合はtrue 文字列を取得できない場合はfalse</returns>
    ''' <remarks>フォーマット不備の場合に文字列を取得できない</remarks>
    Private Function getIntegerFormatText(value As String, length As Integer, ByRef text As String) As Boolean
        ' Only ASCII digits 0 to 9 pass, so signs, spaces, decimal points and full-width digits
        ' all cause False. Example: "-5" is rejected.
        text = value

        ' 内容がNULLの場合は読み込み不可
        If text = "" Then
            Return False
        End If

        ' 指定形式(数字)以外の場合は読み込み不可
        For Each c As Char In text
            Select Case c
                Case "0"c To "9"c
                Case Else
                    Return False
            End Select
        Next

        ' 指定桁数を超える場合カット
        If length > 0 AndAlso text.Length > length Then
            text = text.Substring(0, length)
        End If

        Return True

    End Function


    ''' <summary>
    ''' file_読み込んだ値をDECIMAL型にフォーマットする
    ''' </summary>
    ''' <param name="value">読み込んだ値</param>
    ''' <param name="length">最大文字数</param>
    ''' <param name="text">文字列</param>
    ''' <returns>文字列を取得できた場合はtrue 文字列を取得できない場合はfalse</returns>
    ''' <remarks>フォーマット不備の場合に文字列を取得できない</remarks>
    Private Function getDecimalFormatText(value As String, length As Integer, ByRef text As String) As Boolean
        ' Same contract as getIntegerFormatText, except that dots are accepted. The number of dots
        ' is not checked, so "1..2" passes.
        text = value

        ' 内容がNULLの場合は読み込み不可
        If text = "" Then
            Return False
        End If

        ' 指定形式(数字)以外の場合は読み込み不可
        For Each c As Char In text
            Select Case c
                Case "0"c To "9"c
                Case "."c
                Case Else
                    Return False
            End Select
        Next

        ' 指定桁数を超える場合カット
        If length > 0 AndAlso text.Length > length Then
            text = text.Substring(0, length)
        End If

        Return True

    End Function

    ''' <summary>
    ''' DPC検索条件ファイルを読み込みデータモデルを作成する
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <returns>DPC検索条件データモデル</returns>
    Private Function getDpcSearchJyokenModel(filePath As String) As DpcSearchJyokenModel

        Dim dpcSearchJyokenModel As New DpcSearchJyokenModel
        ' Setting XmlResolver to Nothing stops the parser from fetching external entities or DTDs
        ' referenced by the file.
        Dim xmlDocument As New Xml.XmlDocument
        ' 外部エンティティを解決しない
        xmlDocument.XmlResolver = Nothing

        ' StreamReaderで読み込む
        Using reader As New IO.StreamReader(filePath)
            xmlDocument.Load(reader)
        End Using

        ' The path is relative to the document, so it only matches a root element named dpcSearch.
        Dim dpcSearchNode As Xml.XmlNode = xmlDocument.SelectSingleNode("dpcSearch")

        If dpcSearchNode Is Nothing Then
            Return dpcSearchJyokenModel
        End If

        ' 年度（医療機関/年度）
        dpcSearchJyokenModel.NENDO = getXmlAttrValue(dpcSearchNode, "nendo")

        ' 条件: 患者
        Dim kanjyaNode As Xml.XmlNode = dpcSearchNode.SelectSingleNode("kanjya")
        ' When kanjya is missing, the patient fields keep their defaults, which the form then
        ' treats as empty input.
        If kanjyaNode IsNot Nothing Then
            ' 条件: ID
            dpcSearchJyokenModel.KARTE.PTNO = getXmlAttrValue(kanjyaNode, "no")
            ' 患者条件: 名前
            dpcSearchJyokenModel.KARTE.PTNAME = getXmlAttrValue(kanjyaNode, "name", "value")
            ' 患者条件: 入院日
            dpcSearchJyokenModel.KARTE.NYUINDT = getXmlAttrValue(kanjyaNode, "nyuin/date", "value")
            ' 患者条件: 退院日
            dpcSearchJyokenModel.KARTE.TAIINDT = getXmlAttrValue(kanjyaNode, "taiin/date", "value")

        End If

        ' jyoken
        Dim jyokenNode As Xml.XmlNode = dpcSearchNode.SelectSingleNode("jyoken")
        If jyokenNode IsNot Nothing Then
            ' 条件: 年齢
            dpcSearchJyokenModel.KARTE.AGE = getXmlAttrValue(jyokenNode, "age", "value")
            ' 条件: 年齢区分
            dpcSearchJyokenModel.KARTE.AGEKBN = getXmlAttrValue(jyokenNode, "age", "kbn")

            ' 条件: 妊娠週数
            dpcSearchJyokenModel.KARTE.NYUINJININSHINSYUSU = getXmlAttrValue(jyokenNode, "ninshinsyusu", "value")
            ' 条件: 出生時体重
            dpcSearchJyokenModel.KARTE.SYUSSEIJIWEIGHT = getXmlAttrValue(jyokenNode, "syusseijiWeight", "value")
            ' 条件: 分娩時出血
            dpcSearchJyokenModel.KARTE.BUNBENJISYUKKETU = getXmlAttrValue(jyokenNode, "bunbenjiSyukketu", "value")
            ' 条件: 転院
            Dim tenin As String = getXmlAttrValue(jyokenNode, "tenin", "value")
            ' getXmlAttrValue never returns Nothing, so ToLower is safe here. The test is
            ' case-insensitive, and any other text, including a missing attribute, stores "9".
            If tenin.ToLower = "true" Then
                dpcSearchJyokenModel.KARTE.NYUINKEIRO = "4"
            Else
                dpcSearchJyokenModel.KARTE.NYUINKEIRO = "9"
            End If
            ' 条件: JCS
            dpcSearchJyokenModel.KARTE.NYUINJIJCS = getXmlAttrValue(jyokenNode, "jcs", "value")
            ' 条件: GAF
            dpcSearchJyokenModel.KARTE.NYUINJIGAF = getXmlAttrValue(jyokenNode, "gaf", "value")
            ' 条件: BurnIX
            dpcSearchJyokenModel.KARTE.BURNINDEX = getXmlAttrValue(jyokenNode, "burnIndex", "value")
            ' 条件: 発症前Rankin Scale
            dpcSearchJyokenModel.KARTE.HASSYOMAERANKINGSCALE = getXmlAttrValue(jyokenNode, "hassyomaeRankinScale", "value")
            ' 条件: 脳卒中発症時期
            dpcSearchJyokenModel.KARTE.NOSOCCYUHASYO = getXmlAttrValue(jyokenNode, "nosoccyuHassyojiki", "value")
            ' 条件: 膵炎重症度
            dpcSearchJyokenModel.KARTE.SUIENJYUSYODO = getXmlAttrValue(jyokenNode, "suienJyusyodo", "value")
            ' 条件: ADROP
            dpcSearchJyokenModel.KARTE.HAIENJYUSYO2 = getXmlAttrValue(jyokenNode, "haienJyusyodo/adrop", "value")
            ' 条件: 肺炎重症度
            dpcSearchJyokenModel.KARTE.HAIENJYUSYO8 = getXmlAttrValue(jyokenNode, "haienJyusyodo/haien", "value")
            'CHILDPUGH分類
            dpcSearchJyokenModel.KARTE.CHILDPUGHBIL = getXmlAttrValue(jyokenNode, "childPugh/score", "value")

        End If

        ' 条件: 傷病一覧
        Dim syobyosNode As Xml.XmlNode = dpcSearchNode.SelectSingleNode("syobyos")
        If syobyosNode IsNot Nothing Then
            ' Entries are added in document order, and setFormValue_DpcSearchJyoken relies on this
            ' for row placement.
            For Each syobyoNode As Xml.XmlNode In syobyosNode.SelectNodes("syobyo")
                Dim syobyoModel As KARTE_SYOBYOModel = New KARTE_SYOBYOModel

                ' 傷病区分
                Dim saikohi As String = getXmlAttrValue(syobyoNode, "saikohi")
                ' Only a "true" saikohi attribute sets the category; otherwise IRYOSHIGENKBN keeps
                ' its default, which the form does not treat as the main diagnosis.
                If saikohi.ToLower = "true" Then
                    syobyoModel.IRYOSHIGENKBN = "1"
                End If

                ' ICD10CD
                syobyoModel.ICD10CD = getXmlAttrValue(syobyoNode, "icd10cd", "value")

                dpcSearchJyokenModel.SYOBYO.Add(syobyoModel)
            Next
        End If


        ' 条件: 手術一覧
        Dim opesNode As Xml.XmlNode = dpcSearchNode.SelectSingleNode("opes")
        If opesNode IsNot Nothing Then
            For Each opeNode As Xml.XmlNode In opesNode.SelectNodes("ope")
                Dim opeModel As KARTE_OPEModel = New KARTE_OPEModel
                ' TENSUCD
                opeModel.TENSUCD = getXmlAttrValue(opeNode, "kcd", "value")
                ' jyusyodo
                opeModel.JYUSYODO = getXmlAttrValue(opeNode, "jyusyodo", "value")

                dpcSearchJyokenModel.OPE.Add(opeModel)
            Next
        End If

        ' 条件: 処置一覧
        Dim syochisNode As Xml.XmlNode = dpcSearchNode.SelectSingleNode("syochis")
        If syochisNode IsNot Nothing Then
            ' Entries from syochi1 and syochi2 are merged into one list, tagged "1" or "2" by
            ' their source element.
            Dim syochi1Node As Xml.XmlNode = syochisNode.SelectSingleNode("syochi1")
            If syochi1Node IsNot Nothing Then
                For Each syochiNode As Xml.XmlNode In syochi1Node.SelectNodes("syochi")
                    Dim syochiModel As KARTE_SYOCHIModel = New KARTE_SYOCHIModel

                    ' 処置区分
                    syochiModel.SYOCHIKBN = "1"

                    ' CD
                    syochiModel.SYOCHICD = getXmlAttrValue(syochiNode, "cd", "value")

                    dpcSearchJyokenModel.SYOCHI.Add(syochiModel)
                Next
            End If

            Dim syochi2Node As Xml.XmlNode = syochisNode.SelectSingleNode("syochi2")
            If syochi2Node IsNot Nothing Then
                For Each syochiNode As Xml.XmlNode In syochi2Node.SelectNodes("syochi")
                    Dim syochiModel As KARTE_SYOCHIModel = New KARTE_SYOCHIModel
                    ' 処置区分
                    syochiModel.SYOCHIKBN = "2"
                    ' CD
                    syochiModel.SYOCHICD = getXmlAttrValue(syochiNode, "cd", "value")

                    dpcSearchJyokenModel.SYOCHI.Add(syochiModel)
                Next
            End If
        End If

        ' 設定: 係数・入院期間
        Dim settei As Xml.XmlNode = dpcSearchNode.SelectSingleNode("settei")
        If settei IsNot Nothing Then
            ' Days and coefficient are left unset when settei is absent, so the form keeps its
            ' current values for them.
            dpcSearchJyokenModel.NYUINKIKAN = getXmlAttrValue(settei, "days", "value")
            dpcSearchJyokenModel.KEISU = getXmlAttrValue(settei, "keisu", "value")
        End If

        Return dpcSearchJyokenModel
    End Function

    ''' <summary>
    ''' XMLアトリビュート値を取得する
    ''' タグ名・アトリビュート名を指定
    ''' </summary>
    ''' <param name="parentNode">親ノード</param>
    ''' <param name="tagName">タグ名</param>
    ''' <param name="attrName">アトリビュート名</param>
    ''' <returns>値</returns>
    Private Function getXmlAttrValue(parentNode As Xml.XmlNode, tagName As String, attrName As String) As String

        ' tagName is an XPath relative to parentNode, and only the first matching element is read.
        Dim tagNode As Xml.XmlNode = parentNode.SelectSingleNode(tagName)

        ' タグ名が存在しない場合
        If tagNode Is Nothing Then
            Return ""
        End If

        ' アトリビュート値を返す
        Return getXmlAttrValue(tagNode, attrName)
    End Function

    ''' <summary>
    ''' XMLアトリビュート値を取得する
    ''' アトリビュート名を指定
    ''' </summary>
    ''' <param name="node">ノード</param>
    ''' <param name="attrName">アトリビュート名</param>
    ''' <returns>値</returns>
    Private Function getXmlAttrValue(node As Xml.XmlNode, attrName As String) As String

        ' The lookup returns Nothing when the attribute is absent, and that is handled below.
        Dim attr As Xml.XmlAttribute = node.Attributes(attrName)

        ' タグのアトリビュートが存在しない場合
        If attr Is Nothing Then
            Return ""
        End If

        ' Surrounding spaces are removed and Nothing is turned into "", so every path through both
        ' overloads returns a non-Nothing string.
        Return Trim(attr.Value & "")

    End Function

    ''' <summary>
    ''' コマンドライン引数にDPC検索条件ファイルパスが指定されているか確認する
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <returns>True:正常 False:異常</returns>
    Private Function getDpcSearchJyokenFilePath(ByRef filePath As String) As Boolean

        filePath = ""

        ' 引数を取り出す
        Dim i As Integer = 0
        ' My.Application.CommandLineArgs does not include the executable path, so index 0 is the
        ' first real argument.
        For Each s As String In My.Application.CommandLineArgs
            Select Case i
                Case 0
                    filePath = Trim(s & "")
                Case Else
                    ' 一つ目の引数以外は読み込まない
            End Select

            i = i + 1
        Next

        ' 前後のダブルクォートを削除
        filePath = filePath.Trim(""""c)

        ' 未指定の場合
        If filePath = "" Then
            ' A missing argument returns False without a message, unlike the invalid cases below.
            Return False
        End If

        ' 値が設定されている場合
        ' ファイルが存在しない場合
        Dim fileInfo As IO.FileInfo
        Try
            ' The FileInfo constructor throws for malformed paths such as illegal characters,
            ' which the Catch reports as an invalid path.
            fileInfo = New IO.FileInfo(filePath)
            If fileInfo.Exists = False Then
                MsgUtility.ShowErrMessage(Me, "指定されたDPC検索条件ファイルが存在しません。", "引数チェックエラー")
                Return False
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "指定されたDPC検索条件ファイルパスが無効です。", "引数チェックエラー")
            Return False
        End Try

        ' xmlとして展開できない場合
        Try
            ' The file is parsed only to prove it is well-formed, and the document is then
            ' discarded. The same resolver and reader settings as getDpcSearchJyokenModel keep
            ' this check consistent with the later load.
            Dim xmlDocument As New Xml.XmlDocument
            ' 外部エンティティを解決しない
            xmlDocument.XmlResolver = Nothing

            ' StreamReaderで読み込む
            Using reader As New IO.StreamReader(filePath)
                xmlDocument.Load(reader)
            End Using
        Catch ex As Exception
            ' The message includes ex.ToString(), so the user sees the parser's full exception
            ' text, stack trace included.
            MsgUtility.ShowErrMessage(Me, "指定されたDPC検索条件ファイルの形式に誤りがあります。" & vbNewLine & ex.ToString(), "引数チェックエラー")
            Return False
        End Try

        Return True
    End Function

#End Region

End Class
