' Sets up the Freigabeschein user control. The constructor stores the data source, reference, id
' and copy flag in fields, reads the security policy and the current user, then builds the column
' layout of the three grids before loading data and attaching tooltips. Column setup runs before
' data loading, so the bound columns already exist when rows arrive. Any exception during
' construction is caught and shown through the log handler instead of being passed to the caller.
Imports TORTERIO.DocServer

Partial Public Class ucFreigabeschein
    Inherits System.Windows.Forms.UserControl

    Dim neinConfirmed As Boolean = False
    Dim skipConfirmation As Boolean = False


    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal FreigabescheinReference As Integer, ByVal freigabescheinId As Integer?, ByVal copyFreigabeschein As Boolean)
        Try
            InitializeComponent()
            m_ds = ds
            m_FreigabescheinReference = FreigabescheinReference
            m_FreigabescheinId = freigabescheinId
            m_copyFreigabeschein = copyFreigabeschein
            Dim secProvider As Secure.Interface.ISecurityProvider = TORTERIO.PlugInLib.PlugInManager.Instance.SecurityProvider
            m_SecPolicyBrandschutzbuch = secProvider.GetInheritedSecPolicy("BrandschutzBuch")

            ' When there is no current user, m_UID keeps its prior value.
            If secProvider.CurrentUser IsNot Nothing Then
                m_UID = secProvider.CurrentUser.ID
            End If
            ' Order matters: the grids need their explicit columns before LoadDaten binds data to
            ' them.
            LoadDGStruktur()
            LoadDaten()
            Dim ContextMenu = New ToolTip()
            Dim MassnahmenToolTip As String = "Maßnahmen verwalten"
            ContextMenu.SetToolTip(pbMassnahmen, MassnahmenToolTip)

            Dim AddMelderToolTip As String = "Melder hinzufügen"
            Dim MelderToolTip = New ToolTip()
            MelderToolTip.SetToolTip(bAddMelder, AddMelderToolTip)

            ' The id is cleared only after LoadDaten has run, so the copy is filled from the
            ' source record while the control afterwards holds no id.
            If copyFreigabeschein Then
                m_FreigabescheinId = Nothing
            End If
        Catch ex As Exception
            ' The control may remain partly initialised after this message, because construction
            ' continues without rethrowing.
            TORTERIO.LogHandler.ShowError(GetType(ucFreigabeschein), "Fehler beim Laden. " & vbNewLine & ex.Message, ex)
        End Try
    End Sub


    Private Sub LoadDGStruktur()
        ' With auto-generation off, only the columns added below appear, whatever properties the
        ' bound rows carry.
        dgNachkontrolle.AutoGenerateColumns = False
        dgMeldergruppe.AutoGenerateColumns = False
        dgMassnahmen.AutoGenerateColumns = False

        TORTERIO.BLL.FMCommon.AddDatumColumnToDG(dgNachkontrolle, "colDatum", "Datum",
                                            "Datum", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "dd.MM.yyyy",
                                            DataGridViewContentAlignment.MiddleLeft)
        ' This column binds the same "Datum" field as the one above and shows only its time part,
        ' so one value fills two columns.
        TORTERIO.BLL.FMCommon.AddDatumColumnToDG(dgNachkontrolle, "colUhrzeit", "Uhrzeit",
                                            "Datum", 80, DataGridViewAutoSizeColumnsMode.None, False, True, "HH:mm:ss",
                                            DataGridViewContentAlignment.MiddleLeft)

        TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgNachkontrolle, "colKommentar", "Kommentar",
                                              "Kommentar", 100, 300,
                                              DataGridViewAutoSizeColumnsMode.None, False, True, "",
                                              DataGridViewContentAlignment.MiddleLeft, Nothing)

        TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgNachkontrolle, "colName", "Name",
                                              "IDENT", 100, 150,
                                              DataGridViewAutoSizeColumnsMode.None, True, True, "",
                                              DataGridViewContentAlignment.MiddleLeft, Nothing)

        ' Unbound image column showing the person-select icon on every row.
        TORTERIO.BLL.FMCommon.AddImageColumnToDG(dgNachkontrolle, "colPerson", My.Resources.PersonSelect, 30, Nothing)

        ' Each grid gets its own delete column after its data columns, so it is the rightmost one.
        TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgNachkontrolle)
        ' Meldergruppe
        TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgMeldergruppe, "colMelder",
                                              "Melder", "Melder", 100, 270, DataGridViewAutoSizeColumnsMode.None, True, True, "",
                                              DataGridViewContentAlignment.MiddleLeft, Nothing)

        TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgMeldergruppe)

        ' Maßnahmen
        TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgMassnahmen, "colMassnahmen", "Maßnahmen",
                                              "DISPLAY_NAME", 500, 515,
                                              DataGridViewAutoSizeColumnsMode.None, True, True, "",
                                              DataGridViewContentAlignment.MiddleLeft, Nothing)

        TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgMassnahmen)

    End Sub

End Class
