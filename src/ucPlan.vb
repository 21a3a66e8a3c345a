' A user control that lists plan files in a ListView and lets the user open them or add new ones.
' On load it sets up the columns and finds a plan folder, either from a configured custom folder
' name or by walking the tree nodes returned by the plugin manager. It then fills the list, first
' with that folder's files and then with the database's manual entries. Both loaders share m_idx
' as the index of the next row, so it must be reset to 0 whenever the list is empty. Adding a plan
' through the document form clears and rebuilds the list in the same order, and the close button
' raises PlanEnde.
Imports System.IO
Public Class ucPlan


    ''' <summary>
    ''' Property key whose non-empty value is taken as a folder name under the ThemeReportFiles
    ''' directory, which replaces the tree search in ucPlan_Load.
    ''' </summary>
    Private Const Brandschutzplaene_Custom As String = "RKVView.FMSTree.FOLDER_BRANDSCHUTZPLAENE_CUSTOM"
    Public Event PlanEnde(ByVal sender As Object, ByVal e As System.EventArgs)
    Private m_pluginmanager As TORTERIO.PlugInLib.PlugInManager
    Private m_rkvid As String = ""
    Private m_jahr As String = ""
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' Folder whose files LoadBrandschutzplaene lists; while it is empty only the database entries
    ''' appear.
    ''' </summary>
    Private m_BSPlanverzeichnisBrandschutzplaene As String = ""
    Private m_SecPolicy_AddBrandschutzplan As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Row index that both loaders use to attach sub-items and Tag to the item they just added, so
    ''' it must always equal the current item count.
    ''' </summary>
    Private m_idx As Integer = 0
    ''' <summary>
    ''' Text of the parent node that PrintRecursive looks for; the default is replaced in New by the
    ''' configured property value.
    ''' </summary>
    Private m_OrdnerFuerBSPlaene As String = "BRANDSCHUTZPLAENE"
    ''' <summary>
    ''' The same value goes to CreateWord, the manual-plan query and the FDoc form, so plans added
    ''' through the form are found again by the query.
    ''' </summary>
    Public Const DOC_WID_PLAN = 440

#Region "New"
    ''' <summary>
    ''' Any exception here is only shown through ShowError, so the control can still load with the
    ''' plugin manager, data source or security policy left unset.
    ''' </summary>
    Sub New(ByVal pluginmanager As TORTERIO.PlugInLib.PlugInManager, ByVal rkvid As String, ByVal jahr As String, ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)

        ' This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
            m_pluginmanager = pluginmanager
            m_rkvid = rkvid
            m_jahr = jahr
            m_ds = ds

            'User hat hier Berechtigung selber einen eigenen Plan einzufügen.
            m_SecPolicy_AddBrandschutzplan = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchAddPlan")

            TORTERIO.BLL.FMDocuments.CreateWord(m_ds, 701, DOC_WID_PLAN, "Brandschutzpläne")

            m_OrdnerFuerBSPlaene = TORTERIO.PropertyService.Get(Of String)("RKVView.FMSTree.FOLDER_BRANDSCHUTZPLAENE", "BRANDSCHUTZPLAENE")

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucPlan), "Fehler im New " & vbCrLf & ex.Message,
                              ex)
        End Try

    End Sub

#End Region
    Private Sub ucPlan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.ImageList1.Images.Add("pdf", My.Resources.pdf)
            Me.ImageList1.Images.Add("dwf", My.Resources.dwf)

            ' List and close button stay hidden and the cursor waits while loading; the DoEvents
            ' calls let the heading text repaint before the blocking work.
            Me.ListView1.Visible = False
            Me.cmdClose.Visible = False
            Me.Cursor = Cursors.WaitCursor
            Me.Dock = DockStyle.Fill

            Application.DoEvents()
            Me.lbBrandschutzbuch.Text = ucBrandschutzbuch.Ueberschrifttext
            Me.lbUeberschrift.Text = "Brandschutzpläne werden geladen"
            Application.DoEvents()

            ' Columns must exist before the loaders add the two date sub-items per row.
            LoadListview()


            Dim BSPlanverzeichnisCustomName As String = TORTERIO.PropertyService.Get(Of String)(Brandschutzplaene_Custom, "")

            If BSPlanverzeichnisCustomName <> "" Then

                ' Only the first six characters of m_rkvid form the key; a shorter id makes
                ' Substring throw, and the outer handler then shows its message with the list
                ' still hidden.
                Dim ahreseintrag = m_pluginmanager.QueryInformation(m_rkvid.Substring(0, 6), "FMS Baum", "ThemeReportFiles") 'Verzeichnis (P:\Themenberichte\2015)

                ' QueryInformation can hand back an Exception object instead of throwing; in this
                ' branch that case and Nothing both leave the folder empty without a message.
                If ahreseintrag IsNot Nothing AndAlso Not TypeOf ahreseintrag Is Exception Then
                    Dim BSPlanverzeichnis As String = IO.Path.Combine(ahreseintrag, BSPlanverzeichnisCustomName) 'Verzeichnis (P:\Themenberichte\2015\BRANDSCHUTZPLAENE_CUSTOM)


                    m_BSPlanverzeichnisBrandschutzplaene = BSPlanverzeichnis                                ''Brandschutzplaene laden

                End If

            Else

                'Unterverzeichnis BRANDSCHUTZPLAENE im FMS-Baum suchen
                Dim ThemeReportFilesPath = m_pluginmanager.QueryInformation("nodes", "FMS Baum", "ThemeReportFiles") 'Verzeichnis (P:\Themenberichte\2015)
                If ThemeReportFilesPath Is Nothing Then
                    m_idx = 0
                ElseIf TypeOf (ThemeReportFilesPath) Is Exception Then
                    MsgBox(DirectCast(ThemeReportFilesPath, Exception).Message, MsgBoxStyle.Critical, "Themenbericht")
                Else

                    Dim Verzeichnis As String = ""

                    ' The result is enumerated as TreeNodes; if several nodes match during the
                    ' walk, the last one found sets the folder.
                    For Each n As TreeNode In ThemeReportFilesPath
                        PrintRecursive(n, Verzeichnis, m_OrdnerFuerBSPlaene)

                    Next

                End If
            End If

            m_idx = 0 'Nachdem LoadBrandschutzplaene() aufgerufen wird, idx auf null setzen.
            If m_BSPlanverzeichnisBrandschutzplaene <> String.Empty Then
                LoadBrandschutzplaene()
            End If
            ' Database entries are always appended after the folder files, whether or not a folder
            ' was found.
            LoadBrandschutzplaeneManuell()

            Me.ListView1.Visible = True
            Me.cmdClose.Visible = True
            Me.Cursor = Cursors.Default
            Me.lbUeberschrift.Text = "Aktuelle Brandschutzpläne aus dem FMS-Baum"
            LoadBerechtigung()

        Catch ex As Exception
            MsgBox("Fehler beim Laden der Brandschutzpläne")
        End Try

    End Sub

    ''' <summary>
    ''' Lists every file in the folder whatever its extension; only an exact lowercase ".pdf" gets
    ''' icon 0, and everything else gets icon 1. If GetFiles fails, items added so far remain and
    ''' the error is shown.
    ''' </summary>
    Private Sub LoadBrandschutzplaene()
        Try
            Dim DateienImVerzeichnis As String() = System.IO.Directory.GetFiles(m_BSPlanverzeichnisBrandschutzplaene)

            For Each f As String In DateienImVerzeichnis

                If Path.GetExtension(f) = ".pdf" Then
                    Me.ListView1.Items.Add(Path.GetFileNameWithoutExtension(f), 0)
                ElseIf Path.GetExtension(f) = ".dwf" Then
                    Me.ListView1.Items.Add(Path.GetFileNameWithoutExtension(f), 1)
                Else
                    Me.ListView1.Items.Add(Path.GetFileNameWithoutExtension(f), 1)
                End If

                ' Worked example: with three files the rows use indexes 0, 1 and 2, and m_idx ends
                ' at 3, where the manual entries continue.
                Me.ListView1.Items(m_idx).SubItems.Add(CStr(File.GetCreationTime(f)))
                Me.ListView1.Items(m_idx).SubItems.Add(CStr(File.GetLastWriteTime(f)))
                ' The full path in Tag is what the double-click handler checks with File.Exists.
                Me.ListView1.Items(m_idx).Tag = f
                m_idx += 1
            Next

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucPlan), "Fehler " & ex.Message,
                              ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each row is shown by its "bezeichnung" value, and its dates are read from path plus label
    ''' and ext. The Tag holds the docid, which sends a double-click to the numeric branch that
    ''' opens the document through DocumentHelper.
    ''' </summary>
    Private Sub LoadBrandschutzplaeneManuell()
        Try
            Dim dtinitial As DataTable = Dblayer.GetBrandschutzplaeneManuell(m_ds, m_rkvid, ucBrandschutzbuch.m_DocCatID, DOC_WID_PLAN)

            For Each r As DataRow In dtinitial.Rows

                ' Here ext carries no leading dot, unlike the Path.GetExtension results in the
                ' folder loader.
                If r("ext") = "pdf" Then
                    Me.ListView1.Items.Add(r("bezeichnung"), 0)
                ElseIf r("ext") = "dwf" Then
                    Me.ListView1.Items.Add(r("bezeichnung"), 1)
                Else
                    Me.ListView1.Items.Add(r("bezeichnung"), 1)
                End If

                Dim FileName As String = System.IO.Path.Combine(r("path"), r("label") & "." & r("ext"))

                Me.ListView1.Items(m_idx).SubItems.Add(CStr(File.GetCreationTime(FileName)))
                Me.ListView1.Items(m_idx).SubItems.Add(CStr(File.GetLastWriteTime(FileName)))
                Me.ListView1.Items(m_idx).Tag = r("docid")
                m_idx += 1
            Next

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucPlan), "Fehler " & ex.Message,
                              ex)
        End Try
    End Sub

    ''' <summary>
    ''' A group level below 9999 enables the add button; nothing here ever disables it.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            If m_SecPolicy_AddBrandschutzplan.GroupLevel < 9999 Then
                Me.cmdAddPlan.Enabled = True
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucPlan), "Fehler " & ex.Message,
                              ex)
        End Try
    End Sub

    Private Sub LoadListview()
        Try
            Me.ListView1.View = View.Details
            Me.ListView1.Columns.Add("Name", 200, HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("erstellt am", 150, HorizontalAlignment.Right)
            Me.ListView1.Columns.Add("geändert am ", 150, HorizontalAlignment.Right)

            Me.ListView1.SmallImageList = Me.ImageList1
        Catch ex As Exception
            MsgBox("Fehler beim Befüllen der Listview." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first walk over all descendants of n. A child matches when its text begins with the
    ''' same six characters as m_rkvid and its parent's text equals m_OrdnerFuerBSPlaene; the folder
    ''' then becomes the directory part of that child's Tag path.
    ''' </summary>
    Private Sub PrintRecursive(ByVal n As TreeNode, ByVal Knotenname As String, ByVal Unterscheidung As String)

        Try


            Dim n_child As TreeNode
            For Each n_child In n.Nodes
                ' The length check keeps Substring from throwing on short node texts; an exception
                ' is caught per call and shown in a message box.
                If n_child.Text.ToString.Length >= 6 Then
                    If n_child.Text.Substring(0, 6) = m_rkvid.ToString.Substring(0, 6) Then
                        If n_child.Parent.Text = m_OrdnerFuerBSPlaene Then
                            m_BSPlanverzeichnisBrandschutzplaene = Path.GetDirectoryName(n_child.Tag)

                        End If
                    End If

                End If
                ' Recursion continues below every child, matched or not.
                PrintRecursive(n_child, Knotenname, Unterscheidung)

            Next
        Catch ex As Exception
            MsgBox("Fehler in Rekursion.  " & ex.Message)
        End Try

    End Sub

#Region "abschliessende Methoden"
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        RaiseEvent PlanEnde(Me, New System.EventArgs)
    End Sub


    ''' <summary>
    ''' Tag holds either a file path from the folder loader or a docid from the database loader; an
    ''' existing path is opened as a file, a numeric Tag as a stored document. With no selected
    ''' item, SelectedItems(0) throws and the generic message appears.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        Try
            'öffnet bei doppelklick jetzt auch pdfs!
            If File.Exists(ListView1.SelectedItems(0).Tag) Then
                ' The comparison is case-sensitive, so ".DWF" files go to Process.Start instead of
                ' OpenDrawing.
                If Path.GetExtension(ListView1.SelectedItems(0).Tag) = ".dwf" Then
                    m_pluginmanager.OpenDrawing(Me.ListView1.SelectedItems(0).Tag)
                    ' After a drawing is opened, the session flag for the viewer document in the
                    ' foreground is set to 1.
                    TORTERIO.SessionService.Set("Brandschutz", "RKVView_ViewerDoc_Foreground", 1)

                Else

                    Dim myProcess As New Process
                    With myProcess.StartInfo
                        .FileName = Me.ListView1.SelectedItems(0).Tag
                    End With
                    myProcess.Start()
                End If
            ElseIf IsNumeric(ListView1.SelectedItems(0).Tag) Then
                Dim docid As Integer = ListView1.SelectedItems(0).Tag
                TORTERIO.BLL.Documents.DocumentHelper.OpenDocument(docid, m_ds)

            End If
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen eines Elementes!", MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    Private Sub trv1_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        Try
            ' Nodes whose runtime type name is cfmstreenode are reached late-bound through CObj so
            ' that their DWFFile member can be read without a compile-time type.
            If e.Node.GetType.Name.ToLower = "cfmstreenode" AndAlso File.Exists(CObj(e.Node).DWFFile) Then 'Metode ISDB-Integration!!!
                'ISDB:
                m_pluginmanager.OpenDrawing(CObj(e.Node).DWFFile)

            ElseIf TypeOf e.Node Is TreeNode Then
                'Extern (Windows):
                If Not e.Node.Tag Is Nothing AndAlso File.Exists(e.Node.Tag) Then

                    Dim myProcess As New Process
                    With myProcess.StartInfo
                        .FileName = e.Node.Tag
                    End With
                    myProcess.Start()

                End If

            End If
        Catch ex As Exception
            MsgBox("Fehler beim Öffnen eines Elementes!", MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

    ''' <summary>
    ''' Opens the document form modally with the current folder and the same document values as New,
    ''' limited to pdf and dwf, then rebuilds the list so a newly added plan shows up.
    ''' </summary>
    Private Sub cmdAddPlan_Click(sender As Object, e As EventArgs) Handles cmdAddPlan.Click

        Try
            Dim Verzeichnis As String = m_BSPlanverzeichnisBrandschutzplaene

            Dim frm As New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_pluginmanager, 701, ucPlan.DOC_WID_PLAN, m_rkvid.ToString, True, Verzeichnis)

            ' Each document-server setting falls back to the given default when its property is
            ' not configured.
            frm.DocServerPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
            frm.DocServerVerifyPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
            frm.DocServerTimeOut = TORTERIO.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120)
            frm.DocServerUse = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)

            Dim l As New List(Of String)
            l.Add("pdf")
            l.Add("dwf")
            frm.UseExtensions = l

            frm.ShowDialog()
            frm.Dispose()

            ' Items.Clear keeps the columns, so LoadListview is not repeated; m_idx must drop to 0
            ' because both loaders address rows by it.
            Me.ListView1.Items.Clear()

            m_idx = 0 'Nachdem LoadBrandschutzplaene() aufgerufen wird, idx auf null setzen.
            If m_BSPlanverzeichnisBrandschutzplaene <> String.Empty Then
                LoadBrandschutzplaene()
            End If
            LoadBrandschutzplaeneManuell()

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(ucPlan), "Fehler beim Hinzufügen " & ex.Message,
                              ex)
        End Try
    End Sub

#End Region
End Class
