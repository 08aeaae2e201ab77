' Fills four spreadsheet controls on the form with detail rows for the disease code typed in
' txtShikkanCd. The code is split into a two-character MDC part and a following four-character
' classification part, and that pair is handed to four master lookup classes over one shared OleDb
' connection. Each returned DataTable is then written to its own sheet by the same pattern: a
' colored header row each time the grouping column changes value, followed by one indented detail
' row per record. Layout on all four controls is suspended for the whole fill and resumed in the
' outer Finally, so that Finally must run whatever happens inside.
Imports System.Runtime.InteropServices


Partial Public Class frmJyukeizu
    Inherits BaseForm

#Region "疾患詳細の取得"

    ''' <summary>
    ''' 疾患詳細の取得
    ''' </summary>
    Private Function getShikkaDetail() As Boolean

        ' The outer Try exists so the Finally below always resumes layout on the four sheets,
        ' including when a lookup or cell write throws.
        Try

            '疾患選択シートのコントロールエラー回避
            Me.spdShikkanOpe.SuspendLayout()
            ' All four controls are suspended before any row is added, so row count and height
            ' changes are not laid out one by one.
            Me.spdShikkanDispose1.SuspendLayout()
            Me.spdShikkanDispose2.SuspendLayout()
            Me.spdShikkanFukusyobyo.SuspendLayout()

            '選択画面より疾患コードを取得する
            Dim shikkan As String = Me.txtShikkanCd.Text

            'マスタ検索クラス
            Dim mst6 As New MST06_OPEDA
            Dim ds6 As New DataTable
            Dim mst6VO As New MST06_OPEModel

            'マスタ検索クラス
            Dim mst7 As New MST07_DISPOSE1DA
            Dim ds7 As New DataTable
            Dim mst7VO As New MST07_DISPOSE1Model

            'マスタ検索クラス
            Dim mst8 As New MST08_DISPOSE2DA
            Dim ds8 As New DataTable
            Dim mst8VO As New MST08_DISPOSE2Model

            'マスタ検索クラス
            Dim mst9 As New MST09_FUKUSYOBYODA
            Dim ds9 As New DataTable
            Dim mst9VO As New MST09_FUKUSYOBYOModel

            '入力された値を設定する
            mst6VO.MDCCD = Mid(shikkan, 1, 2)
            ' Mid is 1-based and never throws on a short string. For a code "040080" this gives
            ' MDCCD "04" and MDCBUNRUICD "0080"; a code shorter than three characters leaves
            ' MDCBUNRUICD empty.
            mst6VO.MDCBUNRUICD = Mid(shikkan, 3, 4)
            mst7VO.MDCCD = Mid(shikkan, 1, 2)
            mst7VO.MDCBUNRUICD = Mid(shikkan, 3, 4)
            mst8VO.MDCCD = Mid(shikkan, 1, 2)
            mst8VO.MDCBUNRUICD = Mid(shikkan, 3, 4)
            mst9VO.MDCCD = Mid(shikkan, 1, 2)
            mst9VO.MDCBUNRUICD = Mid(shikkan, 3, 4)

            'コネクション作成
            Dim cn As New System.Data.OleDb.OleDbConnection

            ' The connection comes from MdbAccess and is shared by all four lookups below, so it
            ' is opened once and closed once.
            cn = MdbAccess.CreateConnection()

            ' The inner Finally closes and disposes the connection even if a lookup throws; the
            ' exception then goes on to the outer Catch.
            Try
                'コネクションオープン
                cn.Open()

                '点数マスタより提供情報が利用可能の点数セットの入院期間別の点数、該当する傷病名一覧を取得する
                ds6 = mst6.GetShikkanListData(mst6VO, cn)
                ' The four lookups run in a fixed order on the same open connection, and all
                ' finish before any sheet is touched.
                ds7 = mst7.GetShikkanListData(mst7VO, cn)
                ds8 = mst8.GetShikkanListData(mst8VO, cn)
                ds9 = mst9.GetShikkanListData(mst9VO, cn)

            Finally
                'コネクションクローズ
                cn.Close()
                cn.Dispose()
            End Try

            '取得した処置データをシートに表示する
            If ds6.Rows.Count > 0 Then

                '分岐項目がなく、かつ項目名が空白ではない場合、参考項目とみなす（注）
                Dim rsnflg As Boolean = False

                '項目名が設定されていた場合項目名に文字を付加
                Dim sss As String = spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label
                ' A header label carrying the no-branch marker puts the whole sheet into reference
                ' mode: the header gets the suffix and every group name below is wrapped in
                ' parentheses.
                If sss.Contains("　※分岐項目なし") Then
                    '参考項目と設定する
                    spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label = spdShikkanOpe_Sheet1.ColumnHeader.Columns(0).Label + "（参考）"
                    rsnflg = True
                End If

                Dim rn As Integer = 0
                ' taiod holds the grouping value of the previous row. Groups are built from
                ' consecutive runs only, so the rows must come back ordered by TAIOCD for each
                ' code to get a single header.
                Dim taiod As String = String.Empty

                For Each r As DataRow In ds6.Rows

                    Dim syst As String = String.Empty
                    Dim gyo As FarPoint.Win.Spread.Row
                    Dim rheight As Single

                    ' Appending an empty string turns DBNull into an empty string before
                    ' comparing. Because taiod starts empty, a first row with an empty TAIOCD gets
                    ' no header row above it.
                    If taiod <> CStr(r.Item("TAIOCD") & "") Then
                        '対応コードが変更された場合、行を追加し対応名を入力
                        '行を追加
                        taiod = CStr(r.Item("TAIOCD") & "")
                        ' Setting RowCount to rn + 1 grows the sheet by exactly one row for the
                        ' header. On the first header this also cuts the sheet back to one row, so
                        ' rows from an earlier fill do not stay below the new content.
                        Me.spdShikkanOpe_Sheet1.RowCount = rn + 1

                        '対応名を取得し入力
                        Dim tainame As String = CStr(r.Item("DPCOPENAME") & "")
                        If tainame = String.Empty Then
                            '対応名の定義がない場合は、コードを表示する
                            tainame = StrConv(taiod, vbWide)
                        End If
                        '参考項目の場合は括弧で囲む
                        If rsnflg = True Then
                            tainame = "(" & tainame & ")"
                        End If
                        Me.spdShikkanOpe_Sheet1.Cells(rn, 0).Value = tainame
                        Me.spdShikkanOpe_Sheet1.Cells(rn, 0).BackColor = Color.LightSalmon
                        gyo = spdShikkanOpe_Sheet1.Rows(rn)
                        ' Row height is set to the preferred height of its content, so wrapped
                        ' long names stay fully visible.
                        rheight = gyo.GetPreferredHeight()
                        gyo.Height = rheight

                        rn = rn + 1
                    End If

                    ' A first procedure code of "KKK1" shows only its point name, with no code and
                    ' no further procedures joined on.
                    If CStr(r.Item("OPE1_KCD") & "") = "KKK1" Then
                        syst = CStr(r.Item("OPE1_TENSUNAME") & "")
                    Else
                        Dim syscode As String = String.Empty
                        Dim sysname As String = String.Empty
                        syscode = CStr(r.Item("OPE1_KCD") & "")
                        sysname = CStr(r.Item("OPE1_TENSUNAME") & "")

                        ' Procedures 2 to 5 are each added only when their code is non-empty, and
                        ' each added code has a matching name. Two procedures A and B with names a
                        ' and b become "A＋B  a＋b".
                        If CStr(r.Item("OPE2_KCD") & "") <> String.Empty Then
                            syscode = syscode & "＋" & CStr(r.Item("OPE2_KCD") & "")
                            sysname = sysname & "＋" & CStr(r.Item("OPE2_TENSUNAME") & "")
                        End If
                        If CStr(r.Item("OPE3_KCD") & "") <> String.Empty Then
                            syscode = syscode & "＋" & CStr(r.Item("OPE3_KCD") & "")
                            sysname = sysname & "＋" & CStr(r.Item("OPE3_TENSUNAME") & "")
                        End If
                        If CStr(r.Item("OPE4_KCD") & "") <> String.Empty Then
                            syscode = syscode & "＋" & CStr(r.Item("OPE4_KCD") & "")
                            sysname = sysname & "＋" & CStr(r.Item("OPE4_TENSUNAME") & "")
                        End If
                        If CStr(r.Item("OPE5_KCD") & "") <> String.Empty Then
                            syscode = syscode & "＋" & CStr(r.Item("OPE5_KCD") & "")
                            sysname = sysname & "＋" & CStr(r.Item("OPE5_TENSUNAME") & "")
                        End If

                        syst = syscode & Space(2) & sysname
                    End If

                    Me.spdShikkanOpe_Sheet1.RowCount = rn + 1

                    ' The leading space indents the detail row under its group header.
                    Me.spdShikkanOpe_Sheet1.Cells(rn, 0).Value = Space(1) & syst

                    ' Only the text color changes, so a changed row keeps the default background
                    ' while headers stay salmon.
                    If CStr(r.Item("CHANGEKBN") & "") = "3" Then    '追加変更区分が「３」の場合は文字色を変える
                        Me.spdShikkanOpe_Sheet1.Cells(rn, 0).ForeColor = Color.Magenta
                    End If
                    gyo = spdShikkanOpe_Sheet1.Rows(rn)
                    rheight = gyo.GetPreferredHeight()
                    gyo.Height = rheight

                    rn = rn + 1

                Next

            End If

            '取得した処置データをシートに表示する
            If ds7.Rows.Count > 0 Then

                '分岐項目がなく、かつ項目名が空白ではない場合、参考項目とみなす（注）
                Dim rsnflg As Boolean = False

                '項目名が設定されていた場合項目名に文字を付加
                Dim sss As String = spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label
                If sss.Contains("　※分岐項目なし") Then
                    '参考項目と設定する

                    spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label = spdShikkanDispose1_Sheet1.ColumnHeader.Columns(0).Label + "（参考）"
                    rsnflg = True
                End If

                Dim rn As Integer = 0
                Dim taiod As String = String.Empty
                ' cnt counts how many distinct groups were written, for the single-group check
                ' after the loop.
                Dim cnt As Integer = 0

                For Each r As DataRow In ds7.Rows

                    Dim syst As String = String.Empty
                    Dim gyo As FarPoint.Win.Spread.Row
                    Dim rheight As Single

                    If taiod <> CStr(r.Item("TAIOCD") & "") Then
                        '対応コードが変更された場合、行を追加し対応名を入力
                        '行を追加
                        taiod = CStr(r.Item("TAIOCD") & "")
                        Me.spdShikkanDispose1_Sheet1.RowCount = rn + 1

                        '対応名を取得し入力
                        Dim tainame As String = StrConv(taiod, vbWide)
                        If rsnflg = True Then
                            tainame = "(" & tainame & ")"
                        Else
                            If taiod <> "0" Then
                                tainame = tainame & "あり"
                            End If
                        End If
                        Me.spdShikkanDispose1_Sheet1.Cells(rn, 0).Value = tainame
                        Me.spdShikkanDispose1_Sheet1.Cells(rn, 0).BackColor = System.Drawing.Color.LightPink
                        gyo = spdShikkanDispose1_Sheet1.Rows(rn)
                        rheight = gyo.GetPreferredHeight
                        gyo.Height = rheight

                        rn = rn + 1

                        '対応コード単位のカウントを＋１
                        cnt += 1
                    End If

                    Dim kcode As String = String.Empty
                    Dim kname As String = String.Empty
                    kcode = CStr(r.Item("DISPOSECD1") & "")
                    kname = CStr(r.Item("DISPOSENAME1") & "")

                    If CStr(r.Item("DISPOSECD2") & "") <> String.Empty Then
                        kcode = kcode & "＋" & CStr(r.Item("DISPOSECD2") & "")
                        kname = kname & "＋" & CStr(r.Item("DISPOSENAME2") & "")
                    End If

                    ' The condition code is joined to the code part, but the name part takes
                    ' OPE1_TENSUNAME from the same record.
                    If CStr(r.Item("OPEJYOKEN") & "") <> String.Empty Then
                        kcode = kcode & "＋" & CStr(r.Item("OPEJYOKEN") & "")
                        kname = kname & "＋" & CStr(r.Item("OPE1_TENSUNAME") & "")
                    End If

                    syst = kcode & Space(2) & kname

                    Me.spdShikkanDispose1_Sheet1.RowCount = rn + 1

                    Me.spdShikkanDispose1_Sheet1.Cells(rn, 0).Value = Space(1) & syst

                    If CStr(r.Item("CHANGEKBN") & "") = "3" Then    '追加変更区分が「３」の場合は文字色を変える
                        Me.spdShikkanDispose1_Sheet1.Cells(rn, 0).ForeColor = Color.Magenta
                    End If
                    gyo = spdShikkanDispose1_Sheet1.Rows(rn)
                    rheight = gyo.GetPreferredHeight()
                    gyo.Height = rheight

                    rn = rn + 1

                Next

                ' After the loop, taiod holds the last group's code. When only one group was
                ' written and its code is not "0", the header in row 0 is replaced with plain
                ' "あり". For example, rows all with TAIOCD "1" first show "１あり" and end as "あり".
                ' Reference mode skips this.
                If rsnflg = False Then
                    '対応が１、かつ「０」ではない場合は、対応名に「あり」と表示
                    If cnt = 1 Then
                        If taiod <> "0" Then
                            spdShikkanDispose1_Sheet1.Cells(0, 0).Value = "あり"
                        End If
                    End If
                End If

            End If

            '取得した処置データをシートに表示する
            If ds8.Rows.Count > 0 Then

                '分岐項目がなく、かつ項目名が空白ではない場合、参考項目とみなす（注）
                Dim rsnflg As Boolean = False

                '項目名が設定されていた場合項目名に文字を付加
                Dim sss As String = spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label
                If sss.Contains("　※分岐項目なし") Then
                    '参考項目と設定する

                    spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label = spdShikkanDispose2_Sheet1.ColumnHeader.Columns(0).Label + "（参考）"
                    rsnflg = True
                End If

                Dim rn As Integer = 0
                Dim taiod As String = String.Empty
                ' As in the section above, cnt counts groups for the single-group header
                ' replacement after the loop.
                Dim cnt As Integer = 0

                For Each r As DataRow In ds8.Rows

                    Dim syst As String = String.Empty
                    Dim gyo As FarPoint.Win.Spread.Row
                    Dim rheight As Single

                    If taiod <> CStr(r.Item("TAIOCD") & "") Then
                        '対応コードが変更された場合、行を追加し対応名を入力
                        '行を追加
                        taiod = CStr(r.Item("TAIOCD") & "")
                        Me.spdShikkanDispose2_Sheet1.RowCount = rn + 1

                        '対応名を取得し入力
                        Dim tainame As String = StrConv(taiod, vbWide)
                        If rsnflg = True Then
                            tainame = "(" & tainame & ")"
                        Else
                            If taiod <> "0" Then
                                tainame = tainame & "あり"
                            End If
                        End If
                        Me.spdShikkanDispose2_Sheet1.Cells(rn, 0).Value = tainame
                        Me.spdShikkanDispose2_Sheet1.Cells(rn, 0).BackColor = Color.PaleGreen
                        gyo = spdShikkanDispose2_Sheet1.Rows(rn)
                        rheight = gyo.GetPreferredHeight
                        gyo.Height = rheight

                        rn = rn + 1

                        '対応コード単位のカウントを＋１
                        cnt += 1
                    End If

                    Dim kcode As String = String.Empty
                    Dim kname As String = String.Empty
                    kcode = CStr(r.Item("DISPOSECD1") & "")
                    kname = CStr(r.Item("DISPOSENAME1") & "")

                    ' Unlike the section above, only two treatment codes are joined here and no
                    ' condition code is added.
                    If CStr(r.Item("DISPOSECD2") & "") <> String.Empty Then
                        kcode = kcode & "＋" & CStr(r.Item("DISPOSECD2") & "")
                        kname = kname & "＋" & CStr(r.Item("DISPOSENAME2") & "")
                    End If

                    syst = kcode & Space(2) & kname

                    Me.spdShikkanDispose2_Sheet1.RowCount = rn + 1

                    Me.spdShikkanDispose2_Sheet1.Cells(rn, 0).Value = Space(1) & syst

                    If CStr(r.Item("CHANGEKBN") & "") = "3" Then    '追加変更区分が「３」の場合は文字色を変える
                        Me.spdShikkanDispose2_Sheet1.Cells(rn, 0).ForeColor = Color.Magenta
                    End If
                    gyo = spdShikkanDispose2_Sheet1.Rows(rn)
                    rheight = gyo.GetPreferredHeight()
                    gyo.Height = rheight

                    rn = rn + 1

                Next

                ' A single group with a code other than "0" gets a plain "あり" header in row 0,
                ' unless the sheet is in reference mode.
                If rsnflg = False Then
                    '対応が１、かつ「０」ではない場合は、対応名に「あり」と表示
                    If cnt = 1 Then
                        If taiod <> "0" Then
                            spdShikkanDispose2_Sheet1.Cells(0, 0).Value = "あり"
                        End If
                    End If
                End If

            End If

            '取得した処置データをシートに表示する
            If ds9.Rows.Count > 0 Then

                '分岐項目がなく、かつ項目名が空白ではない場合、参考項目とみなす（注）
                Dim rsnflg As Boolean = False

                '項目名が設定されていた場合項目名に文字を付加
                Dim sss As String = spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label
                If sss.Contains("　※分岐項目なし") Then
                    '参考項目と設定する

                    spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label = spdShikkanFukusyobyo_Sheet1.ColumnHeader.Columns(0).Label + "（参考）"
                    rsnflg = True
                End If

                Dim rn As Integer = 0
                Dim taiod As String = String.Empty

                For Each r As DataRow In ds9.Rows

                    Dim syst As String = String.Empty
                    Dim tainame As String = String.Empty
                    Dim gyo As FarPoint.Win.Spread.Row
                    Dim rheight As Single

                    ' On this sheet, groups are keyed on FUKUSYOBYOFLG rather than TAIOCD, so rows
                    ' must be ordered by that flag.
                    If taiod <> CStr(r.Item("FUKUSYOBYOFLG") & "") Then
                        '対応コードが変更された場合、行を追加し対応名を入力
                        '行を追加
                        taiod = CStr(r.Item("FUKUSYOBYOFLG") & "")
                        Me.spdShikkanFukusyobyo_Sheet1.RowCount = rn + 1

                        '対応名を取得し入力
                        Select Case taiod
                            Case 1
                                tainame = "手術あり・なし共通"
                            Case 2
                                tainame = "手術なし"
                            Case 3
                                tainame = "手術あり"
                            Case Else
                                tainame = String.Empty
                        End Select

                        If rsnflg = True Then
                            tainame = "(" & tainame & ")"
                        End If

                        Me.spdShikkanFukusyobyo_Sheet1.Cells(rn, 0).Value = tainame
                        Me.spdShikkanFukusyobyo_Sheet1.Cells(rn, 0).BackColor = Color.Plum
                        gyo = spdShikkanFukusyobyo_Sheet1.Rows(rn)
                        rheight = gyo.GetPreferredHeight
                        gyo.Height = rheight

                        rn = rn + 1

                    End If

                    Dim kcode As String = String.Empty
                    Dim kname As String = String.Empty

                    ' The detail code rebuilds the full disease code from its two parts, in the
                    ' same layout the input code is split by at the top of the method.
                    kcode = CStr(r.Item("MDCCD") & "") & CStr(r.Item("MDCBUNRUICD") & "")
                    kname = CStr(r.Item("MDCBUNRUINAME") & "")

                    Dim sbyotai As String = String.Empty
                    sbyotai = CStr(r.Item("TAIOCD") & "")
                    ' TAIOCD is shown as a bracketed prefix, so a row reads like "[code] 040080
                    ' name".
                    sbyotai = "[" & sbyotai & "] "

                    syst = sbyotai & kcode & Space(2) & kname

                    ' Unlike the other three sheets, this section never checks CHANGEKBN, so no
                    ' row here gets the magenta text color.
                    Me.spdShikkanFukusyobyo_Sheet1.RowCount = rn + 1

                    Me.spdShikkanFukusyobyo_Sheet1.Cells(rn, 0).Value = Space(1) & syst
                    gyo = spdShikkanFukusyobyo_Sheet1.Rows(rn)
                    rheight = gyo.GetPreferredHeight()
                    gyo.Height = rheight

                    rn = rn + 1

                Next

            End If

            ' This is the only return, and its value is always True. Any failure leaves through
            ' the rethrow instead of returning False.
            Return True

        Catch ex As Exception
            ' A bare Throw passes the original exception and its stack trace to the caller
            ' unchanged. It is there only so the Finally runs first.
            Throw

        Finally
            '処置選択シートのコントロールエラー回避（解除）
            Me.spdShikkanOpe.ResumeLayout(True)
            ' ResumeLayout(True) resumes each control suspended at the start and forces a layout
            ' pass, so rows added during the fill are shown at once.
            Me.spdShikkanDispose1.ResumeLayout(True)
            Me.spdShikkanDispose2.ResumeLayout(True)
            Me.spdShikkanFukusyobyo.ResumeLayout(True)

        End Try

    End Function

#End Region


End Class
