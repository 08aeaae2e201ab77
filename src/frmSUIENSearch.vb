Imports System.Reflection

''' <summary>
''' 膵炎の重症度を選ぶダイアログ。予後因子 (A) と造影CT Grade (B) を一つずつ選び、OK で
''' SUIENA と SUIENB に返す。
''' </summary>
Public Class frmSUIENSearch

#Region "enum"
    Private Enum colIndex As Integer
        SUIEN = 0
        SUIENNAME = 1
    End Enum
#End Region

    ''' <summary>エベントキャンセルフラグ</summary>
    Private _eventCancelFlg As Boolean = True

    ''' <summary>
    ''' SUIENA and SUIENB are set only when OK succeeds, each to the SUIEN code in column 0 of the
    ''' active row of its list; on Cancel or an error they keep whatever value they had before.
    ''' </summary>
    Public Property SUIENA As String
    Public Property SUIENB As String

#Region "イベント"
    Private Sub frmSUIENSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If loading the lists throws, the error is shown in a message and the form still
            ' opens.
            Call formInit()
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frmSUIENSearch_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The flag starts True, so OK and Cancel clicks that arrive before the form is first shown
        ' are ignored.
        _eventCancelFlg = False
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Me.DialogResult = DialogResult.Cancel
        Me.Dispose()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If _eventCancelFlg Then
            Exit Sub
        End If
        Try
            ' The flag stays raised while OK is being handled, so a second click (for example
            ' while the "no selection" message is open) is ignored; Finally lowers it again on
            ' every path.
            _eventCancelFlg = True
            ' When setSeekCd returns False it has already shown its message, and the dialog stays
            ' open for another choice.
            If setSeekCd() Then
                Me.DialogResult = DialogResult.OK
                Me.Dispose()
            End If
        Catch ex As Exception
            MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & Space(1) & MethodBase.GetCurrentMethod().Name)
        Finally
            _eventCancelFlg = False
        End Try
    End Sub

    Private Sub spdSuien_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spdSuienA.LeaveCell, spdSuienB.LeaveCell
        Dim spd As FarPoint.Win.Spread.FpSpread = DirectCast(sender, FarPoint.Win.Spread.FpSpread)
        ' Only the cell being entered keeps the highlight colour, so each list shows one
        ' highlighted cell at a time.
        spd.ActiveSheet.Cells(e.Row, e.Column).ResetBackColor()
        spd.ActiveSheet.Cells(e.NewRow, e.NewColumn).BackColor = SpdUtility.SpdSelectRowColor
    End Sub
#End Region

#Region "初期処理"
    Private Sub formInit()
        Me.ItemClear(Me.Controls)
        showListData(spdSuienA, "A")
        showListData(spdSuienB, "B")
    End Sub

    ''' <summary>
    ''' 区分 (A / B) の一覧を表示する
    ''' </summary>
    Private Sub showListData(ByVal spd As FarPoint.Win.Spread.FpSpread, ByVal kbn As String)
        SpdUtility.ListSheetInit(spd)
        ' Only master rows whose SUIENKBN equals kbn are listed ("A" or "B"), in the order GetList
        ' returns them.
        Dim list = GlobalInfo.MST_SUIENList.GetList().Where(Function(m) m.SUIENKBN = kbn).ToList()
        With spd.ActiveSheet
            .RowCount = list.Count
            For i As Integer = 0 To list.Count - 1
                .Cells(i, colIndex.SUIEN).Value = list(i).SUIEN
                .Cells(i, colIndex.SUIENNAME).Value = list(i).SUIENNAME
            Next
            ' LeaveCell fires only when the active cell moves, so the starting active cell is
            ' highlighted here by hand; an empty list gets no highlight.
            If list.Count > 0 Then
                .ActiveCell.BackColor = SpdUtility.SpdSelectRowColor
            End If
        End With
    End Sub

    Private Function setSeekCd() As Boolean
        With spdSuienA_Sheet1
            ' Both lists need at least one row and an active row; if either check fails, nothing
            ' is stored and False is returned after the message.
            If .RowCount > 0 AndAlso .ActiveRowIndex >= 0 AndAlso spdSuienB_Sheet1.RowCount > 0 AndAlso spdSuienB_Sheet1.ActiveRowIndex >= 0 Then
                SUIENA = CStr(.Cells(.ActiveRowIndex, colIndex.SUIEN).Value)
                SUIENB = CStr(spdSuienB_Sheet1.Cells(spdSuienB_Sheet1.ActiveRowIndex, colIndex.SUIEN).Value)
                Return True
            End If
        End With
        MsgUtility.ShowErrMessage(Me, "一覧の行を選択してください", "データ未選択")
        Return False
    End Function
#End Region

End Class
