' Looks up DPC master tables for one disease group (MDCCD plus MDCBUNRUICD) and turns entered
' procedure codes, a secondary-disease ICD10 code, or an age or JCS value into a result carried in
' RtnValue. Each lookup function fills a key model and calls its data-access class's
' GetDpcHanteiData with the caller's OleDb connection, which it neither opens nor closes. Matched
' rows are copied into result models by a paired set_..._row routine. The procedure and
' secondary-disease lookups use "0" for no match, while the age/JCS lookup uses "", "a" or "aaa".
' Every function rethrows any exception unchanged.
Imports Common.CommonDBDataAdapter
Imports Common.FileUtil
Imports Common.CommonConst
Imports Common.CommonCheckUtil
Imports Common.CommonSearchLogic
Imports Common.COMMONSpreadControl
Imports Common.COMMONTextBoxFormatControl
Imports Common.CommonSearchLogic.MSTCommonBindLogic
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmMain
    Inherits BaseForm

#Region "定数定義 フォーム間変数受渡し用 Sheet別"

#End Region

#Region "自動算出 共通定数"

    ''' <summary>
    ''' ①DPC判定
    ''' </summary>
    ''' <param name="wk_MDCCD"></param>
    ''' <param name="wk_MDCBUNRUICD"></param>
    ''' <param name="wk_DISPOSE1CD"></param>
    ''' <param name="MdbConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDpcHantei_Dispose1(ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String,
                                            ByVal wk_DISPOSE1CD As String, ByVal listDispose1 As List(Of MAINDispose1Model),
                                            ByVal MdbConnection As OleDb.OleDbConnection) As List(Of MST07_DISPOSE1Model)

        ' Looks up the procedure-1 master rows for this disease group and code, and returns the
        ' matches. An empty code or no matching row gives one entry with RtnValue "0". The list
        ' comes back empty only when every row has DISPOSECD2 set and none of those codes was
        ' entered.
        Try

            ' mRet is created up front so the empty-code and zero-row paths can return it as the
            ' "0" result. Matched rows each get a fresh model instead.
            Dim mstKey As New MST07_DISPOSE1Model
            Dim mRet As New MST07_DISPOSE1Model
            Dim retList As New List(Of MST07_DISPOSE1Model)
            Dim objMst As New MST07_DISPOSE1DA
            Dim dt As New DataTable

            ' In VB a Nothing string compares equal to String.Empty, so a missing code also takes
            ' this early exit and no query runs.
            If wk_DISPOSE1CD = String.Empty Then
                mRet.RtnValue = "0"
                retList.Add(mRet)
                Return retList
            End If

            mstKey.MDCCD = wk_MDCCD
            mstKey.MDCBUNRUICD = wk_MDCBUNRUICD
            mstKey.DISPOSECD1 = wk_DISPOSE1CD
            ' Which rows come back depends on how GetDpcHanteiData uses the three key fields. The
            ' code below only counts the rows and inspects DISPOSECD2.
            dt = objMst.GetDpcHanteiData(mstKey, MdbConnection)

            Select Case dt.Rows.Count                               '処置シートに該当項目がない場合"0"を渡す
                Case 0
                    mRet.RtnValue = "0"
                    retList.Add(mRet)
                Case Else

                    ' With one or more rows, rows whose DISPOSECD2 matches an entered procedure take
                    ' priority. Example: rows with DISPOSECD2 "A", "B" and blank, with "A" entered,
                    ' give only the "A" row. Each match adds an entry, so a code entered twice
                    ' yields two entries for the same row.
                    For Each row As DataRow In dt.Rows             'DISPOSECD2が設定されているデータがあればそれをセット

                        ' Appending "" turns a DBNull column into "", so null and blank count
                        ' alike. The value is not trimmed here, so a DISPOSECD2 of only spaces
                        ' counts as set, although set_getDpcHantei_Dispose1_row later stores it
                        ' trimmed.
                        If row.Item("DISPOSECD2") & "" <> String.Empty Then

                            For Each drow As MAINDispose1Model In listDispose1

                                ' This is an exact string match of the untrimmed master column
                                ' against each entered DISPOSECD.
                                If row.Item("DISPOSECD2") & "" = drow.DISPOSECD Then

                                    mRet = New MST07_DISPOSE1Model
                                    Call set_getDpcHantei_Dispose1_row(mRet, row)
                                    retList.Add(mRet)

                                End If

                            Next drow

                        End If
                    Next row

                    ' A single DISPOSECD2 match is enough to return here, and the blank-DISPOSECD2
                    ' rows are then ignored entirely.
                    If retList.Count > 0 Then
                        Return retList

                    Else

                        ' This fallback adds every row whose DISPOSECD2 is blank, not just the
                        ' first one, so several general rows give several entries.
                        For Each row As DataRow In dt.Rows          'DISPOSECD2が設定されていないデータがあればそれをセット

                            If row.Item("DISPOSECD2") & "" = String.Empty Then

                                mRet = New MST07_DISPOSE1Model
                                Call set_getDpcHantei_Dispose1_row(mRet, row)
                                retList.Add(mRet)

                            End If
                        Next row
                    End If

            End Select

            ' Reached after the zero-row case with the "0" entry, or after the fallback loop,
            ' which may add nothing.
            Return retList

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace intact.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' ①DPC判定用　MSTマスタよりMST07_DISPOSE1Modelを取得する
    ''' </summary>
    ''' <param name="mRet"></param>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub set_getDpcHantei_Dispose1_row(ByRef mRet As MST07_DISPOSE1Model, ByVal row As DataRow)

        Try

            ' Every column is copied trimmed, with DBNull becoming "". RtnValue repeats TAIOCD so
            ' callers read a match and the "0" no-match entry from the same field.
            With mRet
                .MDCCD = Trim(row.Item("MDCCD") & "")
                .MDCBUNRUICD = Trim(row.Item("MDCBUNRUICD") & "")

                .TAIOCD = Trim(row.Item("TAIOCD") & "")
                .DISPOSE1FLG = Trim(row.Item("DISPOSE1FLG") & "")
                .OPEJYOKEN = Trim(row.Item("OPEJYOKEN") & "")
                .DISPOSENAME1 = Trim(row.Item("DISPOSENAME1") & "")
                .DISPOSECD1 = Trim(row.Item("DISPOSECD1") & "")
                .DISPOSENAME2 = Trim(row.Item("DISPOSENAME2") & "")
                .DISPOSECD2 = Trim(row.Item("DISPOSECD2") & "")
                .CHANGEKBN = Trim(row.Item("CHANGEKBN") & "")
                .YUKODTS = Trim(row.Item("YUKODTS") & "")
                .YUKODTE = Trim(row.Item("YUKODTE") & "")
                .UPDDT = Trim(row.Item("UPDDT") & "")
                .RtnValue = Trim(row.Item("TAIOCD") & "")
            End With

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' ②DPC判定
    ''' </summary>
    ''' <param name="wk_MDCCD"></param>
    ''' <param name="wk_MDCBUNRUICD"></param>
    ''' <param name="wk_DISPOSE2CD"></param>
    ''' <param name="MdbConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDpcHantei_Dispose2(ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String, ByVal wk_DISPOSE2CD As String, _
                        listDispose2 As List(Of MAINDispose2Model), ByVal MdbConnection As OleDb.OleDbConnection) As List(Of MST08_DISPOSE2Model)

        ' Applies the same rule as getDpcHantei_Dispose1 against the procedure-2 master: an empty
        ' code or no rows gives "0", DISPOSECD2 matches win, and otherwise the blank-DISPOSECD2
        ' rows are returned.
        Try

            Dim mstKey As New MST08_DISPOSE2Model
            Dim mRet As New MST08_DISPOSE2Model
            Dim retList As New List(Of MST08_DISPOSE2Model)
            Dim objMst As New MST08_DISPOSE2DA
            Dim dt As New DataTable

            If wk_DISPOSE2CD = String.Empty Then
                mRet.RtnValue = "0"
                retList.Add(mRet)
                Return retList
            End If

            mstKey.MDCCD = wk_MDCCD
            mstKey.MDCBUNRUICD = wk_MDCBUNRUICD
            ' The procedure-2 code goes into the key's DISPOSECD1 field, the same field the
            ' procedure-1 lookup fills.
            mstKey.DISPOSECD1 = wk_DISPOSE2CD
            dt = objMst.GetDpcHanteiData(mstKey, MdbConnection)

            Select Case dt.Rows.Count
                Case 0
                    mRet.RtnValue = "0"
                    retList.Add(mRet)
                Case Else

                    For Each row As DataRow In dt.Rows

                        ' As in the procedure-1 lookup, a DISPOSECD2 of spaces counts as set
                        ' because the value is not trimmed.
                        If row.Item("DISPOSECD2") & "" <> String.Empty Then

                            For Each drow As MAINDispose2Model In listDispose2

                                If row.Item("DISPOSECD2") & "" = drow.DISPOSECD Then
                                    mRet = New MST08_DISPOSE2Model
                                    Call set_getDpcHantei_Dispose2_row(mRet, row)
                                    retList.Add(mRet)
                                End If

                            Next drow
                        End If
                    Next row

                    ' A returned list holds either only DISPOSECD2 matches or only
                    ' blank-DISPOSECD2 rows, never a mix.
                    If retList.Count > 0 Then
                        Return retList

                    Else
                        For Each row As DataRow In dt.Rows
                            If row.Item("DISPOSECD2") & "" = String.Empty Then
                                mRet = New MST08_DISPOSE2Model
                                Call set_getDpcHantei_Dispose2_row(mRet, row)
                                retList.Add(mRet)
                            End If
                        Next row
                    End If

            End Select

            Return retList

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' ②DPC判定用　MSTマスタよりMST08_DISPOSE2Modelを取得する
    ''' </summary>
    ''' <param name="mRet"></param>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub set_getDpcHantei_Dispose2_row(ByRef mRet As MST08_DISPOSE2Model, ByVal row As DataRow)

        Try

            ' Unlike the procedure-1 copy, DISPOSE1FLG and OPEJYOKEN are not read from this row.
            With mRet
                .MDCCD = Trim(row.Item("MDCCD") & "")
                .MDCBUNRUICD = Trim(row.Item("MDCBUNRUICD") & "")

                .TAIOCD = Trim(row.Item("TAIOCD") & "")

                .DISPOSENAME1 = Trim(row.Item("DISPOSENAME1") & "")
                .DISPOSECD1 = Trim(row.Item("DISPOSECD1") & "")
                .DISPOSENAME2 = Trim(row.Item("DISPOSENAME2") & "")
                .DISPOSECD2 = Trim(row.Item("DISPOSECD2") & "")
                .CHANGEKBN = Trim(row.Item("CHANGEKBN") & "")
                .YUKODTS = Trim(row.Item("YUKODTS") & "")
                .YUKODTE = Trim(row.Item("YUKODTE") & "")
                .UPDDT = Trim(row.Item("UPDDT") & "")
                .RtnValue = Trim(row.Item("TAIOCD") & "")
            End With

        Catch ex As Exception
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' ⑨合併症DPC判定
    ''' </summary>
    ''' <param name="wk_MDCCD"></param>
    ''' <param name="wk_MDCBUNRUICD"></param>
    ''' <param name="MdbConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDpcHantei_Fukusyobyo(ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String, ByVal wk_FUKUSYOBYOICD10 As String,
                                             ByVal wk_KCD As String, ByVal MdbConnection As OleDb.OleDbConnection) As MST09_FUKUSYOBYOModel

        ' Returns one model rather than a list. RtnValue is "0" for no match or a rejected flag,
        ' and TAIOCD when the row is accepted.
        Try

            Dim mstKey As New MST09_FUKUSYOBYOModel
            Dim mRet As New MST09_FUKUSYOBYOModel
            Dim objMst As New MST09_FUKUSYOBYODA
            Dim dt As New DataTable
            Dim dr As DataRow

            ' An empty ICD10 code skips the query and returns "0" at once.
            If wk_FUKUSYOBYOICD10 = String.Empty Then
                mRet.RtnValue = "0"
                GoTo sp_getDpcHantei_Fukusyobyo_End
            End If

            mstKey.MDCCD = wk_MDCCD
            mstKey.MDCBUNRUICD = wk_MDCBUNRUICD
            mstKey.ICD10CD = wk_FUKUSYOBYOICD10
            dt = objMst.GetDpcHanteiData(mstKey, MdbConnection)

            If dt.Rows.Count = 0 Then
                mRet.RtnValue = "0"
                GoTo sp_getDpcHantei_Fukusyobyo_JUT
            Else
                ' Only the first row is used. Any further rows for the same key are ignored, so
                ' their order decides the result.
                dr = dt.Rows(0)
            End If

            ' FUKUSYOBYOFLG decides whether the row counts, in some cases depending on whether
            ' wk_KCD equals cst_Ope99.
            Dim wk_FUKUSYOBYOFLG As String = Trim(dr.Item("FUKUSYOBYOFLG") & "")

            ' Flag "1" accepts the row whatever wk_KCD is.
            If wk_FUKUSYOBYOFLG = "1" Then                          'チェックをして該当レコードがあった場合に比較に使われる
                GoTo sp_getDpcHantei_Fukusyobyo_Set
            ElseIf wk_FUKUSYOBYOFLG = "2" Then                      'プルダウンが手術以外の場合の際、フラグ2を返す時使われる
                ' Flag "2" accepts the row only when wk_KCD equals cst_Ope99. Any other wk_KCD
                ' gives "0".
                If wk_KCD = cst_Ope99 Then
                    GoTo sp_getDpcHantei_Fukusyobyo_Set
                Else
                    mRet.RtnValue = "0"
                    GoTo sp_getDpcHantei_Fukusyobyo_JUT
                End If
            ElseIf wk_FUKUSYOBYOFLG = "3" Then                      'プルダウンが手術の時フラグ3を返す時に使われる
                ' Flag "3" is the reverse of flag "2". For example, with flag "3" and wk_KCD equal
                ' to cst_Ope99 the result is "0", and with any other wk_KCD the row is copied.
                If wk_KCD <> cst_Ope99 Then
                    GoTo sp_getDpcHantei_Fukusyobyo_Set
                Else
                    mRet.RtnValue = "0"
                    GoTo sp_getDpcHantei_Fukusyobyo_JUT
                End If
            Else
                ' Any other flag, blank included, copies nothing and does not set "0". RtnValue
                ' keeps whatever a new MST09_FUKUSYOBYOModel holds.
                GoTo sp_getDpcHantei_Fukusyobyo_JUT
            End If

sp_getDpcHantei_Fukusyobyo_Set:

            ' Copying the row also sets RtnValue to TAIOCD.
            Call set_getDpcHantei_Fukusyobyo_row(mRet, dr)
            GoTo sp_getDpcHantei_Fukusyobyo_JUT

' The two labels mark the same point, so every path ends at the single Return below.
sp_getDpcHantei_Fukusyobyo_JUT:

sp_getDpcHantei_Fukusyobyo_End:

            Return mRet

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' ⑨合併症DPC判定用　MSTマスタよりMST09_FUKUSYOBYOModelを取得する
    ''' </summary>
    ''' <param name="mRet"></param>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub set_getDpcHantei_Fukusyobyo_row(ByRef mRet As MST09_FUKUSYOBYOModel, ByVal row As DataRow)

        Try

            ' Like the procedure copies, each column is trimmed and RtnValue repeats TAIOCD.
            With mRet
                .MDCCD = Trim(row.Item("MDCCD") & "")
                .MDCBUNRUICD = Trim(row.Item("MDCBUNRUICD") & "")

                .TAIOCD = Trim(row.Item("TAIOCD") & "")
                .FUKUSYOBYOFLG = Trim(row.Item("FUKUSYOBYOFLG") & "")
                .ICDNAME = Trim(row.Item("ICDNAME") & "")
                .ICD10CD = Trim(row.Item("ICD10CD") & "")

                .CHANGEKBN = Trim(row.Item("CHANGEKBN") & "")
                .YUKODTS = Trim(row.Item("YUKODTS") & "")
                .YUKODTE = Trim(row.Item("YUKODTE") & "")
                .UPDDT = Trim(row.Item("UPDDT") & "")
                .RtnValue = Trim(row.Item("TAIOCD") & "")
            End With

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    '''  ⑩住所 JCSコード判定
    ''' </summary>
    ''' <param name="wk_MDCCD"></param>
    ''' <param name="wk_MDCBUNRUICD"></param>
    ''' <param name="wk_Age"></param>
    ''' <param name="wk_Jcs"></param>
    ''' <param name="MdbConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDpcHantei_Jyusyo1Jcs(ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String, ByVal wk_Age As String,
                                             ByVal wk_Jcs As String, ByVal MdbConnection As OleDb.OleDbConnection) As MST10_JYUSYO1JCSModel

        ' The age and JCS ranges are applied here in code, not in the query. The result is "" when
        ' no master row exists.
        Try

            Dim mstKey As New MST10_JYUSYO1JCSModel
            Dim mRet As New MST10_JYUSYO1JCSModel
            Dim objMst As New MST10_JYUSYO1JCSDA
            Dim dt As New DataTable
            Dim dr As DataRow

            ' Only MDCCD and MDCBUNRUICD go into the key. wk_Age and wk_Jcs are compared against
            ' the fetched row further down.
            mstKey.MDCCD = wk_MDCCD
            mstKey.MDCBUNRUICD = wk_MDCBUNRUICD
            dt = objMst.GetDpcHanteiData(mstKey, MdbConnection)

            If dt.Rows.Count = 0 Then

                mRet.RtnValue = ""

            Else

                With mRet
                    ' Only the first row is used, and set_getDpcHantei_Jyusyo1Jcs_row fills the
                    ' JYOKEN fields tested below.
                    dr = dt.Rows(0)
                    Call set_getDpcHantei_Jyusyo1Jcs_row(mRet, dr)

                    ' JYOKENKBN picks the test: 1 checks age, 2 checks JCS, and 4 to 10 give "a"
                    ' with no test. Any other value leaves RtnValue as the row copy set it.
                    Select Case .JYOKENKBN
                        Case 1
                            'Age判定
                            .RtnValue = "a"

                            ' Each range is half-open, from IJYO up to but not including MIMAN,
                            ' and is used only when both bounds are non-blank. For example, with
                            ' range 1 as 0 to 65, range 2 as 65 to 200 and an age of "65", range 1
                            ' fails because 65 < 65 is false, so JYOKEN2_VALUE is returned. When
                            ' both ranges match, range 1 wins. Val turns a blank age into 0.
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso
                               Val(.JYOKEN1_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso
                               Val(.JYOKEN2_IJYO) <= Val(wk_Age) AndAlso Val(wk_Age) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            End If

                        Case 2
                            'JCS判定
                            .RtnValue = "aaa"

                            ' The JCS test uses the same half-open ranges and the same order as
                            ' the age test. If neither range holds, "aaa" stays.
                            If .JYOKEN1_IJYO <> String.Empty AndAlso .JYOKEN1_MIMAN <> String.Empty AndAlso
                               Val(.JYOKEN1_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN1_MIMAN) Then
                                .RtnValue = .JYOKEN1_VALUE
                            ElseIf .JYOKEN2_IJYO <> String.Empty AndAlso .JYOKEN2_MIMAN <> String.Empty AndAlso
                               Val(.JYOKEN2_IJYO) <= Val(wk_Jcs) AndAlso Val(wk_Jcs) < Val(.JYOKEN2_MIMAN) Then
                                .RtnValue = .JYOKEN2_VALUE
                            End If

                        Case 4, 5, 6, 7, 8, 9, 10
                            ' mRet is the With target, so this sets the same RtnValue as .RtnValue
                            ' would.
                            mRet.RtnValue = "a"
                    End Select

                End With
            End If

            ' mRet is returned even when no row matched, carrying the "" result.
            Return mRet

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
