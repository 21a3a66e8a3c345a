' Stand-ins for the host's services: settings (PropertyService), session values (SessionService) and the log (LogHandler).
Namespace TORTERIO

    ''' <summary>The host's settings: values set by the start (or a test); a key never set gives the caller's default.</summary>
    Public Class PropertyService
        Private Shared ReadOnly m_Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Shared Function [Get](Of T)(key As String, defaultValue As T) As T
            Dim value As Object = Nothing
            If m_Values.TryGetValue(key, value) AndAlso value IsNot Nothing Then
                Return CType(Convert.ChangeType(value, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
            End If
            Return defaultValue
        End Function

        Public Shared Sub [Set](key As String, value As Object)
            m_Values(key) = value
        End Sub
    End Class

    Public Class SessionValueChangedEventArgs
        Inherits EventArgs
        Public Sub New(key As String, oldValue As Object, newValue As Object)
            Me.Key = key
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
        Public ReadOnly Property Key As String
        Public ReadOnly Property OldValue As Object
        Public ReadOnly Property NewValue As Object
    End Class

    ''' <summary>Values shared by the plug-ins of one session; setting one raises SessionValueChanged.</summary>
    Public Class SessionService
        Private Shared ReadOnly m_Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Shared Event SessionValueChanged As EventHandler(Of SessionValueChangedEventArgs)

        Public Shared Function [Get](key As String, Optional defaultValue As Object = Nothing) As Object
            Dim value As Object = Nothing
            If m_Values.TryGetValue(key, value) Then Return value
            Return defaultValue
        End Function

        ''' <summary>Sets a value on behalf of a plug-in (source) and tells every listener.</summary>
        Public Shared Sub [Set](source As String, key As String, value As Object)
            Dim old As Object = [Get](key)
            m_Values(key) = value
            RaiseEvent SessionValueChanged(source, New SessionValueChangedEventArgs(key, old, value))
        End Sub
    End Class

    ''' <summary>The host's log: ShowError tells the user, LogError and LogInfo write to the log file.</summary>
    Public Class LogHandler
        Public Shared Property LogFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "Brandschutz.log")

        Public Shared Sub ShowError(source As Type, message As String, Optional ex As Exception = Nothing)
            LogError(source, message, ex)
            MessageBox.Show(message & If(ex Is Nothing, "", Environment.NewLine & ex.Message), "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Shared Sub LogError(source As Type, message As String, Optional ex As Exception = Nothing)
            Write("ERROR", source, message & If(ex Is Nothing, "", " " & ex.ToString()))
        End Sub

        Public Shared Sub LogInfo(source As Type, message As String)
            Write("INFO", source, message)
        End Sub

        Private Shared Sub Write(level As String, source As Type, text As String)
            IO.File.AppendAllText(LogFile, String.Format("{0:s} {1} {2}: {3}{4}", Now, level, If(source Is Nothing, "", source.FullName), text, Environment.NewLine))
        End Sub
    End Class

End Namespace
