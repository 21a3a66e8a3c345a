' Shows the documents stored for one item in a grid and opens a clicked document with the program
' associated with its file type. The constructor keeps the data source, category, WID and key
' parts, builds the grid columns and then binds the rows returned by Dblayer.GetDokumente. A click
' on a name cell joins the row's path, name and extension cells into a file path. The close button
' only raises DokumentEnde, so the host has to remove the control.
Imports TORTERIO.PlugInLib
Imports System.Windows.Forms
Imports TORTERIO.XMLStructure

Public Class ucDocument

    Public Event DokumentEnde(sender As Object, e As EventArgs)

    Private m_ds As TORTERIODataSource
    Private m_pluginmanager As PlugInManager
    Private m_CatID, m_WID As Integer
    Private m_PosNr As String
    Private m_rkvid As String
    Private m_jahr As String

    Public Sub New(ds As TORTERIODataSource, pluginmanager As PlugInManager, rkvid As String, CatId As Integer, WID As Integer, PosNR As String, jahr As String)

        ' Dieser Aufruf ist für Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_pluginmanager = pluginmanager
        m_CatID = CatId
        m_WID = WID
        m_PosNr = PosNR
        m_rkvid = rkvid
        m_jahr = jahr
        ' With auto-generation off, only the columns added in LoadStruktur appear, and each takes
        ' its value from the data property name passed there.
        dgDokumente.AutoGenerateColumns = False

        ' Columns must exist before LoadDaten sets the DataSource, otherwise the bound table would
        ' show nothing.
        LoadStruktur()
        LoadDaten()

    End Sub

    Private Sub LoadStruktur()
        ' Any error while adding columns is swallowed, which can leave the grid with only some of
        ' its columns.
        Try
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDokumente, "colID", "ID", "id", 20, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                     DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.dgAddLinkColumn(dgDokumente, "colName", "Name", "name", 250, DataGridViewAutoSizeColumnsMode.None, True, True)
            ucBrandschutzbuch.dgAddDeleteColumn(dgDokumente)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDokumente, "colPath", "Pfad", "path", 20, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                     DataGridViewContentAlignment.MiddleLeft)
            ucBrandschutzbuch.AddTextboxColumnToDG(dgDokumente, "colExt", "Ext", "ext", 20, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                     DataGridViewContentAlignment.MiddleLeft)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            Dim dt As DataTable
            ' The key joins three parts with hyphens, so rkvid "A", jahr "B" and PosNr "7" give
            ' "A-B-7".
            dt = Dblayer.GetDokumente(m_ds, m_CatID, m_rkvid & "-" & m_jahr & "-" & m_PosNr, m_WID)
            dgDokumente.DataSource = dt

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        RaiseEvent DokumentEnde(Me, New EventArgs())
    End Sub

    Private Sub dgDokumente_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDokumente.CellContentClick
        ' Clicks on header cells come in with index -1 and are ignored.
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0) Then
            Dim datarow As DataGridViewRow = dgDokumente.Rows(e.RowIndex)
            Select Case dgDokumente.Columns(e.ColumnIndex).Name
                Case "colName"
                    ' Path "C:\Docs", name "plan" and ext "pdf" give "C:\Docs\plan.pdf".
                    Dim mfile As String = datarow.Cells("colPath").Value & "\" & datarow.Cells("colName").Value & "." & datarow.Cells("colExt").Value
                    If (IO.File.Exists(mfile)) Then
                        Dim pro As New Process
                        pro.StartInfo = New ProcessStartInfo(mfile)
                        Try
                            pro.Start()
                        Catch ex As Exception
                            MsgBox("Dokument ist mit keinem Programm verknüpft!", MsgBoxStyle.Exclamation, "Dokument öffnen...")
                        Finally
                            ' Dispose frees only the Process object here and leaves the started
                            ' program running.
                            pro.Dispose()
                        End Try

                    Else
                        MsgBox("Dokument wurde nicht gefunden!" & vbNewLine & mfile, MsgBoxStyle.Exclamation, "Dokument öffnen...")
                    End If
                Case "colDelete"
            End Select

        End If
    End Sub

End Class
