' Converts a TimeSpan to its standard text for display and reads edited text back. The text is
' read either in that same standard form or as plain hours:minutes:seconds.
Imports System.Globalization

Namespace Converters
    Public Class SimpleTimeSpanConverter
        Implements System.Windows.Data.IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Dim result As String = String.Empty
            If Not value Is Nothing Then
                ' A non-null value that is not a TimeSpan makes this cast throw
                ' InvalidCastException.
                Dim ts As TimeSpan = CType(value, TimeSpan)
                result = ts.ToString()
            End If
            Return result
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' Null text yields a zero-length TimeSpan.
            Dim result As TimeSpan = New TimeSpan(0)
            If Not value Is Nothing Then
                ' Text with a day part or a fraction of a second, as Convert shows it, is read
                ' back in that same [-][d.]hh:mm:ss[.fffffff] form.
                If value.ToString().Contains(".") Then
                    Return TimeSpan.ParseExact(value.ToString(), "c", CultureInfo.InvariantCulture)
                End If
                ' Without a dot, the text must hold at least three colon-separated whole numbers,
                ' and extra fields are ignored; e.g. "25:00:00" gives one day and one hour, while
                ' "1:30" throws IndexOutOfRangeException.
                Dim timefields() As String = value.ToString().Split(CChar(":"))
                Dim h As Integer = CInt(timefields(0))
                Dim m As Integer = CInt(timefields(1))
                Dim s As Integer = CInt(timefields(2))
                result = New TimeSpan(h, m, s)
            End If
            Return result
        End Function

    End Class
End Namespace
