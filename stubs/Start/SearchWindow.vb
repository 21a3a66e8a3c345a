' The host's global search window (its part only): lists the parameters of a search provider registered with the
' plug-in manager, hands what the user entered to the provider's Search and shows the result list.
Imports TORTERIO.PlugInLib
Imports TORTERIO.Search

Namespace Start

    Public Class SearchWindow
        Inherits Form

        Private ReadOnly m_Providers As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "DisplayName"}
        Private ReadOnly m_Inputs As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2}
        Private ReadOnly m_Search As New Button With {.Text = "Suchen", .Dock = DockStyle.Top}
        Public ReadOnly Property Result As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoGenerateColumns = True, .Name = "dgResult"}
        ''' <summary>The input control of each parameter: a TextBox, or for a Boolean a list of "", "Ja", "Nein" (not set, yes, no).</summary>
        Public ReadOnly Property Inputs As New Dictionary(Of ISearchParameter, Control)

        Public Sub New()
            Text = "Suche"
            Size = New Size(1100, 700)
            Controls.Add(Result)
            Controls.Add(m_Search)
            Controls.Add(m_Inputs)
            Controls.Add(m_Providers)
            For Each provider As SearchProviderBase In PlugInManager.Instance.SearchProviders.Values
                m_Providers.Items.Add(provider)
            Next
            AddHandler m_Providers.SelectedIndexChanged, Sub() ShowParameters()
            AddHandler m_Search.Click, Sub() RunSearch()
            If m_Providers.Items.Count > 0 Then m_Providers.SelectedIndex = 0
        End Sub

        Private ReadOnly Property Provider As SearchProviderBase
            Get
                Return CType(m_Providers.SelectedItem, SearchProviderBase)
            End Get
        End Property

        Private Sub ShowParameters()
            m_Inputs.Controls.Clear()
            Inputs.Clear()
            For Each p As ISearchParameter In Provider.Parameters
                Dim input As Control
                If p.DataType Is GetType(Boolean) Then
                    Dim choice As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                    choice.Items.AddRange({"", "Ja", "Nein"})
                    choice.SelectedIndex = 0
                    input = choice
                Else
                    input = New TextBox With {.Text = If(p.Value, "").ToString(), .Width = 300}
                End If
                Dim sp As SearchParameter = TryCast(p, SearchParameter)
                If sp IsNot Nothing AndAlso Not String.IsNullOrEmpty(sp.Description) Then Call New ToolTip().SetToolTip(input, sp.Description)
                m_Inputs.Controls.Add(New Label With {.Text = p.Caption, .AutoSize = True, .Anchor = AnchorStyles.Left})
                m_Inputs.Controls.Add(input)
                Inputs(p) = input
            Next
        End Sub

        ''' <summary>Sets each parameter's value from its input (empty text gives no value) and runs the search.</summary>
        Public Sub RunSearch()
            For Each entry In Inputs
                If entry.Key.DataType Is GetType(Boolean) Then
                    entry.Key.Value = If(entry.Value.Text = "", Nothing, CObj(entry.Value.Text = "Ja"))
                Else
                    entry.Key.Value = entry.Value.Text
                End If
            Next
            Dim list As ISearchResultList = Provider.Search(Provider.Parameters)
            Result.DataSource = If(list Is Nothing, Nothing, list.Data)
            Dim found As SearchResult = TryCast(list, SearchResult)
            If found Is Nothing Then Return
            For Each column As DataGridViewColumn In Result.Columns
                column.Visible = found.VisibleColumns.Contains(column.DataPropertyName)
                If found.Captions.ContainsKey(column.DataPropertyName) Then column.HeaderText = found.Captions(column.DataPropertyName)
            Next
        End Sub
    End Class

End Namespace
