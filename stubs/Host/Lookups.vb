' Stand-ins for the host's lookup controls and dialogs over T_FM_LOOKUP (bereich, subbereich, name → value_str).
Namespace TORTERIO.BLL

    ''' <summary>A combo box of the lookup values of (Bereich, SubBereich, DisplayName); SelValue is the chosen text.</summary>
    Public Class ComboLookupValues
        Inherits UserControl

        Private ReadOnly m_Combo As New ComboBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(m_Combo)
        End Sub

        Public Property Bereich As String
        Public Property SubBereich As String
        Public Property DisplayName As String

        Public Property SelValue As String
            Get
                Return m_Combo.Text
            End Get
            Set(value As String)
                m_Combo.Text = value
            End Set
        End Property

        ''' <summary>Fills the list from T_FM_LOOKUP; the text typed or chosen before stays.</summary>
        Public Sub LoadDaten(ds As TORTERIO.XMLStructure.TORTERIODataSource, withEmptyRow As Boolean)
            Dim current As String = m_Combo.Text
            m_Combo.Items.Clear()
            If withEmptyRow Then m_Combo.Items.Add("")
            Dim dt As DataTable = ds.RunQuery("select value_str from t_fm_lookup where bereich = @b and subbereich = @s and name = @n order by value_str",
                                              ds.GetNewParameter("@b", Bereich), ds.GetNewParameter("@s", SubBereich), ds.GetNewParameter("@n", DisplayName))
            For Each r As DataRow In dt.Rows
                m_Combo.Items.Add(r(0).ToString())
            Next
            m_Combo.Text = current
        End Sub
    End Class

End Namespace
