' Part of the main form that turns rows from two master tables into model objects and picks the
' procedure-combination rules that apply to a case. getDpcHantei_Ope fetches candidate rows
' through MST06_OPEDA for a pair of codes plus a first procedure code, then filters them in memory
' against the caller's list of procedures. It copies each surviving row into a model with
' set_getDpcHantei_Ope_row. set_getDpcHantei_Nenrei_row does the same copying for MST05 rows. In
' the returned models, RtnValue holds either a status marker or the matched rule's TAIOCD.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports System.Data.OleDb
Imports DPCSearchNet.DmFormat

Partial Public Class frmMain
    Inherits BaseForm

#Region "DPC判定DA"
    ''' <summary>
    ''' 性別コード・年齢別・条件一致状況の設定
    ''' </summary>
    ''' <param name="mRet"></param>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub set_getDpcHantei_Nenrei_row(ByRef mRet As MST05_NENREITOUModel, ByVal row As DataRow)
        ' Each column is concatenated with an empty string before Trim, so a DBNull column becomes
        ' an empty string instead of raising a cast error. The five JYOKEN groups are copied as
        ' text with no parsing or range checks.
        Try
            With mRet
                .MDCCD = Trim(row("MDCCD") & "")
                .MDCBUNRUICD = Trim(row("MDCBUNRUICD") & "")
                .JYOKENKBN = Trim(row("JYOKENKBN") & "")
                .JYOKENNAME = Trim(row("JYOKENNAME") & "")
                '該当可能性フラグセット
                .JYOKEN1_IJYO = Trim(row("JYOKEN1_IJYO") & "")
                .JYOKEN1_MIMAN = Trim(row("JYOKEN1_MIMAN") & "")
                .JYOKEN1_VALUE = Trim(row("JYOKEN1_VALUE") & "")
                .JYOKEN2_IJYO = Trim(row("JYOKEN2_IJYO") & "")
                .JYOKEN2_MIMAN = Trim(row("JYOKEN2_MIMAN") & "")
                .JYOKEN2_VALUE = Trim(row("JYOKEN2_VALUE") & "")
                .JYOKEN3_IJYO = Trim(row("JYOKEN3_IJYO") & "")
                .JYOKEN3_MIMAN = Trim(row("JYOKEN3_MIMAN") & "")
                .JYOKEN3_VALUE = Trim(row("JYOKEN3_VALUE") & "")
                .JYOKEN4_IJYO = Trim(row("JYOKEN4_IJYO") & "")
                .JYOKEN4_MIMAN = Trim(row("JYOKEN4_MIMAN") & "")
                .JYOKEN4_VALUE = Trim(row("JYOKEN4_VALUE") & "")
                .JYOKEN5_IJYO = Trim(row("JYOKEN5_IJYO") & "")
                .JYOKEN5_MIMAN = Trim(row("JYOKEN5_MIMAN") & "")
                .JYOKEN5_VALUE = Trim(row("JYOKEN5_VALUE") & "")

                .CHANGEKBN = Trim(row("CHANGEKBN") & "")
                .YUKODTS = Trim(row("YUKODTS") & "")
                .YUKODTE = Trim(row("YUKODTE") & "")
                .UPDDT = Trim(row("UPDDT") & "")

                ' RtnValue is cleared rather than filled from a column, unlike
                ' set_getDpcHantei_Ope_row which stores TAIOCD there, so these models carry no
                ' status code.
                .RtnValue = ""
            End With
        Catch ex As Exception
            ' Throw with no argument rethrows the original exception with its stack trace, so
            ' these Try blocks add no handling of their own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' DPCコード・オペコード別のデータ取得
    ''' 引数は、DPCコード、オペコード
    ''' </summary>
    ''' <param name="wk_MDCCD"></param>
    ''' <param name="wk_MDCBUNRUICD"></param>
    ''' <param name="wk_KCD"></param>
    ''' <param name="listOpe"></param>
    ''' <param name="MdbConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDpcHantei_Ope(ByVal wk_MDCCD As String, ByVal wk_MDCBUNRUICD As String, ByVal wk_KCD As String, ByVal listOpe As List(Of MAINOpeModel), ByVal MdbConnection As OleDbConnection) As List(Of MST06_OPEModel)
        Dim listRet As List(Of MST06_OPEModel)
        ' m06 is only the search key for the data access call. m06Ret is the default result used
        ' for the marker cases and is replaced by a new instance for each matched row.
        Dim m06 As New MST06_OPEModel
        Dim m06Ret As New MST06_OPEModel
        Dim mDao06 As MST06_OPEDA
        Dim dt06 As DataTable

        Try
            ' listRet is created fresh on each call and shared by all tiers. Each tier runs only
            ' when the tiers before it left the list empty.
            listRet = New List(Of MST06_OPEModel)
            mDao06 = New MST06_OPEDA
            dt06 = New DataTable

            ' With no first procedure code the query is skipped and a one-element list with
            ' RtnValue "99" is returned, so callers must check RtnValue rather than expect an
            ' empty list.
            If wk_KCD = String.Empty Then
                m06Ret.RtnValue = "99"
                listRet.Add(m06Ret)
                Return listRet
            End If

            'オペ該当しない処理を呼んでいる可能性
            m06.MDCCD = wk_MDCCD
            m06.MDCBUNRUICD = wk_MDCBUNRUICD
            m06.OPE1_KCD = wk_KCD

            ' Only MDCCD, MDCBUNRUICD and OPE1_KCD are set on the key, so the rows returned are
            ' the rules whose first procedure is wk_KCD. The other slots are filtered in memory
            ' below.
            dt06 = mDao06.GetDpcHanteiData(m06, MdbConnection)

            Select Case dt06.Rows.Count
                Case 0 'データなし
                    ' No candidate rule yields a one-element list marked "97". This differs from
                    ' the "99" case above and from the empty list returned when candidates exist
                    ' but none pass any tier.
                    m06Ret.RtnValue = "97"
                    listRet.Add(m06Ret)
                ' With one or more candidate rules, tiers run from rules that fill all five
                ' procedure slots down to rules that fill only OPE1. The first tier that yields any
                ' match is returned, so a rule combining more procedures always outranks one
                ' combining fewer. Within a tier, every slot from OPE2 up must equal the KCD of some
                ' entry in listOpe. OPE1 is not compared here because wk_KCD is already passed to
                ' the search as OPE1_KCD.
                Case Else  '複数データ取得時
                    '５種目から始める
                    For Each rowTmpBunrui As DataRow In dt06.Rows
                        '5 > 0
                        If rowTmpBunrui("OPE5_KCD") & "" <> String.Empty Then
                            ' A row is added once for every combination of listOpe entries that
                            ' matches its slots, so duplicate KCD values in listOpe add the same
                            ' rule more than once. A single entry may also satisfy several slots,
                            ' because no loop excludes entries already used. Comparisons use the
                            ' untrimmed column text, while the copy trims it.
                            For Each itemTmp5 As MAINOpeModel In listOpe
                                '5
                                If rowTmpBunrui("OPE5_KCD") & "" = itemTmp5.KCD Then
                                    For Each itemTmp4 As MAINOpeModel In listOpe
                                        '4
                                        If rowTmpBunrui("OPE4_KCD") & "" = itemTmp4.KCD Then
                                            For Each itemTmp3 As MAINOpeModel In listOpe
                                                If rowTmpBunrui("OPE3_KCD") & "" = itemTmp3.KCD Then
                                                    For Each itemTmp2 As MAINOpeModel In listOpe
                                                        '2
                                                        If rowTmpBunrui("OPE2_KCD") & "" = itemTmp2.KCD Then
                                                            m06Ret = New MST06_OPEModel
                                                            set_getDpcHantei_Ope_row(m06Ret, rowTmpBunrui)
                                                            listRet.Add(m06Ret)
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                    ' Returning here keeps the lower tiers from adding rules with fewer procedures
                    ' once a five-procedure rule has matched.
                    If listRet.Count > 0 Then
                        Return listRet
                    End If
                    '1つ下がって
                    For Each rowTmpBunrui As DataRow In dt06.Rows
                        '5 = 0
                        If rowTmpBunrui("OPE5_KCD") & "" = String.Empty Then
                            '4 > 0
                            If rowTmpBunrui("OPE4_KCD") & "" <> String.Empty Then
                                ' Rows reach this tier only with OPE5 empty and OPE4 filled, so
                                ' rules already tested in the five-procedure tier are not counted
                                ' again.
                                For Each itemTmp4 As MAINOpeModel In listOpe
                                    '4
                                    If rowTmpBunrui("OPE4_KCD") & "" = itemTmp4.KCD Then
                                        For Each itemTmp3 As MAINOpeModel In listOpe
                                            If rowTmpBunrui("OPE3_KCD") & "" = itemTmp3.KCD Then
                                                For Each itemTmp2 As MAINOpeModel In listOpe
                                                    '2
                                                    If rowTmpBunrui("OPE2_KCD") & "" = itemTmp2.KCD Then
                                                        m06Ret = New MST06_OPEModel
                                                        set_getDpcHantei_Ope_row(m06Ret, rowTmpBunrui)
                                                        listRet.Add(m06Ret)
                                                    End If
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        End If
                    Next
                    If listRet.Count > 0 Then
                        Return listRet
                    End If
                    '1つ下がって
                    For Each rowTmpBunrui As DataRow In dt06.Rows
                        '5-4 = 0
                        If rowTmpBunrui("OPE5_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE4_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE3_KCD") & "" <> String.Empty Then
                            ' Example: listOpe KCDs are A, B and C, and a row has OPE2=B, OPE3=C,
                            ' with OPE4 and OPE5 empty. The first two tiers skip it because OPE5
                            ' or OPE4 is empty. Here C matches OPE3 and B matches OPE2, so the row
                            ' is added once and the function returns before the two-procedure
                            ' tier.
                            For Each itemTmp3 As MAINOpeModel In listOpe
                                If rowTmpBunrui("OPE3_KCD") & "" = itemTmp3.KCD Then
                                    For Each itemTmp2 As MAINOpeModel In listOpe
                                        '2
                                        If rowTmpBunrui("OPE2_KCD") & "" = itemTmp2.KCD Then
                                            m06Ret = New MST06_OPEModel
                                            set_getDpcHantei_Ope_row(m06Ret, rowTmpBunrui)
                                            listRet.Add(m06Ret)
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                    If listRet.Count > 0 Then
                        Return listRet
                    End If
                    '1つ下がって
                    For Each rowTmpBunrui As DataRow In dt06.Rows
                        '5-3 = 0
                        If rowTmpBunrui("OPE5_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE4_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE3_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE2_KCD") & "" <> String.Empty Then
                            ' In this tier only OPE2 has to be found among the listOpe KCD values.
                            For Each itemTmp2 As MAINOpeModel In listOpe
                                If rowTmpBunrui("OPE2_KCD") & "" = itemTmp2.KCD Then
                                    m06Ret = New MST06_OPEModel
                                    set_getDpcHantei_Ope_row(m06Ret, rowTmpBunrui)
                                    listRet.Add(m06Ret)
                                End If
                            Next
                        End If
                    Next
                    If listRet.Count > 0 Then
                        Return listRet
                    End If
                    '1つ下がって
                    For Each rowTmpBunrui As DataRow In dt06.Rows
                        '5-2 = 0
                        If rowTmpBunrui("OPE5_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE4_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE3_KCD") & "" = String.Empty AndAlso
                           rowTmpBunrui("OPE2_KCD") & "" = String.Empty Then
                            ' The last tier has no listOpe check at all, so every single-procedure
                            ' rule returned by the query is added.
                            m06Ret = New MST06_OPEModel
                            set_getDpcHantei_Ope_row(m06Ret, rowTmpBunrui)
                            listRet.Add(m06Ret)
                        End If
                    Next
            End Select

            ' Execution reaches this point only after the empty-result case or the final tier. The
            ' list may then hold the "97" marker, the final tier's rows, or nothing.
            Return listRet

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' DPCコード・オペコード条件一致状況の設定
    ''' </summary>
    ''' <param name="mRet"></param>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub set_getDpcHantei_Ope_row(ByRef mRet As MST06_OPEModel, ByVal row As DataRow)
        ' Every column is read with & "" and Trim, so DBNull fields become empty strings and
        ' padded codes lose surrounding spaces. A column absent from the row makes DataRow throw,
        ' and that exception is rethrown below.
        Try
            With mRet
                .MDCCD = Trim(row("MDCCD") & "")
                .MDCBUNRUICD = Trim(row("MDCBUNRUICD") & "")
                .OPEVALUE = Trim(row("OPEVALUE") & "")
                .OPEFLG = Trim(row("OPEFLG") & "")
                .NENREIBETSUVALUE = Trim(row("NENREIBETSUVALUE") & "")
                .TAIOCD = Trim(row("TAIOCD") & "")
                .OPE1_TENSUNAME = Trim(row("OPE1_TENSUNAME") & "")
                .OPE1_KCD = Trim(row("OPE1_KCD") & "")
                .OPE2_TENSUNAME = Trim(row("OPE2_TENSUNAME") & "")
                .OPE2_KCD = Trim(row("OPE2_KCD") & "")
                .OPE3_TENSUNAME = Trim(row("OPE3_TENSUNAME") & "")
                .OPE3_KCD = Trim(row("OPE3_KCD") & "")
                .OPE4_TENSUNAME = Trim(row("OPE4_TENSUNAME") & "")
                .OPE4_KCD = Trim(row("OPE4_KCD") & "")
                .OPE5_TENSUNAME = Trim(row("OPE5_TENSUNAME") & "")
                .OPE5_KCD = Trim(row("OPE5_KCD") & "")
                .CHANGEKBN = Trim(row("CHANGEKBN") & "")
                .YUKODTS = Trim(row("YUKODTS") & "")
                .YUKODTE = Trim(row("YUKODTE") & "")
                .UPDDT = Trim(row("UPDDT") & "")

                ' RtnValue takes the trimmed TAIOCD, so a matched rule carries its own code in the
                ' same field that getDpcHantei_Ope uses for the "97" and "99" markers.
                .RtnValue = Trim(row("TAIOCD") & "")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
End Class
