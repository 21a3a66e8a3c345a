' Compile-only stand-ins for the host's WPF controls (the date box and the error provider of ucEdit). WPF does not
' run under Mono: ucEdit compiles against these and its jobs are followed through the code.
Namespace TORTERIO.BLL

    ''' <summary>The host's date box: last check, next check, reminder, interval and unit of one date of an entry.</summary>
    Public Class ucDateBox
        Inherits System.Windows.Controls.UserControl

        Public Event DokumenteClicked As System.Windows.RoutedEventHandler

        Public Property IdNum As Integer
        Public Property IdText As String
        Public Property Bereich As String
        Public Property LastCheck As DateTime?
        Public Property NextCheck As DateTime?
        Public Property DateRemind As DateTime?
        Public Property Intervall As String
        Public Property InterUnit As String
        Public Property ValueChangedAktivieren As Boolean
    End Class

End Namespace

Namespace TORTERIO.Wpf.Common

    ''' <summary>The host's WPF error provider: Validate is True when no bound control reports an error.</summary>
    Public Class ErrorProvider
        Inherits System.Windows.Controls.Decorator

        Public Function Validate() As Boolean
            Return Not System.Windows.Controls.Validation.GetHasError(Me)
        End Function
    End Class

End Namespace
