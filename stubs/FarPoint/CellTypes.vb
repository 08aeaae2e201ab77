' Stand-in for the FarPoint Spread cell types, event arguments, print settings and designer-only
' appearance objects that DPCSearchNet uses. The commercial control is not to be had here.
Namespace Global.FarPoint.Win.Spread.CellType

    Public MustInherit Class CellTypeBase
    End Class

    Public MustInherit Class EditorCellType
        Inherits CellTypeBase
    End Class

    Public Class TextCellType
        Inherits CellTypeBase
        Public Property [ReadOnly] As Boolean
        Public Property [Static] As Boolean
        Public Property WordWrap As Boolean
        Public Property Multiline As Boolean
        Public Property MaxLength As Integer = 255
    End Class

    ''' <summary>
    ''' This stub's check box type carries no settings, unlike the library's CheckBoxCellType, which
    ''' has options such as a caption and a three-state mode.
    ''' </summary>
    Public Class CheckBoxCellType
        Inherits CellTypeBase
    End Class

    Public Class ButtonCellType
        Inherits CellTypeBase
        Public Property Text As String
        Public Property Picture As System.Drawing.Image
        Public Property ButtonColor2 As System.Drawing.Color
    End Class

    ''' <summary>Mask characters: U a letter made upper case, W a letter or digit (letters upper case), X any.</summary>
    Public Class MaskCellType
        Inherits CellTypeBase
        Public Property Mask As String = String.Empty
        Public Property MaskChar As Char = " "c
        Public Property StringTrim As System.Drawing.StringTrimming

        Friend Function Apply(typed As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each ch In typed
                If sb.Length >= Mask.Length Then Exit For
                Select Case Mask(sb.Length)
                    Case "U"c
                        If Not Char.IsLetter(ch) Then Continue For
                        sb.Append(Char.ToUpperInvariant(ch))
                    Case "W"c
                        If Not Char.IsLetterOrDigit(ch) Then Continue For
                        sb.Append(Char.ToUpperInvariant(ch))
                    Case Else
                        sb.Append(ch)
                End Select
            Next
            Return sb.ToString().TrimEnd(MaskChar)
        End Function
    End Class

    Public Class NumberCellType
        Inherits CellTypeBase
        Public Property DecimalPlaces As Integer
        Public Property FixedPoint As Boolean
        Public Property MaximumValue As Double = 9999999999
        Public Property MinimumValue As Double = -9999999999
        Public Property Separator As String = ","
        Public Property ShowSeparator As Boolean
    End Class

    Public Class ComboBoxCellType
        Inherits CellTypeBase
        Public Property Items As String() = New String() {}
        Public Property ItemData As String()
        Public Property EditorValue As EditorValue
        Public Property ButtonAlign As FarPoint.Win.ButtonAlign
    End Class

    Public Enum EditorValue
        Index
        [String]
        ItemData
    End Enum

End Namespace

Namespace Global.FarPoint.Win.Spread

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, column As Integer, columnHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader
        End Sub
    End Class

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, column As Integer, newRow As Integer, newColumn As Integer)
            Me.Row = row : Me.Column = column : Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class ChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class PrintMessageBoxEventArgs
        Inherits EventArgs
        Public ReadOnly Property BeginPrinting As Boolean
        Public Sub New(beginPrinting As Boolean)
            Me.BeginPrinting = beginPrinting
        End Sub
    End Class

    Public Enum ScrollBarPolicy
        AsNeeded
        Never
        Always
    End Enum

    Public Enum SplitBoxPolicy
        AsNeeded
        Never
        Always
    End Enum

    Public Enum VerticalPosition
        Top
        Center
        Bottom
        Nearest
    End Enum

    Public Enum HorizontalPosition
        Left
        Center
        Right
        Nearest
    End Enum

    Public Enum ClipboardOptions
        AllHeaders
        NoHeaders
    End Enum

    Public Enum PrintOrientation
        Auto
        Portrait
        Landscape
    End Enum

    Public Enum PrintHeader
        [Inherit]
        Show
        Hide
    End Enum

    Public Enum ResetOption
        None
        Current
        All
    End Enum

    Public Class PrintMargin
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
        Public Property Header As Integer
        Public Property Footer As Integer
    End Class

    Public Class PrintInfo
        Public Property Header As String = String.Empty
        Public Property Footer As String = String.Empty
        Public Property Margin As New PrintMargin
        Public Property Orientation As PrintOrientation
        Public Property PaperSize As System.Drawing.Printing.PaperSize
        Public Property ZoomFactor As Single = 1
        Public Property ShowPrintDialog As Boolean
        Public Property Preview As Boolean
        Public Property ShowColor As Boolean = True
        Public Property ShowBorder As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowColumnHeader As PrintHeader
        Public Property ShowRowHeader As PrintHeader
        Public Property UseSmartPrint As Boolean
        Public Property SmartPrintRules As New SmartPrintRulesCollection
        Public Property SmartPrintPagesWide As Integer = 1
        Public Property SmartPrintPagesTall As Integer = 1
        Public Property PrintToPdf As Boolean
        Public Property PdfFileName As String
    End Class

    Public MustInherit Class SmartPrintRule
        Public ReadOnly Property ResetOption As ResetOption
        Protected Sub New(r As ResetOption)
            ResetOption = r
        End Sub
    End Class

    Public Class SmartPrintRulesCollection
        Inherits System.Collections.ObjectModel.Collection(Of SmartPrintRule)
    End Class

    Public Class BestFitColumnRule
        Inherits SmartPrintRule
        Public Sub New(r As ResetOption)
            MyBase.New(r)
        End Sub
    End Class

    Public Class LandscapeRule
        Inherits SmartPrintRule
        Public Sub New(r As ResetOption)
            MyBase.New(r)
        End Sub
    End Class

    Public Class ScaleRule
        Inherits SmartPrintRule
        Public ReadOnly Property StartFactor As Single
        Public ReadOnly Property EndFactor As Single
        Public ReadOnly Property Interval As Single
        Public Sub New(r As ResetOption, startFactor As Single, endFactor As Single, interval As Single)
            MyBase.New(r)
            Me.StartFactor = startFactor : Me.EndFactor = endFactor : Me.Interval = interval
        End Sub
    End Class

    ' Appearance objects that only the designer sets.
    Public Class SpreadSkin
    End Class

    Public NotInheritable Class DefaultSpreadSkins
        Public Shared ReadOnly Property Classic As New SpreadSkin
    End Class

    Public Class DefaultScrollBarRenderer
    End Class

    Public Class FpScrollBarButtonCollection
        Public ReadOnly Property Buttons As String
        Public Sub New(buttons As String)
            Me.Buttons = buttons
        End Sub
    End Class

    Public Class SpreadScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String
        Public Property Renderer As DefaultScrollBarRenderer
        Public Property TabIndex As Integer
    End Class

    Public Interface IFocusIndicatorRenderer
    End Interface

    Public Class DefaultFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer
    End Class

End Namespace
