' Lets the user choose how to proceed for one RKVID and year, then reports the choice through
' Status once the form closes. The constructor preselects a radio button from the
' Dblayer.GetBrandschutzbuecher rows, and the caller reads Status after the dialog ends.
Imports TORTERIO.XMLStructure
Public Class FBSBAnlegen

    ''' <summary>
    ''' Set only by the two button handlers, so it is meant to be read after Close.
    ''' </summary>
    Public Property Status As EnumStatus

    Dim m_ds As TORTERIODataSource
    Dim m_LetztesJahr As String = ""
    Dim m_RKVID As String = ""

    Sub New(ds As TORTERIODataSource, RKVID As String, LetztesJahr As String)
        Try
            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()
            m_ds = ds
            m_LetztesJahr = LetztesJahr
            m_RKVID = RKVID
            ' No rows for that ID and year preselects creating a new entry, and one or more rows
            ' preselects copying.
            If Dblayer.GetBrandschutzbuecher(m_ds, m_RKVID, LetztesJahr).Rows.Count = 0 Then
                radBSBNeu.Checked = True
            Else
                radBSBCopy.Checked = True
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FBSBAnlegen), "Fehler " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdWeiter_Click(sender As Object, e As EventArgs) Handles cmdWeiter.Click
        Try

            If radBSBNeu.Checked = True Then

                Status = EnumStatus.Neu
            ElseIf radBSBCopy.Checked = True Then

                Status = EnumStatus.Copy
            ElseIf radWeiter.Checked = True Then
                Status = EnumStatus.Weiter
            End If
            Me.Close()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FBSBAnlegen), "Fehler beim Ausführen " & vbCrLf & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try
            ' Closing gives the same result as choosing Weiter.
            Status = EnumStatus.Weiter 'Weiterlassen ohne Aktion Letztes Jahr
            Me.Close()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FBSBAnlegen), "Fehler beim Ausführen " & vbCrLf & ex.Message, ex)
        End Try
    End Sub
End Class
