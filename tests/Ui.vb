' Opens the plug-in as the start does (the plug-in manager creates the classes marked PlugInInfo, a main window holds
' BRSMain) and answers the modal windows a job opens.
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

    ''' <summary>
    ''' Runs action; each modal window it opens (message box or dialog) gets the next of the answers as its
    ''' DialogResult (Cancel when the answers are used up). Returns the captions of the windows answered, in order.
    ''' </summary>
    Public Shared Function Answering(answers As DialogResult(), action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not known.Contains(f) AndAlso f.Modal AndAlso f.Visible Then
                                           known.Add(f)
                                           seen.Add(f.Text)
                                           f.DialogResult = If(seen.Count <= answers.Length, answers(seen.Count - 1), DialogResult.Cancel)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>The values of one column of a grid's bound rows, in row order.</summary>
    Public Shared Function Column(dgv As DataGridView, name As String) As List(Of String)
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.DataBoundItem(name).ToString())).ToList()
    End Function
End Class
