''' <summary>
''' The program's version and the numeric text-box key filter.
''' </summary>
Public Module Utilitys

    Private _nonNumberEntered As Boolean = False

    ''' <summary>The program's version, as the title bar and the PDF footer show it.</summary>
    Public Function AppVersion() As String
        Return My.Application.Info.Version.ToString(3)
    End Function

    ''' <summary>
    ''' Judges a key pressed in a numeric text box: digits and editing keys pass, and with
    ''' allowDecimal one decimal point. The next KeyPress reads the verdict.
    ''' </summary>
    Public Sub setIsTextNumeric_KeyDown(ByVal e As KeyEventArgs, ByVal allowDecimal As Boolean)
        Dim key As Keys = e.KeyCode
        Dim digit As Boolean = (key >= Keys.D0 AndAlso key <= Keys.D9 AndAlso Not e.Shift) OrElse (key >= Keys.NumPad0 AndAlso key <= Keys.NumPad9)
        Dim editing As Boolean = key = Keys.Back OrElse key = Keys.Delete OrElse key = Keys.Tab OrElse key = Keys.Enter OrElse
            key = Keys.Left OrElse key = Keys.Right OrElse key = Keys.Home OrElse key = Keys.End OrElse e.Control
        Dim point As Boolean = False
        If allowDecimal AndAlso (key = Keys.OemPeriod OrElse key = Keys.Decimal) Then
            Dim box As TextBoxBase = TryCast(If(Form.ActiveForm Is Nothing, Nothing, Form.ActiveForm.ActiveControl), TextBoxBase)
            point = box Is Nothing OrElse Not box.Text.Contains(".")
        End If
        _nonNumberEntered = Not (digit OrElse editing OrElse point)
    End Sub

    ''' <summary>True when the last KeyDown was not a key the numeric box takes.</summary>
    Public Function getIsTextNumeric_KeyPress() As Boolean
        Return _nonNumberEntered
    End Function

    ''' <summary>
    ''' Compacts an MDB as Jet does: through the work file, which then takes the source's place.
    ''' </summary>
    Public Sub MdbCompact(ByVal sourcePath As String, ByVal workPath As String, ByVal connectionPrefix As String)
        If IO.File.Exists(workPath) Then
            IO.File.Delete(workPath)
        End If
        Dim jro As Object = CreateObject("JRO.JetEngine")
        jro.CompactDatabase(connectionPrefix & sourcePath, connectionPrefix & workPath)
        IO.File.Delete(sourcePath)
        IO.File.Move(workPath, sourcePath)
    End Sub

End Module
