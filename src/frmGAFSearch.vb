' Lets the user pick one GAF master record from a three-column spread grid and hands the chosen
' row's values back through three public properties. On load the form clears its controls,
' initializes the sheet and fills one row per record from the global GAF list. Once the form is
' shown it focuses the grid and enables the button and double-click handlers. OK, or a
' double-click on a data cell, copies the active row into the properties, sets DialogResult to OK
' and disposes the form. Cancel sets DialogResult to Cancel instead.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

Public Class frmGAFSearch

#Region "定数"

    ''' <summary>
    ''' These indexes must match the literal column numbers 0, 1 and 2 that showListData writes to,
    ''' so both places have to change together.
    ''' </summary>
    Private Enum colIndex As Integer
        GAF = 0
        GAFSYOKEN
        GAFVALUE
    End Enum

#End Region

#Region "変数"

    ''' <summary>
    ''' Starts True so clicks that arrive before the Shown event are ignored. Each handler sets it
    ''' while it runs and clears it in Finally, so a second click during processing returns at once.
    ''' </summary>
    Private _eventCancelFlg As Boolean = True

#End Region

#Region "プロパティー"

    ''' <summary>
    ''' These are set only by setSeekCd, so they hold a row's values only after OK or a double-click
    ''' succeeded.
    ''' </summary>
    Public Property GAF As String
    Public Property GAFSYOKEN As String
    Public Property GAFVALUE As String

#End Region

    Private Sub frmGAFSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' 初期処理
            formInit()
            Show()
            Me.Refresh()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & ControlChars.NewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub frmGAFSearch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Me.spdGAF.Focus()
            Me.Activate()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & ControlChars.NewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' Cleared in Finally so the handlers become usable even if focusing the grid throws.
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        If Me._eventCancelFlg = True Then
            Return
        End If
        Try
            Me._eventCancelFlg = True
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Dispose()

        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & ControlChars.NewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Me._eventCancelFlg = True Then
            Return
        End If
        Try
            Me._eventCancelFlg = True
            If setSeekCd() Then
                DialogResult = System.Windows.Forms.DialogResult.OK
                Dispose()
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & ControlChars.NewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdGAF_CellDoubleClick(sender As System.Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdGAF.CellDoubleClick
        If Me._eventCancelFlg = True Then
            Return
        End If
        Try
            Me._eventCancelFlg = True
            ' A double-click on a column header is cancelled without picking a row.
            If e.ColumnHeader Then
                e.Cancel = True
                Return
            End If
            If setSeekCd() Then
                e.Cancel = True
                DialogResult = System.Windows.Forms.DialogResult.OK
                Dispose()
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & ControlChars.NewLine & ex.ToString, Me.Text & " " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            Me._eventCancelFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Moves the highlight as the active cell changes: the cell being left gets its default color
    ''' back and the new cell gets the selection color.
    ''' </summary>
    Private Sub spdGAF_LeaveCell(sender As System.Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdGAF.LeaveCell
        '編集完了時に背景色をもとに戻す
        spdGAF.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        spdGAF.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub

    Private Sub formInit()

        ' 標準コントロール クリア
        Me.ItemClear(Me.Controls)

        SpdUtility.ListSheetInit(Me.spdGAF)

        ' 一覧データ初期表示
        showListData()

    End Sub

    Private Function showListData() As Boolean
        Dim idx As Integer = 0

        Try
            ' 一覧クリア
            Me.spdGAF_Sheet1.RowCount = 0
            Me.spdGAF.Refresh()

            Dim MSTGAFList As List(Of MST_GAFModel) = GlobalInfo.MST_GAFList.GetList

            If MSTGAFList.Count = 0 Then
                Return True
            End If

            ' Layout stays suspended while rows are filled and is resumed in Finally even if a
            ' cell assignment throws.
            Me.spdGAF.SuspendLayout()

            ' 一覧表示
            Me.spdGAF_Sheet1.RowCount = MSTGAFList.Count

            For Each MSTGAF As MST_GAFModel In MSTGAFList

                '***実データをセット
                Me.spdGAF_Sheet1.Cells(idx, 0).Value = MSTGAF.GAF
                Me.spdGAF_Sheet1.Cells(idx, 1).Value = MSTGAF.GAFSYOKEN
                Me.spdGAF_Sheet1.Cells(idx, 2).Value = MSTGAF.GAFVALUE
                Me.spdGAF_Sheet1.Cells(idx, 1).Row.Height = 50.0

                idx = idx + 1
            Next

            Me.spdGAF.Focus()
            ' アクティブセルを選択色にする
            Me.spdGAF.ActiveSheet.ActiveCell.BackColor = SpdUtility.SpdSelectRowColor

            Return True

        Catch ex As Exception
            ' Rethrown so the error reaches the Load handler, which shows the message.
            Throw
        Finally
            spdGAF.ResumeLayout(True)
        End Try
    End Function

    Private Function setSeekCd() As Boolean
        ' A row is taken only if the sheet has rows and one is active. For example, with five rows
        ' and active row 2, the three cells of row 2 are copied into the properties.
        If Me.spdGAF_Sheet1.RowCount > 0 AndAlso Me.spdGAF_Sheet1.ActiveRowIndex >= 0 Then
            GAF = CStr(Me.spdGAF_Sheet1.Cells(Me.spdGAF_Sheet1.ActiveRowIndex, colIndex.GAF).Value)
            GAFSYOKEN = CStr(Me.spdGAF_Sheet1.Cells(Me.spdGAF_Sheet1.ActiveRowIndex, colIndex.GAFSYOKEN).Value)
            GAFVALUE = CStr(Me.spdGAF_Sheet1.Cells(Me.spdGAF_Sheet1.ActiveRowIndex, colIndex.GAFVALUE).Value)
        Else
            ' Returning False leaves DialogResult unchanged, so the form stays open and the user
            ' can choose again.
            MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
            Return False
        End If
        Return True
    End Function

End Class
