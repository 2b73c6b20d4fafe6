Imports System.Globalization

Namespace Converters
    Public Class TimeConverter
        Implements System.Windows.Data.IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

            Dim d As DateTime
            ' The value goes through its current-culture text and is parsed again. If that text
            ' cannot be parsed, the box shows empty.
            If DateTime.TryParse(value.ToString(), d) Then
                Return d.ToString("dd-MM-yyyy HH:mm:ss")
            End If
            Return ""
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack

            ' Text in the shown dd-MM-yyyy HH:mm:ss form is read as such; other typed text is read
            ' with the current culture. Text that cannot be parsed throws FormatException.
            Dim d As DateTime
            If DateTime.TryParseExact(value.ToString(), "dd-MM-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                Return d
            End If
            Return DateTime.Parse(value.ToString())

        End Function
    End Class

End Namespace
