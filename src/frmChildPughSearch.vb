''' <summary>
''' A dialog that lets the user pick a score band for each of five criteria from combo boxes filled
''' from a master list, shows the running sum of the chosen scores, and returns that sum through the
''' SCORE property when OK is accepted. Load binds the combos and computes the first total, each
''' selection change recomputes it, and OK stores the total and closes only when it is at least 5. A
''' shared flag starts True, so the handlers do nothing until the form has been shown, and each
''' handler sets the flag while it runs so the others cannot re-enter.
''' </summary>
Public Class frmChildPughSearch

#Region "enum"
    Private Enum colIndex As Integer
        SCORE = 0
    End Enum
#End Region


#Region "メンバ変数 "

    ''' <summary>エベントキャンセルフラグ</summary>
    Private _eventCancelFlg As Boolean = True
#End Region

    ''' <summary>
    ''' Holds the accepted total as text; it is set only by setSeekCd, so it is meaningful only
    ''' after the dialog closes with DialogResult.OK.
    ''' </summary>
    Public Property SCORE() As String

#Region "イベント"
    ''' <summary>
    ''' The flag is still True here, so the SelectedIndexChanged events raised while the combos are
    ''' bound do not reach the recalculation handler; formInit computes the total itself.
    ''' </summary>
    Private Sub frmChildPughSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            '初期表示
            Call formInit()
            Me.Show()
            Me.Refresh()
        Catch ex As Exception
            Call MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the flag in Finally enables the handlers after the first display, even if Activate
    ''' throws.
    ''' </summary>
    Private Sub frmChildPughSearch_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Try
            Activate()
        Catch ex As Exception
            Call MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'イベントキャンセルフラグをFalseに変更する。
            Me._eventCancelFlg = False
        End Try
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Ignores the click during load or while another handler holds the flag.
        If Me._eventCancelFlg Then
            Return
        End If

        Try
            'キャンセルフラグの設定
            Me._eventCancelFlg = True

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Dispose()

        Catch ex As Exception
            Call MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'キャンセルフラグの解除
            Me._eventCancelFlg = False
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Me._eventCancelFlg Then
            Return
        End If

        Try
            'キャンセルフラグの設定
            Me._eventCancelFlg = True

            ' When the total is below 5, setSeekCd shows a message and returns False, so the
            ' dialog stays open and DialogResult is not set.
            If Me.setSeekCd Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Dispose()
            End If

        Catch ex As Exception
            Call MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'キャンセルフラグの解除
            Me._eventCancelFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves all five combos, and each of them triggers a full recomputation of the
    ''' total.
    ''' </summary>
    Private Sub txtChildPugh_Changed(sender As System.Object, e As System.EventArgs) Handles cmbBil.SelectedIndexChanged, cmbAlb.SelectedIndexChanged,
    cmbFukusui.SelectedIndexChanged, cmbNosyo.SelectedIndexChanged, cmbPt.SelectedIndexChanged
        If Me._eventCancelFlg Then
            Return
        End If

        Try
            'キャンセルフラグの設定
            Me._eventCancelFlg = True

            Me.settxtChildPugh()
        Catch ex As Exception
            Call MsgUtility.ShowErrMessage(Me, "予期せぬエラーが発生しました" & vbCrLf & ex.ToString, Me.Text & " " & System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            'キャンセルフラグの解除
            Me._eventCancelFlg = False
        End Try
    End Sub


#End Region


    Private Sub formInit()


        '各コントロールの初期設定
        Call Me.ItemClear(Me.Controls)
        ' The combos must be bound before settxtChildPugh reads their SelectedValue, so this order
        ' matters.
        Me.setcmbbox()
        Me.settxtChildPugh()

    End Sub

    ''' <summary>
    ''' Child-Pughマスタよりコンボボックスリストデータ取得メソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setcmbbox() As Boolean
        Dim i As Integer = 0
        Dim Result As System.Collections.Generic.List(Of DPCSearchNet.MST_ChildPughModel)
        Dim blist As System.Collections.ArrayList
        Dim alist As System.Collections.ArrayList
        Dim flist As System.Collections.ArrayList
        Dim nlist As System.Collections.ArrayList
        Dim plist As System.Collections.ArrayList
        Try
            Result = GlobalInfo.MST_CHILDPUGHList.GetList
            ' With an empty master list the combos stay unbound and the total shown is 0.
            If Result.Count = 0 Then
                Return True
            End If

            blist = New System.Collections.ArrayList
            alist = New System.Collections.ArrayList
            flist = New System.Collections.ArrayList
            nlist = New System.Collections.ArrayList
            plist = New System.Collections.ArrayList
            ' Records are grouped by CHILDPUGHNAME into five lists, and any other name is ignored.
            ' Each item's value is CHILDPUGHSCORE and its text is the score and detail joined by a
            ' full-width colon, so score 2 with detail X shows "2：X".
            For Each rec In Result
                If rec.CHILDPUGHNAME = "BIL" Then
                    blist.Add(New MST_ChildPughListModel(rec.CHILDPUGHSCORE, rec.CHILDPUGHSCORE & "：" & rec.CHILDPUGHSYOSAI))
                ElseIf rec.CHILDPUGHNAME = "ALB" Then
                    alist.Add(New MST_ChildPughListModel(rec.CHILDPUGHSCORE, rec.CHILDPUGHSCORE & "：" & rec.CHILDPUGHSYOSAI))
                ElseIf rec.CHILDPUGHNAME = "FUKUSUI" Then
                    flist.Add(New MST_ChildPughListModel(rec.CHILDPUGHSCORE, rec.CHILDPUGHSCORE & "：" & rec.CHILDPUGHSYOSAI))
                ElseIf rec.CHILDPUGHNAME = "NOSYO" Then
                    nlist.Add(New MST_ChildPughListModel(rec.CHILDPUGHSCORE, rec.CHILDPUGHSCORE & "：" & rec.CHILDPUGHSYOSAI))
                ElseIf rec.CHILDPUGHNAME = "PT" Then
                    plist.Add(New MST_ChildPughListModel(rec.CHILDPUGHSCORE, rec.CHILDPUGHSCORE & "：" & rec.CHILDPUGHSYOSAI))
                End If
            Next
            ' DisplayMember and ValueMember are looked up by name, so "ListName" and "Score" must
            ' match properties of MST_ChildPughListModel.
            Me.cmbBil.DataSource = blist
            Me.cmbBil.DisplayMember = "ListName"
            Me.cmbBil.ValueMember = "Score"

            Me.cmbAlb.DataSource = alist
            Me.cmbAlb.DisplayMember = "ListName"
            Me.cmbAlb.ValueMember = "Score"

            Me.cmbFukusui.DataSource = flist
            Me.cmbFukusui.DisplayMember = "ListName"
            Me.cmbFukusui.ValueMember = "Score"

            Me.cmbNosyo.DataSource = nlist
            Me.cmbNosyo.DisplayMember = "ListName"
            Me.cmbNosyo.ValueMember = "Score"

            Me.cmbPt.DataSource = plist
            Me.cmbPt.DisplayMember = "ListName"
            Me.cmbPt.ValueMember = "Score"

            Return True

        Catch ex As Exception
            ' Rethrows so that the calling event handler's catch reports the error.
            Throw
        End Try

    End Function


    Private Sub settxtChildPugh()

        Dim bScore As Integer
        Dim aScore As Integer
        Dim fScore As Integer
        Dim nScore As Integer
        Dim pScore As Integer

        Dim txtScore As Integer = 0

        ' Appending "" turns a Nothing SelectedValue into an empty string, which Val reads as 0.
        ' For example, selections scored 1, 2, 1, 3 and 1 give a total of 8.
        bScore = Val(cmbBil.SelectedValue & "")
        aScore = Val(cmbAlb.SelectedValue & "")
        fScore = Val(cmbFukusui.SelectedValue & "")
        nScore = Val(cmbNosyo.SelectedValue & "")
        pScore = Val(cmbPt.SelectedValue & "")

        txtScore = bScore + aScore + fScore + nScore + pScore

        ' The integer sum is implicitly converted to text for display.
        txtChildPugh.Text = txtScore
    End Sub


    ''' <summary>
    ''' 選択した検索条件システムコードの保持
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setSeekCd() As Boolean
        ' The text is compared numerically through implicit conversion. A total below 5, such as 0
        ' when nothing is bound, is rejected.
        If txtChildPugh.Text >= 5 Then
            Me.SCORE = txtChildPugh.Text
            Return True
        Else
            Call MsgUtility.ShowErrMessage(Me, "コンボボックスを選択してください", "未選択")
            Return False
        End If
    End Function

End Class
