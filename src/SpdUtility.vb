Imports FarPoint.Win.Spread

''' <summary>
''' Settings shared by the program's grids.
''' </summary>
Public Module SpdUtility

    ''' <summary>The back colour of the selected row in the search lists.</summary>
    Public ReadOnly Property SpdSelectRowColor As Color
        Get
            Return Color.LightSkyBlue
        End Get
    End Property

    ''' <summary>A read-only search-result list with its first row active.</summary>
    Public Sub ListSheetInit(ByVal spd As FpSpread)
        With spd.ActiveSheet
            .DefaultStyle.Locked = True
            .Protect = True
            .ActiveRowIndex = 0
            .ActiveColumnIndex = 0
        End With
    End Sub

    ''' <summary>An entry grid: whole rows selected or single cells, editable or not, several rows selectable.</summary>
    Public Sub CellSheetInit(ByVal spd As FpSpread, ByVal rowMode As Boolean, ByVal editable As Boolean, ByVal multiSelect As Boolean)
        With spd.ActiveSheet
            If Not editable Then
                .OperationMode = OperationMode.ReadOnly
            ElseIf multiSelect Then
                .OperationMode = OperationMode.MultiSelect
            ElseIf rowMode Then
                .OperationMode = OperationMode.RowMode
            Else
                .OperationMode = OperationMode.Normal
            End If
            .ActiveRowIndex = 0
            .ActiveColumnIndex = 0
        End With
    End Sub

End Module
