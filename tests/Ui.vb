' Opens the plug-in as the start does: the plug-in manager creates the classes marked PlugInInfo, the main window
' holds BRSMain.
Imports TORTERIO.PlugInLib

Public NotInheritable Class Ui
    ''' <summary>BRSMain created by the plug-in manager and shown in a main window (its Load fills the list).</summary>
    Public Shared Function ShowMain() As BRSMain
        Dim main As New Form With {.Size = New Size(1400, 900)}
        Dim menu As New MenuStrip
        main.Controls.Add(menu)
        Dim manager As New PlugInManager With {.SecurityProvider = DRARALIOSecurity.DRARALIOSecurityProvider.Instance}
        Dim brs As BRSMain = Nothing
        For Each plugIn As IPlugIn In manager.LoadPlugIns(GetType(BRSMain).Assembly.Location)
            plugIn.ContainerForm = main
            plugIn.ContainerFormMenu = menu
            If TypeOf plugIn Is BRSMain Then brs = CType(plugIn, BRSMain)
        Next
        brs.Dock = DockStyle.Fill
        main.Controls.Add(brs)
        main.Show()
        Application.DoEvents()
        Return brs
    End Function

    ''' <summary>The values of one column of a grid's rows, in row order.</summary>
    Public Shared Function Column(dgv As DataGridView, name As String) As List(Of String)
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.DataBoundItem(name).ToString())).ToList()
    End Function
End Class
