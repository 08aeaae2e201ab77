' Looks up the ICD10, surgery and two treatment code masters for the main form, and turns each
' result into either a model or a comma-joined list of MDCCD+MDCBUNRUICD pairs. Each lookup
' creates its own data-access object. When a code is not found, the lookup shows an error dialog
' instead of throwing, then returns an empty model or an empty string. The pair lists are matched
' against the ICD10 entries currently on the form, and the matches fill the matching-disease
' columns of the surgery sheet and the two treatment sheets. The billing judgement work list is
' built as the cross product of the entered ICD10, surgery and treatment entries, with placeholder
' entries added for empty or "none" inputs.
Partial Public Class frmMain
    Inherits BaseForm

    'UPDATE 2017-06-06 追加 START
    'UPDATE 2017-06-06 追加 END

    ''' <summary>
    ''' ICD10コードマスター取得処理
    ''' </summary>
    ''' <param name="ICD10CD">ICD10コード</param>
    ''' <returns>ICD10コードマスターModel</returns>
    ''' <remarks></remarks>
    Private Function getIcd10MData(ByVal ICD10CD As String) As MST04_ICD10Model

        ' Every method here catches and rethrows with a bare Throw, so the caller receives the
        ' original exception and stack trace unchanged.
        Try
            Dim daICD10 As New MST04_ICD10DA
            Dim dtICD10 As New DataTable
            Dim mdlMICD10 As New MST04_ICD10Model
            '2013.04 末尾の$を除いて取得する
            If Mid(ICD10CD.ToString, Len(ICD10CD.ToString), 1) = "$" Then
                ' A trailing "$" is removed before the search, so a code ending in "$" is looked
                ' up without it.
                ICD10CD = Mid(ICD10CD.ToString, 1, Len(ICD10CD.ToString) - 1)
            End If
            dtICD10 = daICD10.GetIcd10Data(ICD10CD)

            ' The row count picks the case. With zero rows and no M fallback, the model keeps the
            ' default fields it was created with.
            Select Case dtICD10.Rows.Count
                Case 0
                    '無かった場合「Mで始まるコード検索」大項目「M」で検索する
                    If ICD10CD.StartsWith("M") Then
                        ' A code starting with M that was not found falls back to whatever
                        ' getIcd10Data returns for the fixed key "M!!!!". No error dialog is shown
                        ' on this path.
                        mdlMICD10 = Me.getIcd10Data("M!!!!")
                    Else
                        ' The dialog is shown, but the empty model is still returned, so callers
                        ' must check its fields rather than test for Nothing.
                        MsgUtility.ShowErrMessage(Me, "ICD10に対応する疾患コードが存在しません", "存在エラー")
                    End If
                Case 1
                    Dim row As DataRow
                    row = dtICD10.Rows(0)
                    With mdlMICD10
                        ' Concatenating with "" turns a DBNull column into an empty string, so the
                        ' model's fields never hold DBNull.
                        .ICD10CD = row("ICD10CD") & ""
                        .ICDNAME = row("ICDNAME") & ""
                        .MDCCD = row("MDCCD") & ""
                        .MDCBUNRUICD = row("MDCBUNRUICD") & ""
                    End With
                Case Else
                    ' With several rows, the first row whose ICD10CD has no "$" is used. If every
                    ' row contains "$", the model comes back empty and no message is shown.
                    For Each row As DataRow In dtICD10.Rows
                        If InStr(row("ICD10CD") & "", "$") = 0 Then
                            With mdlMICD10
                                .ICD10CD = row("ICD10CD") & ""
                                .ICDNAME = row("ICDNAME") & ""
                                .MDCCD = row("MDCCD") & ""
                                .MDCBUNRUICD = row("MDCBUNRUICD") & ""
                            End With
                            Exit For
                        End If
                    Next
            End Select
            Return mdlMICD10

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub setAfterChangeIcd10()
        ' For each surgery-sheet row with text in column 7, column 6 is overwritten with the
        ' entries of that text that match the ICD10 list on the form. Blank cells are skipped, and
        ' their column 6 is left as it was.
        For i As Int32 = 0 To spdOpe_Sheet1.RowCount - 1
            If Me.spdOpe_Sheet1.Cells(i, 7).Value <> String.Empty Then
                Dim icd10 As String = Me.spdOpe_Sheet1.Cells(i, 7).Value
                Me.spdOpe_Sheet1.Cells(i, 6).Value = Me.getIcd10ShikkanData(icd10)
            End If
        Next
        ' The two treatment sheets take their source text from column 6 and write the result to
        ' column 5, one column to the left of the surgery-sheet layout.
        For i As Int32 = 0 To spdDispose1_Sheet1.RowCount - 1
            If Me.spdDispose1_Sheet1.Cells(i, 6).Value <> String.Empty Then
                Dim icd10 As String = Me.spdDispose1_Sheet1.Cells(i, 6).Value
                Me.spdDispose1_Sheet1.Cells(i, 5).Value = Me.getIcd10ShikkanData(icd10)
            End If
        Next
        For i As Int32 = 0 To spdDispose2_Sheet1.RowCount - 1
            If Me.spdDispose2_Sheet1.Cells(i, 6).Value <> String.Empty Then
                Dim icd10 As String = Me.spdDispose2_Sheet1.Cells(i, 6).Value
                Me.spdDispose2_Sheet1.Cells(i, 5).Value = Me.getIcd10ShikkanData(icd10)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 手術コードマスター取得処理
    ''' </summary>
    ''' <param name="KCD">KCD</param>
    ''' <returns>手術コードマスターModel</returns>
    ''' <remarks></remarks>
    Private Function getOpeData(ByVal KCD As String) As MST06_OPEModel

        Try
            Dim daOpe As New MST06_OPEDA
            Dim dtOpe As New DataTable
            Dim mdlOpe As New MST06_OPEModel

            dtOpe = daOpe.GetOpeData(KCD)

            Dim data As Int32 = dtOpe.Rows.Count

            ' An unknown KCD shows the dialog and returns a model whose fields are still at their
            ' defaults.
            If data = 0 Then
                MsgUtility.ShowErrMessage(Me, "手術コードが存在しません", "存在エラー")
            Else
                ' If the master returns more than one row, only the first is used.
                Dim row As DataRow = dtOpe.Rows(0)

                With mdlOpe
                    .OPE1_KCD = row("OPE1_KCD") & ""
                    .OPE1_TENSUNAME = row("OPE1_TENSUNAME") & ""
                End With
            End If
            Return mdlOpe

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 手術コードに対応する疾患コード取得処理
    ''' </summary>
    ''' <param name="KCD">KCD</param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Private Function getOpeAllShikkanData(ByVal KCD As String) As String

        Try
            Dim daOpe As New MST06_OPEDA
            Dim dtOpe As New DataTable
            Dim str As String
            Dim kubun As String

            dtOpe = daOpe.GetOpeAllData(KCD)
            Dim data As Int32 = dtOpe.Rows.Count
            If data = 0 Then
                MsgUtility.ShowErrMessage(Me, "手術コードが存在しません(疾患コード取得）", "存在エラー")
                Return String.Empty
            End If

            str = String.Empty
            kubun = String.Empty
            ' Each row adds MDCCD, then MDCBUNRUICD, then an optional marker, then a comma.
            For Each row As DataRow In dtOpe.Rows
                ' Select Case tests the columns in the order 5, 4, 3, 2 and stops at the first
                ' equal value. So a KCD equal to both OPE3_KCD and OPE2_KCD is marked "(3)", and a
                ' KCD matching none of them gets no marker.
                Select Case KCD
                    Case row("OPE5_KCD") & ""
                        kubun = "(5)"
                    Case row("OPE4_KCD") & ""
                        kubun = "(4)"
                    Case row("OPE3_KCD") & ""
                        kubun = "(3)"
                    Case row("OPE2_KCD") & ""
                        kubun = "(2)"
                    Case Else
                        kubun = ""
                End Select
                ' Example: a row with MDCCD "01", MDCBUNRUICD "0010" and KCD equal to OPE2_KCD
                ' appends "010010(2),".
                str &= row("MDCCD") & "" & row("MDCBUNRUICD") & "" & kubun & ","
            Next
            ' The final comma is cut off. The string cannot be empty at this point, because the
            ' zero-row case already returned.
            str = Mid(str, 1, Len(str) - 1)
            Return str

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    '''        '【処理概要】INPUTIcd10請求コード内のデータと比較して存在チェック
    ''' </summary>
    ''' <param name="strAllShikkan">取得したICD10の種別</param>
    ''' <returns>strShikkanData</returns>
    ''' <remarks></remarks>
    Private Function getIcd10ShikkanData(ByVal strAllShikkan As String) As String
        Dim strShikkanData As String

        Try
            strShikkanData = String.Empty
            ' The ICD10 entries shown on the form are read again on every call, so the result
            ' always reflects the current input.
            Dim listIcd10 As List(Of MAINIcd10Model) = Me.getInputDataListIcd10
            If listIcd10.Count > 0 Then
                Dim strKodomo As String = String.Empty
                For Each mdlIcd10 As MAINIcd10Model In listIcd10
                    strKodomo = mdlIcd10.MDCCD & mdlIcd10.MDCBUNRUICD
                    ' InStr is a plain substring test. For example, "010010" is found inside
                    ' "010010(2)", so a marker does not block a match, and a pair that happens to
                    ' appear inside a longer item also counts as a match.
                    If InStr(strAllShikkan, strKodomo) > 0 Then
                        ' Every matching form entry is appended. If two entries share the same
                        ' pair, that pair appears twice in the result.
                        strShikkanData += strKodomo & ","
                    End If
                Next
            End If
            ' The trailing comma is cut only when something matched; when nothing matched, an
            ' empty string is returned.
            If strShikkanData <> String.Empty Then
                strShikkanData = Mid(strShikkanData, 1, Len(strShikkanData) - 1)
            End If

            Return strShikkanData

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' 手術・処置１コードマスター取得処理
    ''' </summary>
    ''' <param name="DisposeCD">DISPOSE1.MST07_DISPOSE1</param>
    ''' <returns>手術・処置１コードマスターModel</returns>
    ''' <remarks></remarks>
    Private Function getDispose1Data(ByVal DisposeCD As String) As MST07_DISPOSE1Model

        Try
            Dim daMixIcd10 As New MST07_DISPOSE1DA
            Dim dtMixIcd10 As New DataTable
            Dim mdlMixIcd10 As New MST07_DISPOSE1Model
            dtMixIcd10 = daMixIcd10.GetDISPOSEData(DisposeCD)

            ' Only the zero-row and one-row cases are handled. With two or more rows, the model is
            ' returned with default fields and no message.
            Select Case dtMixIcd10.Rows.Count
                Case 0
                    MsgUtility.ShowErrMessage(Me, "手術・処置１コードが存在しません", "存在エラー")
                Case 1
                    Dim row As DataRow
                    row = dtMixIcd10.Rows(0)
                    With mdlMixIcd10
                        .DISPOSECD1 = row("DISPOSECD1") & ""
                        .DISPOSENAME1 = row("DISPOSENAME1") & ""
                    End With
            End Select
            Return mdlMixIcd10

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function getDispose1AllShikkanData(ByVal DisposeCD As String) As String

        Try
            Dim daOpe As New MST07_DISPOSE1DA
            Dim dtOpe As New DataTable
            Dim str As String

            dtOpe = daOpe.GetDISPOSEAllData(DisposeCD)

            Dim data As Int32 = dtOpe.Rows.Count

            If data = 0 Then
                MsgUtility.ShowErrMessage(Me, "手術・処置１コードが存在しません(疾患コード取得）", "存在エラー")
                Return String.Empty
            End If

            str = String.Empty
            For Each row As DataRow In dtOpe.Rows
                ' Unlike the surgery list, no "(n)" marker is added, so each item is just MDCCD
                ' followed by MDCBUNRUICD, e.g. "010010,".
                str &= row("MDCCD") & "" & row("MDCBUNRUICD") & "" & ","
            Next
            str = Mid(str, 1, Len(str) - 1)
            Return str

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' 手術・処置２コードマスター取得処理
    ''' </summary>
    ''' <param name="DisposeCD">DISPOSE2コード</param>
    ''' <returns>手術・処置２コードマスターModel</returns>
    ''' <remarks></remarks>
    Private Function getDispose2Data(ByVal DisposeCD As String) As MST08_DISPOSE2Model

        Try
            Dim daDirect As New MST08_DISPOSE2DA
            Dim dtDirect As New DataTable
            Dim mdlDirect As New MST08_DISPOSE2Model
            dtDirect = daDirect.GetDISPOSEData(DisposeCD)

            ' The row-count handling is the same as for treatment 1: zero rows gives the dialog,
            ' and two or more rows give an empty model silently.
            Select Case dtDirect.Rows.Count
                Case 0
                    MsgUtility.ShowErrMessage(Me, "手術・処置２コードが存在しません", "存在エラー")
                Case 1
                    Dim row As DataRow
                    row = dtDirect.Rows(0)
                    With mdlDirect
                        .DISPOSECD1 = row("DISPOSECD1") & ""
                        .DISPOSENAME1 = row("DISPOSENAME1") & ""
                    End With
            End Select
            Return mdlDirect

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function getDispose2AllShikkanData(ByVal DisposeCD As String) As String

        Try
            Dim daOpe As New MST08_DISPOSE2DA
            Dim dtOpe As New DataTable
            Dim str As String

            dtOpe = daOpe.GetDISPOSEAllData(DisposeCD)

            Dim data As Int32 = dtOpe.Rows.Count

            If data = 0 Then
                MsgUtility.ShowErrMessage(Me, "手術・処置２コードが存在しません(疾患コード取得）", "存在エラー")
                Return String.Empty
            End If

            str = String.Empty
            For Each row As DataRow In dtOpe.Rows
                ' Same item format as the treatment 1 list: the pair followed by a comma, with no
                ' marker.
                str &= row("MDCCD") & "" & row("MDCBUNRUICD") & "" & ","
            Next
            str = Mid(str, 1, Len(str) - 1)
            Return str

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    '''        '【処理概要】請求用判定　医療行為から該当、非該当に
    ''' 　　　　　　　　　　　　を決定する
    ''' </summary>
    ''' 
    Private Function setHaiteiWorkModel(ByVal listIcd10 As List(Of MAINIcd10Model), ByVal listOpe As List(Of MAINOpeModel), _
                                        ByVal listDispose1 As List(Of MAINDispose1Model), ByVal listDispose2 As List(Of MAINDispose2Model)) As List(Of MainHanteiWorkModel)

        Try
            '主な変数
            Dim wk_ICD10CD As String
            Dim wk_MDCCD As String
            Dim wk_MDCBUNRUICD As String
            Dim wk_KCD As String
            Dim wk_Sokusu As String
            Dim wk_DISPOSE1CD As String
            Dim wk_DISPOSE2CD As String
            Dim wk_FUKUSYOBYOICD10 As String

            Dim blnLine1Flg As Boolean = False

            wk_ICD10CD = String.Empty : wk_MDCCD = String.Empty : wk_MDCBUNRUICD = String.Empty
            wk_KCD = String.Empty : wk_Sokusu = String.Empty
            wk_DISPOSE1CD = String.Empty : wk_DISPOSE2CD = String.Empty : wk_FUKUSYOBYOICD10 = String.Empty

            Dim listHanteiWork As New List(Of MainHanteiWorkModel)
            '検索窓の入力データすべて無し
            If listOpe.Count = 0 Or Me.chkNonOpe.Checked Then
                Dim mdlMainOpe As New MAINOpeModel
                ' When no surgery is entered, or the "none" box is checked, an entry with KCD
                ' cst_Ope99 is added. If surgeries were entered, it is added alongside them rather
                ' than replacing them.
                mdlMainOpe.KCD = cst_Ope99
                listOpe.Add(mdlMainOpe)
            End If
            If Me.chkOtherOpe.Checked Then
                Dim mdlMainOpe As New MAINOpeModel
                ' The other-surgery box adds cst_Ope97 on its own, so both placeholders can be in
                ' the list together.
                mdlMainOpe.KCD = cst_Ope97
                listOpe.Add(mdlMainOpe)
            End If

            If listDispose1.Count = 0 Or Me.chkNonDispose1.Checked Then
                ' An empty MAINDispose1Model stands for "no treatment", which keeps the loops
                ' below producing rows when nothing was entered.
                listDispose1.Add(New MAINDispose1Model)
            End If

            If listDispose2.Count = 0 Or Me.chkNonDispose2.Checked Then
                listDispose2.Add(New MAINDispose2Model)
            End If
            ' With zero or one ICD10 entry, each combination gets one row with an empty secondary
            ' code. With zero entries, the outer loop never runs and the returned list is empty.
            If listIcd10.Count <= 1 Then
                blnLine1Flg = True
            End If

            ' Rows are produced for every combination of ICD10, surgery, treatment 1 and treatment
            ' 2. When there are several ICD10 entries, each combination is further repeated once
            ' for every other ICD10 entry.
            For Each mdlIcd10 As MAINIcd10Model In listIcd10
                wk_ICD10CD = mdlIcd10.ICD10CD

                wk_MDCCD = mdlIcd10.MDCCD
                wk_MDCBUNRUICD = mdlIcd10.MDCBUNRUICD

                For Each mdlOpe As MAINOpeModel In listOpe
                    wk_KCD = mdlOpe.KCD
                    wk_Sokusu = mdlOpe.SOKUSU

                    For Each mdlDispose1 As MAINDispose1Model In listDispose1
                        wk_DISPOSE1CD = mdlDispose1.DISPOSECD

                        For Each mdlDispose2 As MAINDispose2Model In listDispose2
                            wk_DISPOSE2CD = mdlDispose2.DISPOSECD

                            If blnLine1Flg = True Then
                                wk_FUKUSYOBYOICD10 = String.Empty
                                Dim mdlHanteiWork As New MainHanteiWorkModel
                                mdlHanteiWork = Me.setHanteiWorkModelRow(wk_ICD10CD, wk_MDCCD, wk_MDCBUNRUICD, _
                                                                         wk_KCD, wk_Sokusu, _
                                                                         wk_DISPOSE1CD, wk_DISPOSE2CD, _
                                                                         wk_FUKUSYOBYOICD10)
                                listHanteiWork.Add(mdlHanteiWork)
                            Else
                                ' Each ICD10 entry is paired in turn with every other entry as the
                                ' secondary disease. With entries A and B and one entry in each
                                ' other list, the rows are (A,B) and (B,A). With 3 ICD10 entries
                                ' and 2 surgeries, there are 3×2×1×1×2 = 12 rows.
                                For Each mdlIcd10W As MAINIcd10Model In listIcd10
                                    ' Entries are compared by code, so two entries sharing the
                                    ' same ICD10CD are never paired with each other.
                                    If wk_ICD10CD <> mdlIcd10W.ICD10CD Then
                                        wk_FUKUSYOBYOICD10 = mdlIcd10W.ICD10CD
                                        Dim mdlHanteiWork As New MainHanteiWorkModel
                                        mdlHanteiWork = Me.setHanteiWorkModelRow(wk_ICD10CD, wk_MDCCD, wk_MDCBUNRUICD, _
                                                                                 wk_KCD, wk_Sokusu, _
                                                                                 wk_DISPOSE1CD, wk_DISPOSE2CD, _
                                                                                 wk_FUKUSYOBYOICD10)
                                        listHanteiWork.Add(mdlHanteiWork)
                                    End If
                                Next

                            End If
                        Next
                    Next
                Next
            Next

            Return listHanteiWork

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    '''        '【処理概要】請求用判定のレコードをデータリストにセット
    ''' 
    ''' </summary>
    Private Function setHanteiWorkModelRow(ByVal wk_ICD10CD As String, ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String, _
                                           ByVal wk_KCD As String, ByVal wk_Sokusu As String, _
                                           ByVal wk_DISPOSE1CD As String, ByVal wk_DISPOSE2CD As String, _
                                           ByVal wk_FUKUSYOBYOICD10 As String) As MainHanteiWorkModel

        Try

            ' Each argument is copied into the matching GAMEN_ field of a new model. No lookup or
            ' validation is done here; the values go in as passed.
            Dim mdlHanteiWork As New MainHanteiWorkModel
            mdlHanteiWork.GAMEN_ICD10CD = wk_ICD10CD
            mdlHanteiWork.GAMEN_MDC = wk_MDCCD
            mdlHanteiWork.GAMEN_MDCBUNRUICD = wk_MDCBUNRUICD

            mdlHanteiWork.GAMEN_KCD = wk_KCD
            mdlHanteiWork.GAMEN_SOKUSU = wk_Sokusu

            mdlHanteiWork.GAMEN_DISPOSE1CD = wk_DISPOSE1CD
            '2020.09.21 ADD
            mdlHanteiWork.GAMEN_DISPOSE2CD = wk_DISPOSE2CD

            mdlHanteiWork.GAMEN_FUKUSYOBYOICD10 = wk_FUKUSYOBYOICD10
            Return mdlHanteiWork

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
