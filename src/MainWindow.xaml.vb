' Either measures the span from a start time to an end time, or shifts the start time by a delta,
' depending on which radio button is checked. Every property setter stores its value and then
' recomputes, so each edit refreshes the result text at once; the button recomputes on demand.
Imports System.ComponentModel
Imports System.Text
Imports System.Windows

Public Class MainWindow
    Implements INotifyPropertyChanged

    Dim ResultTimeSpan As TimeSpan = New TimeSpan(0)
    Dim ResultDateTime As DateTime = New DateTime()

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Property StartTime As DateTime
        Set(value As DateTime)
            _StartTime = value
            UpdateTimes()
        End Set
        Get
            Return _StartTime
        End Get
    End Property

    Public Property EndTime As DateTime
        Set(value As DateTime)
            _EndTime = value
            UpdateTimes()
        End Set
        Get
            Return _EndTime
        End Get
    End Property

    Public Property Delta As TimeSpan
        Set(value As TimeSpan)
            _Delta = value
            UpdateTimes()
        End Set
        Get
            Return _Delta
        End Get
    End Property

    Public Property MinusDelta As Boolean
        Set(value As Boolean)
            _MinusDelta = value
            UpdateTimes()
        End Set
        Get
            Return _MinusDelta
        End Get
    End Property

    Private Sub NotifyPropertyChanged(propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        rbendtime.IsChecked = True
    End Sub

    Private Sub UpdateTimes()
        ' IsChecked is a nullable Boolean, so a null or False value skips its branch; with neither
        ' button checked the result text stays unchanged.
        If rbendtime.IsChecked Then
            ResultTimeSpan = EndTime.Subtract(StartTime)
            Dim _s As New StringBuilder()
            ' An end before the start gives negative parts, e.g. one hour earlier shows "-1 ч 0 м
            ' 0 с".
            If ResultTimeSpan.Days <> 0 Then
                _s.Append(ResultTimeSpan.Days & " д ")
            End If
            _s.Append(String.Format("{0} ч {1} м {2} с", ResultTimeSpan.Hours, ResultTimeSpan.Minutes, ResultTimeSpan.Seconds))
            result.Text = _s.ToString()

        ElseIf rbdelta.IsChecked Then
            ' With start 10:00 and delta 1:30:00, this gives 08:30:00 when MinusDelta is set and
            ' 11:30:00 otherwise. A result outside the DateTime range throws.
            If MinusDelta Then
                ResultDateTime = StartTime.Subtract(Delta)
            Else
                ResultDateTime = StartTime.Add(Delta)
            End If
            result.Text = ResultDateTime.ToString("dd-MM-yyyy HH:mm:ss")
        End If

    End Sub

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        UpdateTimes()
    End Sub

    ''' <summary>
    ''' Both times are read from the clock separately when the window is constructed, so the initial
    ''' span is zero or a few ticks.
    ''' </summary>
    Private _StartTime As Date = Now
    Private _EndTime As Date = Now
    Private _Delta As TimeSpan = New TimeSpan(0)
    Private _MinusDelta As Boolean = False
End Class
