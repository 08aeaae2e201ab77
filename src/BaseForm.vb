''' <summary>
''' The base of every form: it sees keys before its controls (F10 on the main window) and clears
''' its input controls.
''' </summary>
Public Class BaseForm
    Inherits Form

    Public Sub New()
        Me.KeyPreview = True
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
