' Shows a TimeSpan as Cyrillic-labelled days, hours, minutes and seconds. It reads back text typed
' as hours:minutes:seconds.
Imports System.Globalization

Namespace Converters
    <System.Windows.Data.ValueConversion(GetType(TimeSpan), GetType(String))>
    Public Class TimeSpanConverter
        Implements System.Windows.Data.IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Dim result As String = String.Empty
            If Not value Is Nothing Then
                Dim ts As TimeSpan = CType(value, TimeSpan)
                ' Days appear only when nonzero and are placed first through format index 3;
                ' fractions of a second are dropped, e.g. 1.02:03:04.5 shows "1 д. 2 час 3 мин 4
                ' сек".
                If ts.Days <> 0 Then
                    result = String.Format("{3} д. {0} час {1} мин {2} сек", ts.Hours, ts.Minutes, ts.Seconds, ts.Days)
                Else
                    result = String.Format("{0} час {1} мин {2} сек", ts.Hours, ts.Minutes, ts.Seconds)
                End If
            End If
            Return result
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Dim result As TimeSpan = New TimeSpan(0)
            If Not value Is Nothing Then
                ' Expects at least three colon-separated integers; e.g. "2:15:00" becomes 2 h 15
                ' min, a missing field throws, and fields after the third are ignored.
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
