' A dialog form that lists the A-DROP score master entries in a FarPoint Spread grid and returns
' the chosen row's score, name and reference text through its three public properties. On load,
' formInit clears the controls, sets up the sheet and fills it from GlobalInfo.MST_HaienADROPList
' via showListData. The Shown handler then clears the re-entrancy flag, so the buttons and
' double-click only respond once the form is on screen. OK, or a double-click on a data cell, runs
' setSeekCd to copy the active row into the properties, sets DialogResult to OK and disposes the
' form. Cancel sets DialogResult to Cancel instead.
Imports Common.Util.MsgUtility
Imports Common.Util.SpdUtility
Imports FarPoint.Win.Spread

Public Class frmHaienJyusyoADROPSearch

#Region "スプレッドのカラムインデックス(Enum)"

    ''' <summary>
    ''' Each member's value (0, 1, 2) is the sheet column index used both when filling rows and when
    ''' reading the selection back, so the order must match the sheet's column layout.
    ''' </summary>
    Private Enum colIndex
        ADROPSCORE
        ADROPSCORENAME
        ADROPSCOREREFERENCE

    End Enum

#End Region

#Region "メンバ変数"

    '多重処理抑止フラグ
    Private _eventCancelFlg As Boolean = True

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' A-DROPスコア
    ''' </summary>
    Public Property ADROPSCORE() As String
    Get
        Return Me._ADROPSCORE
    End Get
    Set(ByVal Value As String)
        Me._ADROPSCORE = Value
    End Set
    End Property
    Private _ADROPSCORE As String

    ''' <summary>
    ''' A-DROPスコア名称
    ''' </summary>
    Public Property ADROPSCORENAME() As String
    Get
        Return Me._ADROPSCORENAME
    End Get
    Set(ByVal Value As String)
        Me._ADROPSCORENAME = Value
    End Set
    End Property
    Private _ADROPSCORENAME As String

    ''' <summary>
    ''' 説明
    ''' </summary>
    Public Property ADROPSCOREREFERENCE() As String
    Get
        Return Me._ADROPSCOREREFERENCE
    End Get
    Set(ByVal Value As String)
        Me._ADROPSCOREREFERENCE = Value
    End Set
    End Property
    Private _ADROPSCOREREFERENCE As String

#End Region

#Region "イベント"


    ''' <summary>
    ''' Any exception from initialising or filling the grid ends up here, including those rethrown
    ''' by showListData, and is reported in a message box rather than propagated.
    ''' </summary>
    Private Sub frmGAFSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ''フォーム初期化
            Call formInit()
            'データの初期表示を行う

            Me.Show()
            ' Show and Refresh paint the filled grid before the Shown event runs.
            Me.Refresh()
        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The flag starts as True, so clicks that arrive while the form is still loading are ignored.
    ''' </summary>
    Private Sub frm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Me.spdMain.Focus()

            ''初期フォーカス設定
            Me.Activate()

        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' The flag is cleared in Finally so that the handlers become usable even if focusing
            ' the grid fails.
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        '多重処理抑止チェック
        If _eventCancelFlg = True Then
            ' Skips the click while another handler is running or the form has not yet been shown.
            Exit Sub
        End If
        Try
            '多重処理抑止フラグON
            _eventCancelFlg = True

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            '多重処理抑止フラグOFF
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        '多重処理抑止チェック
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            '多重処理抑止フラグON
            _eventCancelFlg = True

            ' When no row is active, setSeekCd shows its own message and returns False, and the
            ' form stays open.
            If setSeekCd() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If
        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            '多重処理抑止フラグOFF
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdMain_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdMain.CellDoubleClick
        '多重処理抑止チェック
        If _eventCancelFlg = True Then
            Exit Sub
        End If
        Try
            '多重処理抑止フラグON
            _eventCancelFlg = True
            '列ヘッダの戻り抑止
            If e.ColumnHeader Then
                ' A double-click on a column header is cancelled and closes nothing. The Finally
                ' block still clears the flag after this Exit Sub.
                e.Cancel = True
                Exit Sub
            End If

            If setSeekCd() Then
                e.Cancel = True
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If
        Catch ex As Exception
            Call ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            '多重処理抑止フラグOFF
            _eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Moves the highlight cell by cell: the cell being left gets its default back colour, and the
    ''' newly entered cell gets SpdSelectRowColor.
    ''' </summary>
    Private Sub spdMain_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdMain.LeaveCell
        spdMain.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        spdMain.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdSelectRowColor
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 入力項目の初期設定（フォーム初期化時とクリアボタン押下時の初期設定を統合）
    ''' </summary>
    Private Sub formInit()
        ''入力項目クリア
        ItemClear(Me.Controls)
        ''スプレッドの初期設定
        ListSheetInit(spdMain)
        ''一覧検索
        Call showListData()
    End Sub


    ''' <summary>
    ''' 一覧検索実行
    ''' </summary>
    Private Function showListData() As Boolean

        Dim setNumber As Integer = 0
        Try
            ' Clearing the rows first means a reload never leaves stale rows behind.
            Me.spdMain_Sheet1.RowCount = 0
            Me.spdMain.Refresh()
            ' DirectCast succeeds only if GetList returns exactly a List(Of MST_HaienADROPModel).
            ' Any other type throws here.
            Dim _list As List(Of MST_HaienADROPModel) = DirectCast(GlobalInfo.MST_HaienADROPList.GetList(), List(Of MST_HaienADROPModel))
            ' An empty master list leaves the sheet with zero rows and still counts as success.
            If _list.Count = 0 Then
                Return True
            End If
            Me.spdMain.SuspendLayout()
            ' Rows are allocated up front and setNumber walks them in list order. For example,
            ' three entries fill rows 0, 1 and 2.
            Me.spdMain_Sheet1.RowCount = _list.Count
            For Each row As MST_HaienADROPModel In _list
                With Me.spdMain_Sheet1
                    .Cells(setNumber, colIndex.ADROPSCORE).Value = row.ADROPSCORE        'スコア
                    .Cells(setNumber, colIndex.ADROPSCORENAME).Value = row.ADROPSCORENAME  '説明
                    .Cells(setNumber, colIndex.ADROPSCOREREFERENCE).Value = row.ADROPSCOREREFERENCE  '重症度
                    .Rows(setNumber).Height = 30.0F

                End With
                setNumber = setNumber + 1
            Next
            Me.spdMain.Focus()
            ' Highlights the starting active cell in the same colour that spdMain_LeaveCell
            ' applies, so the first selection looks the same as later ones.
            Me.spdMain.ActiveSheet.ActiveCell.BackColor = SpdSelectRowColor
            Return True
        Catch ex As Exception
            ' The exception is rethrown and reaches the Load handler through formInit.
            Throw
        Finally
            Me.spdMain.ResumeLayout(True)
        End Try
    End Function

    ''' <summary>
    ''' 選択データをメンバ変数に設定
    ''' </summary>
    Private Function setSeekCd() As Boolean
        ' Needs at least one row and an active row. The ActiveRowIndex >= 0 check covers a sheet
        ' with no active row.
        If Me.spdMain_Sheet1.RowCount > 0 AndAlso Me.spdMain_Sheet1.ActiveRowIndex >= 0 Then
            ' Each cell value is converted to String by CType. An empty cell gives Nothing.
            Me.ADROPSCORE = CType(Me.spdMain_Sheet1.Cells(Me.spdMain_Sheet1.ActiveRowIndex, colIndex.ADROPSCORE).Value(), String)
            Me.ADROPSCORENAME = CType(Me.spdMain_Sheet1.Cells(Me.spdMain_Sheet1.ActiveRowIndex, colIndex.ADROPSCORENAME).Value(), String)
            Me.ADROPSCOREREFERENCE = CType(Me.spdMain_Sheet1.Cells(Me.spdMain_Sheet1.ActiveRowIndex, colIndex.ADROPSCOREREFERENCE).Value(), String)
            Return True
        End If
        ' With no usable selection, the user is told to choose a row, and the False result keeps
        ' the dialog open.
        Call ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        Return False
    End Function

#End Region

End Class
