' Stand-in for FarPoint Spread printing, PDF and Excel export, and the sheet serializer.
Namespace Global.FarPoint.Win.Spread

    Partial Public Class FpSpread

        Public Sub PrintSheet(sheetIndex As Integer)
            Throw New NotSupportedException("PrintSheet")
        End Sub

        Public Function SaveExcel(fileName As String, headers As FarPoint.Win.Spread.Model.IncludeHeaders) As Boolean
            Throw New NotSupportedException("SaveExcel")
        End Function

    End Class

End Namespace

Namespace Global.FarPoint.Win

    Public NotInheritable Class Serializer
        Public Shared Function GetObjectXml(o As Object, name As String) As String
            Throw New NotSupportedException("GetObjectXml")
        End Function
        Public Shared Function SetObjectXml(o As Object, xml As String, name As String) As Boolean
            Throw New NotSupportedException("SetObjectXml")
        End Function
    End Class

End Namespace
