' A user control that lists the Freigabescheine for one reference in a grid and switches between
' that list and a ucFreigabeschein editor shown in the other split panel. The constructor
' registers the document category, reads the security policy and current user ID, builds the grid
' columns and then loads the rows. LoadDaten runs again after a delete, after the editor raises
' FreigabescheinEnde and whenever cbInactive changes. Clicks in the grid's image columns delete,
' edit, copy, attach documents or print. The print path hooks UpdateReportDataset so that the
' report data gets a QR code before it renders.
Imports System.ComponentModel
Imports TORTERIO.ADGV
Imports TORTERIO.BLL.Documents
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.Forms
Imports TORTERIO.TORTERIO_Theming
Imports TORTERIO.PlugInLib
Imports TORTERIO.QRCode
Imports TORTERIO.RKVView.CommonUIControls
Imports Secure.Interface

Public Class ucFreigabescheinUebersicht
    Public Event FreigabescheinUebersichtEnde As EventHandler
    Private m_pluginmanager As TORTERIO.PlugInLib.PlugInManager
    Private m_ucFreigabeschein As ucFreigabeschein
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' This key filters the overview query, is handed to every editor instance and forms part of
    ''' the document key for attachments.
    ''' </summary>
    Private m_FreigabescheinReference As Integer
    Private m_jahr As String
    ''' <summary>
    ''' This stays Nothing when the provider has no current user, and is passed unchanged to the
    ''' delete call.
    ''' </summary>
    Private m_UID As String
    Private m_rkvId As String
    Private m_SecPolicyBrandschutzbuch As ISecurityPolicy

    ''' <summary>
    ''' The same category and width values go to both CreateWord and FDoc, so attached documents
    ''' land in the category registered in the constructor.
    ''' </summary>
    Public Const DOC_CAT_FREIGABESCHEIN As Integer = 1460
    Public Const DOC_WID_FREIGABESCHEIN As Integer = 25

    Public Sub New(ds As TORTERIO.XMLStructure.TORTERIODataSource, FreigabescheinReference As Integer, RKVID As String, jahr As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        m_ds = ds
        m_FreigabescheinReference = FreigabescheinReference
        m_jahr = jahr
        m_rkvId = RKVID
        '---------------------------------------------------------------------------------------------------------------------------
        ' dynamische Kategorien erstellen
        '---------------------------------------------------------------------------------------------------------------------------
        TORTERIO.BLL.FMDocuments.CreateWord(m_ds, DOC_CAT_FREIGABESCHEIN, DOC_WID_FREIGABESCHEIN, "BrandschutzbuchFreigabeschein")

        Dim provider As ISecurityProvider = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider
        m_SecPolicyBrandschutzbuch = provider.GetInheritedSecPolicy("BrandschutzBuch")

        ' This guards against no logged-in user; without it, reading the ID would fail on a null
        ' user.
        If provider.CurrentUser IsNot Nothing Then
            m_UID = CStr(provider.CurrentUser.ID)
        End If
        '---------------------------------------------------------------------------------------------------------------------------
        ' Daten laden 
        '---------------------------------------------------------------------------------------------------------------------------
        LoadStrukturUebersicht()
        ' This runs after the column setup so the table binds to those columns through their data
        ' property names.
        LoadDaten()

    End Sub

    Private Sub LoadStrukturUebersicht()
        Try
            ' With auto-generation off, only the columns defined below appear, not every column
            ' the query returns.
            dgFreigabescheine.AutoGenerateColumns = False

            '---------------------------------------------------------------------------------------------------------------------------
            ' Übersichtsdatagrid erstellen
            '---------------------------------------------------------------------------------------------------------------------------
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgFreigabescheine, "colArbeitsbereich", "Arbeitsbereich", "Arbeitsbereich", 10, 200, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgFreigabescheine, "colArbeitsort", "Arbeitsort", "Arbeitsort", 10, 200, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' This binds to AuftraggeberName, a column that exists only because LoadDaten adds and
            ' fills it.
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgFreigabescheine, "colAuftraggeber", "Auftraggeber", "AuftraggeberName", 10, 200, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgFreigabescheine, "colDatum", "Datum", "CRDAT", 10, 110, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            TORTERIO.BLL.FMCommon.AddEditColumnToDG(dgFreigabescheine)

            TORTERIO.BLL.FMCommon.AddImageColumnToDG(dgFreigabescheine, "colDokumenteHinzufuegen", My.Resources.add, 25, "Dokumente hinzufügen")
            TORTERIO.BLL.FMCommon.AddImageColumnToDG(dgFreigabescheine, "colCopy", My.Resources.copy, 30, Nothing)
            TORTERIO.BLL.FMCommon.AddImageColumnToDG(dgFreigabescheine, "colFreigabeschein", My.Resources.Printer, 30, Nothing)
            TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgFreigabescheine)

        Catch aK As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucFreigabeschein), "Fehler beim Laden der Struktur" + vbNewLine + aK.Message, aK)
        End Try
    End Sub

    Private Sub LoadDaten()
        '---------------------------------------------------------------------------------------------------------------------------
        ' Daten laden
        '---------------------------------------------------------------------------------------------------------------------------
        Dim Sichtungen As DataTable = Dblayer.GetFreigabescheineUebersicht(m_ds, m_FreigabescheinReference, cbInactive.Checked)
        ' This is a derived display column, filled per row by turning the Auftraggeber value,
        ' split on ";", into names through PNRs2Names.
        Sichtungen.Columns.Add("AuftraggeberName")
        For intRow As Integer = 0 To Sichtungen.Rows.Count - 1
            Sichtungen.Rows(intRow).Item("AuftraggeberName") = TORTERIO.BLL.FMPerson.PNRs2Names(m_ds, Sichtungen.Rows(intRow).Item("Auftraggeber").ToString, ";")
        Next
        Tools.DataGridViewServiceProvider.Fill(dgFreigabescheine, Sichtungen)
    End Sub

    Private Sub dgFreigabescheinUebersicht_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgFreigabescheine.CellContentClick
        Try
            ' Header cells report an index of -1, so clicks on them are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                Dim row As DataGridViewRow = dgFreigabescheine.Rows(e.RowIndex)

                If dgFreigabescheine.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie den Freigabeschein wirklich löschen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' This deletes by the row's AutoID and records the user ID, then reloads
                        ' the data so the removed row disappears from the grid.
                        Dblayer.DeleteFreigabescheinByID(m_ds, CInt(row.DataBoundItem("AutoID")), m_UID)
                        MsgBox("Das Löschen war erfolgreich", MsgBoxStyle.Information)
                        LoadDaten()
                    End If
                ElseIf dgFreigabescheine.Columns(e.ColumnIndex).Name = "colEdit" Then
                    ' Surrounding spaces are trimmed from AutoID before CInt converts it.
                    OpenFreigabeschein(CInt(dgFreigabescheine.Rows(e.RowIndex).DataBoundItem("AutoID").ToString.Trim(" "c)))
                ElseIf dgFreigabescheine.Columns(e.ColumnIndex).Name = "colCopy" Then
                    ' This opens the same editor with the copy flag set, so the selected entry
                    ' serves as the source for a new one.
                    OpenFreigabeschein(CInt(dgFreigabescheine.Rows(e.RowIndex).DataBoundItem("AutoID").ToString.Trim(" "c)), True)
                ElseIf dgFreigabescheine.Columns(e.ColumnIndex).Name = "colDokumenteHinzufuegen" Then
                    ' The document key combines the reference and the row ID: reference 7 and
                    ' AutoID 42 give "Freigabeschein-7-42", so each entry has its own attachment
                    ' set.
                    Dim Doc As New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_pluginmanager, DOC_CAT_FREIGABESCHEIN, DOC_WID_FREIGABESCHEIN, CStr("Freigabeschein-" & m_FreigabescheinReference & "-" & row.DataBoundItem("AutoID")), True)
                    ' The document server settings must be copied onto the dialog before
                    ' ShowDialog.
                    Doc.DocServerPath = DocServerLib.DocServer.SettingDocServerPath
                    Doc.DocServerVerifyPath = DocServerLib.DocServer.SettingDocServerVerifyPath
                    Doc.DocServerTimeOut = DocServerLib.DocServer.SettingDocServerTimeOut
                    Doc.DocServerUse = DocServerLib.DocServer.SettingUseDocServer
                    Doc.DocAssignType = DocumentAssignType.FREIGABESCHEIN
                    Doc.ShowDialog()
                    ' ShowDialog is modal, so disposing right after it only happens once the user
                    ' closes the dialog.
                    Doc.Dispose()
                ElseIf dgFreigabescheine.Columns(e.ColumnIndex).Name = "colFreigabeschein" Then
                    ' A single fixed case ID is passed. The entry to print is chosen by the
                    ' @FreigabescheinID parameter below.
                    Dim myCaseIDs() As String = {"000000-000-000"}
                    Dim myReportsPath As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath
                    Dim myReports As New TORTERIO.BLL.DRARALIO.FReports(myReportsPath, _
                                                   "BRANDDirekt", myCaseIDs, m_ds.Connection, "", DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.maximized, CType(0, EnumReportAusgabe))
                    ' The handler is attached before RunReport so that UpdateReportDataset can
                    ' replace the report data before it is rendered.
                    AddHandler myReports.UpdateReportDataSetEvent, AddressOf UpdateReportDataset
                    myReports.SQLParameters.Add("@FreigabescheinID", CStr(row.DataBoundItem("AutoID")))
                    ' The report name must equal the name checked in UpdateReportDataset. Turning
                    ' off selection keeps the user on this report.
                    myReports.SelectedReport = "Freigabeschein"
                    myReports.SelectReportEnabled = False
                    myReports.Show()
                    myReports.RunReport()
                End If

            End If
        Catch ex As Exception
            ' Errors here are only logged, not shown to the user.
            TORTERIO.LogHandler.LogError(GetType(ucRundgang), "Fehler beim . ", ex)
        End Try
    End Sub

    Private Sub cmdAddFreigabeschein_Click(sender As Object, e As EventArgs) Handles cmdAddFreigabeschein.Click
        OpenFreigabeschein()
    End Sub

    ''' <summary>
    ''' With no arguments this creates a new entry. An ID opens it for editing, and an ID plus True
    ''' opens a copy.
    ''' </summary>
    Private Sub OpenFreigabeschein(Optional freigabescheinId As Integer? = Nothing, Optional copyFreigabeschein As Boolean = False)
        ' The list panel is hidden while the editor fills the second panel.
        SplitContainer1.Panel1Collapsed = True
        m_ucFreigabeschein = New ucFreigabeschein(m_ds, m_FreigabescheinReference, freigabescheinId, copyFreigabeschein)
        ' The panel is cleared first so only one editor is ever hosted in it.
        SplitContainer1.Panel2.Controls.Clear()
        SplitContainer1.Panel2.Controls.Add(m_ucFreigabeschein)
        m_ucFreigabeschein.Dock = DockStyle.Fill
        m_ucFreigabeschein.Visible = True

        ' FreigabescheinEnde brings the list back when the editor finishes.
        AddHandler m_ucFreigabeschein.FreigabescheinEnde, AddressOf FreigabescheinEnde
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closing the overview is left to whoever handles this event.
        RaiseEvent FreigabescheinUebersichtEnde(Me, New EventArgs)
    End Sub

    Private Sub FreigabescheinEnde(sender As Object, e As EventArgs)
        ' The editor is disposed and cleared before the list is shown again. The reload then picks
        ' up any changes made in the editor.
        m_ucFreigabeschein.Dispose()
        m_ucFreigabeschein = Nothing
        SplitContainer1.Panel1Collapsed = False
        LoadDaten()
    End Sub

    Private Sub cbInactive_CheckedChanged(sender As Object, e As EventArgs) Handles cbInactive.CheckedChanged
        LoadDaten()
    End Sub

    ''' <summary>
    ''' Ersetzt in TORTERIO_REPORT den QR-Code
    ''' </summary>
    Private Sub UpdateReportDataset(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)
        Try
            ' Only the Freigabeschein dataset of the Freigabeschein report is changed; any other
            ' dataset passes through untouched.
            If e.ReportName = "Freigabeschein" AndAlso e.DataSetName = "Freigabeschein" Then
                ' The code edits a copy, so the original data is unchanged and UpdatedData carries
                ' the result.
                e.UpdatedData = e.Data.Copy

                ' Only the first row receives the code. With no rows, Rows(0) throws, and the
                ' empty Catch leaves UpdatedData as the plain copy.
                Dim drMainDataRow As DataRow = e.UpdatedData.Rows(0)
                ' Existing columns are dropped so they can be re-added below with fixed types
                ' without a duplicate-name error.
                If e.UpdatedData.Columns.Contains("FRNRQR") Then e.UpdatedData.Columns.Remove("FRNRQR")
                If e.UpdatedData.Columns.Contains("FRNR") Then e.UpdatedData.Columns.Remove("FRNR")

                e.UpdatedData.Columns.Add("FRNRQR", GetType(Byte()))
                e.UpdatedData.Columns.Add("FRNR", GetType(String))
                ' For AutoID 42 the encoded text is "FR-42".
                Dim CodeText As String = "FR-" + drMainDataRow.Item("AutoID").ToString()
                Dim ColorQRCode As Bitmap = DirectCast(TORTERIO.QRCode.QRCode.GetQRCode(CodeText, 220, TORTERIO.QRCode.QRCode.BorderSize.Default), Bitmap)
                ' The bitmap is cloned into a 1-bit indexed format to get a pure black-and-white
                ' image, and the colour original is released.
                Dim BlackWhiteQRCode As Drawing.Bitmap = ColorQRCode.Clone(New Rectangle(0, 0, ColorQRCode.Width, ColorQRCode.Height), Imaging.PixelFormat.Format1bppIndexed)
                ColorQRCode.Dispose()
                Dim MemoryBuffer As System.IO.MemoryStream = New System.IO.MemoryStream()
                BlackWhiteQRCode.Save(MemoryBuffer, Drawing.Imaging.ImageFormat.Bmp)
                ' The buffer is sized to the stream length. The stream is rewound and read so the
                ' BMP bytes can be stored in the Byte() column.
                Dim QRPicture As Byte() = New Byte(CInt(MemoryBuffer.Length) - 1) {}
                MemoryBuffer.Position = 0
                MemoryBuffer.Read(QRPicture, 0, QRPicture.Length)
                MemoryBuffer.Dispose()
                drMainDataRow.Item("FRNRQR") = QRPicture
                ' The printed text matches exactly what the QR code encodes.
                drMainDataRow.Item("FRNR") = CodeText
                BlackWhiteQRCode.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The context-menu entry opens an empty editor just like the add button, but logs any error.
    ''' </summary>
    Private Sub AddRowToFreigabeschein(sender As Object, e As EventArgs) Handles cmsFreigabescheinAdd.Click
        Try
            OpenFreigabeschein()
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(ucFreigabescheinUebersicht), " " + vbNewLine + ex.Message, ex)
        End Try
    End Sub
End Class
