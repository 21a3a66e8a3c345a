' Stand-in for the host's plug-in framework (TORTERIO.PlugInLib): the plug-in interface, its base control, the
' attributes a host reads, the plug-in manager (loads a plug-in assembly and creates its classes) and the header bar.
Imports System.Reflection

Namespace TORTERIO.TORTERIO2DEngine.TORTERIODocuments
    ''' <summary>The host's drawing document; not rebuilt (plain stand-in).</summary>
    Public Class TORTERIOGDocument
    End Class
End Namespace

Namespace TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
    ''' <summary>An element of the host's drawing; not rebuilt (plain stand-in).</summary>
    Public Class TORTERIOGBase
    End Class
End Namespace

Namespace TORTERIO.TORTERIOCollections
    Public Class TORTERIOHashArrayList
        Inherits ArrayList
    End Class
End Namespace

Namespace TORTERIO.XMLStructure
    ''' <summary>The host's XML project document; not rebuilt (plain stand-in).</summary>
    Public Class XMLDoc
    End Class

    ''' <summary>The host's property descriptor of a drawing element; not rebuilt (plain stand-in).</summary>
    Public Class TORTERIOTypeDescriptor
    End Class
End Namespace

Namespace TORTERIO.PlugInLib

    Public Delegate Sub PlugInClosedHandler(sender As Object)
    Public Delegate Sub PlugInErrorHandler(sender As Object, ex As Exception)

    Public Interface IPlugIn
        Event PlugInClosed As PlugInClosedHandler
        Event PlugInError As PlugInErrorHandler
        Property ContainerForm As Form
        Property ContainerFormMenu As MenuStrip
        Property DockingForm As WeifenLuo.WinFormsUI.Docking.IDockContent
        Property PlugInManager As PlugInManager
        Function InitializePlugIn(graphDoc As TORTERIO2DEngine.TORTERIODocuments.TORTERIOGDocument, currXMLDoc As XMLStructure.XMLDoc) As Boolean
        Sub CollectedDataChanged(sender As Object)
        Sub GraphDocChanged(graphDoc As TORTERIO2DEngine.TORTERIODocuments.TORTERIOGDocument)
        Sub InitializeContainerForm()
        Sub PublishInformation(receiver As String, sender As String, key As String, data As Object)
        Sub SelectedGraphElementsChanged(elements As TORTERIOCollections.TORTERIOHashArrayList)
        Sub UpgradeElementProperties(baseElement As TORTERIO2DEngine.TORTERIOGraphObjects.TORTERIOGBase, values As XMLStructure.TORTERIOTypeDescriptor)
        Sub UpgradeTypeDescriptorBeforSelect(selectedObject As XMLStructure.TORTERIOTypeDescriptor)
        Sub XMLDocChanged(currXMLDoc As XMLStructure.XMLDoc)
        Function QueryInformation(key As String, queried As String, sender As String) As Object
        Function ShutDownPlugIn() As Boolean
    End Interface

    ''' <summary>Marks a class the host creates as a plug-in.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfo
        Inherits Attribute
        Public Sub New(name As String, hasUserInterface As Boolean, description As String, isService As Boolean, Optional iconName As String = "", Optional showInMenu As Boolean = True)
        End Sub
    End Class

    ''' <summary>Names the security objects a plug-in checks.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class SecurityInfoAttribute
        Inherits Attribute
        Public Sub New(ParamArray objectNames() As String)
        End Sub
    End Class

    ''' <summary>Base control of a plug-in with a user interface; the host sets the container and the manager.</summary>
    Public Class AbstractPlugInUC
        Inherits UserControl
        Implements IPlugIn

        Public Event PlugInClosed As PlugInClosedHandler Implements IPlugIn.PlugInClosed
        Public Event PlugInError As PlugInErrorHandler Implements IPlugIn.PlugInError

        Public Overridable Property ContainerForm As Form Implements IPlugIn.ContainerForm
        Public Overridable Property ContainerFormMenu As MenuStrip Implements IPlugIn.ContainerFormMenu
        Public Overridable Property DockingForm As WeifenLuo.WinFormsUI.Docking.IDockContent Implements IPlugIn.DockingForm
        Public Overridable Property PlugInManager As PlugInManager Implements IPlugIn.PlugInManager

        Public Overridable Function InitializePlugIn(graphDoc As TORTERIO2DEngine.TORTERIODocuments.TORTERIOGDocument, currXMLDoc As XMLStructure.XMLDoc) As Boolean Implements IPlugIn.InitializePlugIn
            Return True
        End Function
        Public Overridable Sub CollectedDataChanged(sender As Object) Implements IPlugIn.CollectedDataChanged
        End Sub
        Public Overridable Sub GraphDocChanged(graphDoc As TORTERIO2DEngine.TORTERIODocuments.TORTERIOGDocument) Implements IPlugIn.GraphDocChanged
        End Sub
        Public Overridable Sub InitializeContainerForm() Implements IPlugIn.InitializeContainerForm
        End Sub
        Public Overridable Sub PublishInformation(receiver As String, sender As String, key As String, data As Object) Implements IPlugIn.PublishInformation
        End Sub
        Public Overridable Sub SelectedGraphElementsChanged(elements As TORTERIOCollections.TORTERIOHashArrayList) Implements IPlugIn.SelectedGraphElementsChanged
        End Sub
        Public Overridable Sub UpgradeElementProperties(baseElement As TORTERIO2DEngine.TORTERIOGraphObjects.TORTERIOGBase, values As XMLStructure.TORTERIOTypeDescriptor) Implements IPlugIn.UpgradeElementProperties
        End Sub
        Public Overridable Sub UpgradeTypeDescriptorBeforSelect(selectedObject As XMLStructure.TORTERIOTypeDescriptor) Implements IPlugIn.UpgradeTypeDescriptorBeforSelect
        End Sub
        Public Overridable Sub XMLDocChanged(currXMLDoc As XMLStructure.XMLDoc) Implements IPlugIn.XMLDocChanged
        End Sub
        Public Overridable Function QueryInformation(key As String, queried As String, sender As String) As Object Implements IPlugIn.QueryInformation
            Return Nothing
        End Function
        Public Overridable Function ShutDownPlugIn() As Boolean Implements IPlugIn.ShutDownPlugIn
            RaiseEvent PlugInClosed(Me)
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The host's plug-in manager: loads a plug-in assembly and creates every class marked PlugInInfo, and answers
    ''' what plug-ins ask of the host (folders, security, search providers, help, drawings, tree information).
    ''' </summary>
    Public Class PlugInManager
        Public Shared Property Instance As PlugInManager
        Public Shared Property ReportsPath As String = ""
        Public Shared Property AppDataPath As String = IO.Path.GetTempPath()

        Public Property SecurityProvider As Secure.Interface.ISecurityProvider
        Public ReadOnly Property SearchProviders As New Dictionary(Of String, Search.SearchProviderBase)
        ''' <summary>Answers of QueryInformation by (key, queried); the host fills them from its tree.</summary>
        Public ReadOnly Property Information As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>The drawing last handed to the host's viewer.</summary>
        Public Property OpenedDrawing As String

        Public Sub New()
            Instance = Me
        End Sub

        ''' <summary>Creates each class of the assembly marked PlugInInfo, as the host does at start.</summary>
        Public Function LoadPlugIns(assemblyFile As String) As List(Of IPlugIn)
            Dim asm As Assembly = Assembly.LoadFrom(assemblyFile)
            Dim created As New List(Of IPlugIn)
            Dim types As Type()
            Try
                types = asm.GetTypes()
            Catch ex As ReflectionTypeLoadException
                ' Types naming an assembly this runtime lacks (WPF under Mono) cannot load; the others can.
                types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
            End Try
            For Each t As Type In types
                If t.GetCustomAttributes(GetType(PlugInInfo), False).Length > 0 AndAlso GetType(IPlugIn).IsAssignableFrom(t) Then
                    Dim p As IPlugIn = CType(Activator.CreateInstance(t), IPlugIn)
                    p.PlugInManager = Me
                    created.Add(p)
                End If
            Next
            Return created
        End Function

        ''' <summary>
        ''' The folder the host's FMS tree shows under ThemeReportFiles (the theme reports: a folder per property, plans in
        ''' its BRANDSCHUTZPLAENE folder); set by the start from its settings. Empty: the host has no such tree.
        ''' </summary>
        Public Shared Property ThemeReportFilesPath As String = ""

        ''' <summary>
        ''' What a plug-in asks of the host. The FMS tree ("FMS Baum") answers for ThemeReportFiles: key "nodes" gives the
        ''' tree's nodes (Text the name, Tag the full path of a folder or file), a property id its folder (the first
        ''' folder whose name begins with it). Other answers come from Information by (key, queried).
        ''' </summary>
        Public Function QueryInformation(key As String, queried As String, sender As String) As Object
            If queried = "FMS Baum" AndAlso sender = "ThemeReportFiles" AndAlso ThemeReportFilesPath <> "" AndAlso IO.Directory.Exists(ThemeReportFilesPath) Then
                Dim root As New IO.DirectoryInfo(ThemeReportFilesPath)
                If key = "nodes" Then Return New List(Of TreeNode) From {TreeOf(root)}
                Return root.GetDirectories().Where(Function(d) d.Name.StartsWith(key, StringComparison.OrdinalIgnoreCase)).Select(Function(d) d.FullName).FirstOrDefault()
            End If
            Dim value As Object = Nothing
            Information.TryGetValue(key & "|" & queried, value)
            Return value
        End Function

        Private Shared Function TreeOf(folder As IO.DirectoryInfo) As TreeNode
            Dim node As New TreeNode(folder.Name) With {.Tag = folder.FullName}
            For Each d In folder.GetDirectories().OrderBy(Function(x) x.Name)
                node.Nodes.Add(TreeOf(d))
            Next
            For Each f In folder.GetFiles().OrderBy(Function(x) x.Name)
                node.Nodes.Add(New TreeNode(f.Name) With {.Tag = f.FullName})
            Next
            Return node
        End Function

        ''' <summary>The host's drawing viewer (a renderer): shows which drawing it opened.</summary>
        Public Sub OpenDrawing(fileName As String)
            OpenedDrawing = fileName
            Dim viewer As New Form With {.Text = "Zeichnung - " & IO.Path.GetFileName(fileName), .Size = New Size(600, 150)}
            viewer.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = fileName, .TextAlign = ContentAlignment.MiddleCenter})
            viewer.Show()
        End Sub

        Public Shared Sub ShowHelp(owner As Control, topic As String)
            MessageBox.Show(owner, "Hilfe: " & topic, "Hilfe")
        End Sub
    End Class

    ''' <summary>The host's header bar of a plug-in: title and a help button.</summary>
    Public Class ucHeader
        Inherits UserControl

        Private ReadOnly m_Title As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 12, FontStyle.Bold)}
        Private ReadOnly m_Help As New Button With {.Dock = DockStyle.Right, .Text = "?", .Width = 30}

        Public Event HelpClicked As EventHandler

        Public Sub New()
            Controls.Add(m_Title)
            Controls.Add(m_Help)
            AddHandler m_Help.Click, Sub(s, e) RaiseEvent HelpClicked(Me, EventArgs.Empty)
        End Sub

        Public Property Title As String
            Get
                Return m_Title.Text
            End Get
            Set(value As String)
                m_Title.Text = value
            End Set
        End Property

        Public Property ShowReports As Boolean
    End Class

End Namespace
