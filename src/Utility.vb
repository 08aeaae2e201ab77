Namespace Global.Common

    ''' <summary>
    ''' Rounding, yyyyMMdd dates and Shift-JIS byte lengths.
    ''' </summary>
    Public Class Utility

        ''' <summary>Rounds half away from zero (2.5 to 3), to the given decimal places.</summary>
        Public Shared Function Round(ByVal value As Decimal, Optional ByVal digits As Integer = 0) As Decimal
            Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>A yyyyMMdd text in the given format; any other text comes back as it is.</summary>
        Public Shared Function FormatDateString(ByVal value As String, ByVal format As String) As String
            Dim d As DateTime
            If DateTime.TryParseExact(value, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                Return d.ToString(format, Globalization.CultureInfo.InvariantCulture)
            End If
            Return value
        End Function

        ''' <summary>True for a real date written yyyyMMdd.</summary>
        Public Shared Function IsDate(ByVal value As String) As Boolean
            Dim d As DateTime
            Return DateTime.TryParseExact(value, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d)
        End Function

        Private Shared ReadOnly Property ShiftJis As Text.Encoding
            Get
                Return Text.Encoding.GetEncoding(932)
            End Get
        End Property

        ''' <summary>The length in Shift-JIS bytes.</summary>
        Public Shared Function LenB(ByVal value As String) As Integer
            Return ShiftJis.GetByteCount(If(value, String.Empty))
        End Function

        ''' <summary>Mid counted in Shift-JIS bytes (start from 1).</summary>
        Public Shared Function MidB(ByVal value As String, ByVal start As Integer, ByVal length As Integer) As String
            Dim bytes = ShiftJis.GetBytes(If(value, String.Empty))
            If start > bytes.Length Then Return String.Empty
            Return ShiftJis.GetString(bytes, start - 1, Math.Min(length, bytes.Length - start + 1))
        End Function

    End Class

End Namespace
