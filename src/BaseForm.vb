''' <summary>
''' The base of every form: it sees keys before its controls (F10 on the main window) and clears
''' its input controls.
''' </summary>
Public Class BaseForm
    Inherits Form

    Public Sub New()
        Me.KeyPreview = True
    End Sub

    Private _loaded As Boolean = False
    Private _shownPending As Boolean = False

    ''' <summary>
    ''' Shown is queued behind Load, as Windows Forms does on Windows: Mono raises it at once,
    ''' before a dialog's own message loop runs, or before Load has run.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        _loaded = True
        If _shownPending Then
            BeginInvoke(New MethodInvoker(AddressOf RaiseShown))
        End If
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        _shownPending = True
        If _loaded Then
            BeginInvoke(New MethodInvoker(AddressOf RaiseShown))
        End If
    End Sub

    Private Sub RaiseShown()
        If IsDisposed Then
            Return
        End If
        MyBase.OnShown(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Empties every text box and unticks every check box under the given controls, except the
    ''' excluded ones and what lies under them.
    ''' </summary>
    Protected Sub ItemClear(ByVal controls As Control.ControlCollection, Optional ByVal exclude As Control() = Nothing)
        For Each ctl As Control In controls
            If exclude IsNot Nothing AndAlso Array.IndexOf(exclude, ctl) >= 0 Then
                Continue For
            End If
            If TypeOf ctl Is TextBoxBase Then
                ctl.Text = String.Empty
            ElseIf TypeOf ctl Is CheckBox Then
                DirectCast(ctl, CheckBox).Checked = False
            End If
            ItemClear(ctl.Controls, exclude)
        Next
    End Sub
End Class
