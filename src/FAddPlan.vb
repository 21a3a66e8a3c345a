' Lets the user pick PDF or DWF files and copy them into an upload folder. Selection stores the
' chosen paths as a string array in tbWelcheFiles.Tag, and the transfer copies each path in that
' Tag into the folder named in tbUpload, so selection comes first. Errors in either step go to
' LogHandler.ShowError.
Imports TORTERIO.XMLStructure


Public Class FAddPlan

    Private m_ds As TORTERIODataSource
    Private m_UploadPfad As String = ""
    Public Sub New(ds As TORTERIODataSource, UploadPfad As String)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        m_ds = ds
        m_UploadPfad = UploadPfad
        ' The copy reads its target folder from tbUpload at copy time, not from m_UploadPfad.
        tbUpload.Text = m_UploadPfad
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdUebernahme_Click(sender As Object, e As EventArgs) Handles cmdUebernahme.Click
        Try
            ' Any answer other than Yes leaves before any file is copied.
            If Not MsgBox("Wollen Sie die Daten wirklich übernehmen?" _
                & vbCrLf & "Vorhandene werden überschrieben", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then Exit Sub


            For Each sFile As String In tbWelcheFiles.Tag
                ' Overwrite is True, so C:\a\plan.pdf replaces any plan.pdf already in the target
                ' folder.
                System.IO.File.Copy(sFile, System.IO.Path.Combine(tbUpload.Text, System.IO.Path.GetFileName(sFile)), True)
            Next

            MsgBox("Übernahme erfolgreich", MsgBoxStyle.Information)
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAddPlan), "Fehler beim Upload der Dateien " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdAuswahlFiles_Click(sender As Object, e As EventArgs) Handles cmdAuswahlFiles.Click
        Try
            Dim fDialog As New OpenFileDialog
            fDialog.Filter = "PDF (*.pdf)|*.pdf |DWF (*.dwf)|*.dwf"
            fDialog.Multiselect = True

            fDialog.ShowDialog()

            ' A cancelled dialog on this new instance yields an empty FileNames, which replaces
            ' any earlier selection.
            tbWelcheFiles.Tag = fDialog.FileNames
            tbWelcheFiles.Text = ""
            For Each sFile In fDialog.FileNames
                tbWelcheFiles.Text &= sFile & vbCrLf

            Next


        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FAddPlan), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdUpload_Click(sender As Object, e As EventArgs) Handles cmdUpload.Click

    End Sub
End Class
