' Registers a search provider with the plug-in manager, and supplies a date-picker column, cell
' and editing control for DataGridView. When a plug-in manager exists and no provider has been
' made yet, constructing BrsMain_Service creates the shared BrandschutzSearchProvider from the
' active project's default data source and adds it under its Guid. The provider declares its
' filter parameters, two of them booleans backed by SQL CASE expressions. It queries through
' Dblayer, drops rows by per-row read policy and by PNR assignment, and fills a result with a
' fixed column layout. CalendarColumn holds CalendarCell templates; each cell loads its value into
' a CalendarEditingControl, and the control passes key presses back to the cell so that Back or
' Delete can empty the value.
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.XMLDocument
Imports TORTERIO.TORTERIO2DEngine.TORTERIOGraphObjects
Imports TORTERIO.TORTERIO2DEngine.TORTERIODocuments
Imports TORTERIO.TORTERIOCollections
Imports TORTERIO.TORTERIOModel

''' <summary>
''' Project: Brandschutz_TBA<br></br>
''' Date: 05.01.04<br></br>
''' ******************************<br></br>
''' -> bietet Klasse BrsMain_Service (Main-Plugin)
''' </summary>
''' <remarks></remarks>
<PlugInLib.PlugInInfo("Brandschutz_Service", False, "Brandschutz Service.", True),
 PlugInLib.SecurityInfoAttribute("Brandschutz")>
Public Class BrsMain_Service
    Implements TORTERIO.PlugInLib.IPlugIn


    Public Event PlugInClosed As PlugInLib.PlugInClosedHandler Implements PlugInLib.IPlugIn.PlugInClosed
    Public Event PlugInError As PlugInLib.PlugInErrorHandler Implements PlugInLib.IPlugIn.PlugInError


    ''' <summary>
    ''' Registering the search provider happens here; InitializePlugIn and the other interface
    ''' members do no setup of their own.
    ''' </summary>
    Public Sub New()
        RegisterSearchProvider()
    End Sub

    Private Sub RegisterSearchProvider()
        ' Without a running plug-in manager nothing is created, so a later construction made while
        ' the manager exists can still register.
        If TORTERIO.PlugInLib.PlugInManager.Instance IsNot Nothing Then
            ' The shared Instance stops a second registration when the plug-in class is
            ' constructed again; the first provider stays in use under its Guid key.
            If BrandschutzSearchProvider.Instance Is Nothing Then
                ' The data source is read from the active project at this moment and kept by the
                ' provider; nothing here replaces it later.
                BrandschutzSearchProvider.Instance = New BrandschutzSearchProvider(XMLProject.ActiveProject.DefaultDataSource)
                TORTERIO.PlugInLib.PlugInManager.Instance.SearchProviders.Add(BrandschutzSearchProvider.Instance.Id, BrandschutzSearchProvider.Instance)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns True without using either document, so initialisation always reports success.
    ''' </summary>
    Public Function InitializePlugIn(GraphDoc As TORTERIOGDocument, CurrXMLDoc As XMLDoc) As Boolean Implements TORTERIO.PlugInLib.IPlugIn.InitializePlugIn
        Return True
    End Function

    ''' <summary>
    ''' The plug-in offers no container form, menu, docking window or manager reference: these
    ''' getters return Nothing and the setters discard the value.
    ''' </summary>
    Public Property ContainerForm As System.Windows.Forms.Form Implements TORTERIO.PlugInLib.IPlugIn.ContainerForm
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)

        End Set
    End Property

    Public Property ContainerFormMenu As System.Windows.Forms.MenuStrip Implements TORTERIO.PlugInLib.IPlugIn.ContainerFormMenu
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.MenuStrip)

        End Set
    End Property

    Public Property DockingForm As WeifenLuo.WinFormsUI.Docking.IDockContent Implements TORTERIO.PlugInLib.IPlugIn.DockingForm
        Get
            Return Nothing
        End Get
        Set(ByVal Value As WeifenLuo.WinFormsUI.Docking.IDockContent)

        End Set
    End Property

    Public Property PlugInManager As TORTERIO.PlugInLib.PlugInManager Implements TORTERIO.PlugInLib.IPlugIn.PlugInManager
        Get
            Return Nothing
        End Get
        Set(ByVal value As TORTERIO.PlugInLib.PlugInManager)

        End Set
    End Property



    ''' <summary>
    ''' Host notifications from here on are accepted and ignored.
    ''' </summary>
    Public Sub CollectedDataChanged(ByVal sender As Object) Implements TORTERIO.PlugInLib.IPlugIn.CollectedDataChanged

    End Sub

    Public Sub GraphDocChanged(ByVal GraphDoc As TORTERIOGDocument) Implements TORTERIO.PlugInLib.IPlugIn.GraphDocChanged

    End Sub

    Public Sub InitializeContainerForm() Implements TORTERIO.PlugInLib.IPlugIn.InitializeContainerForm

    End Sub

    Public Sub PublishInformation(ByVal Receiver As String, ByVal Sender As String, ByVal Key As String, ByVal Data As Object) Implements TORTERIO.PlugInLib.IPlugIn.PublishInformation

    End Sub

    Public Sub SelectedGraphElementsChanged(ByVal Elements As TORTERIO.TORTERIOCollections.TORTERIOHashArrayList) Implements TORTERIO.PlugInLib.IPlugIn.SelectedGraphElementsChanged

    End Sub

    Public Sub UpgradeElementProperties(ByVal BaseElement As TORTERIOGBase, ByVal Values As XMLStructure.TORTERIOTypeDescriptor) Implements TORTERIO.PlugInLib.IPlugIn.UpgradeElementProperties

    End Sub

    Public Sub UpgradeTypeDescriptorBeforSelect(ByVal SelectedObject As XMLStructure.TORTERIOTypeDescriptor) Implements TORTERIO.PlugInLib.IPlugIn.UpgradeTypeDescriptorBeforSelect

    End Sub

    Public Sub XMLDocChanged(ByVal CurrXMLDoc As XMLDoc) Implements TORTERIO.PlugInLib.IPlugIn.XMLDocChanged

    End Sub

    ''' <summary>
    ''' Every information query answers Nothing, whatever the key.
    ''' </summary>
    Public Function QueryInformation(ByVal Key As String, ByVal Queried As String, ByVal sender As String) As Object Implements TORTERIO.PlugInLib.IPlugIn.QueryInformation
        Return Nothing
    End Function

    ''' <summary>
    ''' Shutdown always reports success; the registered search provider is not removed.
    ''' </summary>
    Public Function ShutDownPlugIn() As Boolean Implements TORTERIO.PlugInLib.IPlugIn.ShutDownPlugIn
        Return True
    End Function
End Class

''' <summary>
''' Turns parameter values into a WHERE clause and runs the query through Dblayer. It then filters
''' the returned rows by security policy and PNR assignment and copies the rest into a result whose
''' columns AddResultColumns fixes. Its ID, title and sort columns (AutoID, Inhalt, SortDate) must
''' exist in that layout.
''' </summary>
Public Class BrandschutzSearchProvider
    Inherits TORTERIO.Search.SearchProviderBase

    ''' <summary>
    ''' Shared slot filled by BrsMain_Service.RegisterSearchProvider; while it holds a provider, no
    ''' further provider is created.
    ''' </summary>
    Shared Property Instance As BrandschutzSearchProvider

    ''' <summary>
    ''' Data source given at construction; Search uses it both to build query parameters and to run
    ''' the query.
    ''' </summary>
    Private m_ds As TORTERIODataSource


    ''' <summary>
    ''' SQL expression that yields 1 when at least one month is flagged in pv.[Eigenkontrolle-...]
    ''' but its matching month column (jan to Dez) is 0 or NULL, and 0 otherwise. Example: March
    ''' flagged and Mar NULL gives isnull(Mar,0) = 0, so the row scores 1 even if every other month
    ''' is recorded. The offen parameter compares this value with its boolean input.
    ''' </summary>
    Private ReadOnly Property SQLOpen As String
        Get
            Return " case when (
		   (pv.[Eigenkontrolle-Jänner]    = 1 and isnull(jan,0) = 0) or
           (pv.[Eigenkontrolle-Februar]   = 1 and isnull(feb,0) = 0) or
           (pv.[Eigenkontrolle-März]      = 1 and isnull(Mar,0) = 0) or
           (pv.[Eigenkontrolle-April]     = 1 and isnull(Apr,0) = 0) or
           (pv.[Eigenkontrolle-Mai]       = 1 and isnull(Mai,0) = 0) or
           (pv.[Eigenkontrolle-Juni]      = 1 and isnull(Jun,0) = 0) or
           (pv.[Eigenkontrolle-Juli]      = 1 and isnull(Jul,0) = 0) or
           (pv.[Eigenkontrolle-August]    = 1 and isnull(Aug,0) = 0) or
           (pv.[Eigenkontrolle-September] = 1 and isnull(Sep,0) = 0) or
           (pv.[Eigenkontrolle-Oktober]   = 1 and isnull(Okt,0) = 0) or
           (pv.[Eigenkontrolle-November]  = 1 and isnull(Nov,0) = 0) or
           (pv.[Eigenkontrolle-Dezember]  = 1 and isnull(Dez,0) = 0)) 
		   then 1 else 0 end "
        End Get
    End Property
    ''' <summary>
    ''' Same test as SQLOpen, but a month counts only once it has passed: the row's Jahr lies before
    ''' the current year, or equals it and the current month is later. Example: March flagged and
    ''' unrecorded in a current-year row scores 0 during March and 1 from April on, while a row from
    ''' last year scores 1 at once. For December the current-year month test can never pass, so only
    ''' earlier years count.
    ''' </summary>
    Private ReadOnly Property SQLUeberfaellig As String
        Get
            Return " case when (((pv.[Eigenkontrolle-Jänner]    = 1 and isnull(jan,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 1 ))) or
           ((pv.[Eigenkontrolle-Februar]   = 1 and isnull(feb,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 2 ))) or
           ((pv.[Eigenkontrolle-März]      = 1 and isnull(Mar,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 3 ))) or
           ((pv.[Eigenkontrolle-April]     = 1 and isnull(Apr,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 4 ))) or
           ((pv.[Eigenkontrolle-Mai]       = 1 and isnull(Mai,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 5 ))) or
           ((pv.[Eigenkontrolle-Juni]      = 1 and isnull(Jun,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 6 ))) or
           ((pv.[Eigenkontrolle-Juli]      = 1 and isnull(Jul,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 7 ))) or
           ((pv.[Eigenkontrolle-August]    = 1 and isnull(Aug,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 8 ))) or
           ((pv.[Eigenkontrolle-September] = 1 and isnull(Sep,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 9 ))) or
           ((pv.[Eigenkontrolle-Oktober]   = 1 and isnull(Okt,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 10))) or
           ((pv.[Eigenkontrolle-November]  = 1 and isnull(Nov,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 11))) or
           ((pv.[Eigenkontrolle-Dezember]  = 1 and isnull(Dez,0) = 0) and (Jahr < year(GETDATE()) or (Jahr = year(GETDATE()) and MONTH(GETDATE()) > 12)))) then 1 else 0 end"
        End Get
    End Property
    ''' <summary>
    ''' Sets the base-class metadata fields and then the parameter list; each instance gets a fresh
    ''' Guid, which RegisterSearchProvider uses as the registration key.
    ''' </summary>
    Public Sub New(ds As TORTERIODataSource)
        m_Id = Guid.NewGuid()
        m_ds = ds
        m_Name = "BrandschutzSearchProvider"
        m_DisplayName = "Suchen im Brandschutz"
        m_Description = m_DisplayName
        m_PluginName = "Brandschutz"
        m_PluginIcon = My.Resources.PlugInIcon
        ' These three column names must match columns added in AddResultColumns, where SortDate,
        ' AutoID and Inhalt are all added.
        m_SortDateColumn = "SortDate"
        m_ItemIDColumn = "AutoID"
        m_ItemTitleColumn = "Inhalt"
        AddParameters()
    End Sub

    ''' <summary>
    ''' Rebuilds m_Parameters from scratch, so calling it again replaces the list rather than
    ''' appending to it.
    ''' </summary>
    Private Sub AddParameters()
        m_Parameters = New List(Of TORTERIO.Search.ISearchParameter)

        ' The seven free-text filters share one form (name, display label, String type, an empty
        ' string and True); the first argument is used as given, with norm.norm keeping its table
        ' prefix.
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("Objekttyp", "Objekttype",
                                                        GetType(String), "",
                                                        True))
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("Wirtschaftskoerper", "Wirtschaftskörper",
                                                        GetType(String), "",
                                                        True))
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("Bez", "Objektbezeichnung",
                                                        GetType(String), "",
                                                        True))
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("norm.norm", "Norm",
                                                        GetType(String), "",
                                                        True))
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("Obergruppenname", "Obergruppe",
                                                        GetType(String), "",
                                                        True))
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("Inhalt", "Inhalt",
                                                        GetType(String), "",
                                                        True))
        m_Parameters.Add(New TORTERIO.Search.SearchParameter("Zielsetzung", "Ziel",
                                                        GetType(String), "",
                                                        True))

        ' Both year filters point at the same Jahr column, given as the last argument, and carry a
        ' hint that accepts a year or one of the $JAHR$, $VORJAHR$ and $NACHJAHR$ tokens.
        Dim searchparamvon As New TORTERIO.Search.SearchParameter("vonJahr", "von Jahr",
                                                        GetType(String),
                                                        TORTERIO.Search.ISearchParameter.Dataxs.Equal,
                                                        "Geben Sie ein Jahr oder $JAHR$ für das aktuelle Jahr, $VORJAHR$ für das vorherige Jahr, $NACHJAHR$ für das nächste Jahr ein",
                                                        False,
                                                        "Jahr")
        Dim searchparambis As New TORTERIO.Search.SearchParameter("bisJahr", "bis Jahr",
                                                        GetType(String),
                                                        TORTERIO.Search.ISearchParameter.Dataxs.Equal,
                                                        "Geben Sie ein Jahr oder $JAHR$ für das aktuelle Jahr, $VORJAHR$ für das vorherige Jahr, $NACHJAHR$ für das nächste Jahr ein",
                                                        False,
                                                        "Jahr")
        ' With >= on vonJahr and <= on bisJahr the two filters bound an inclusive range; for
        ' example, von 2019 and bis 2021 keep rows with Jahr 2019, 2020 and 2021.
        searchparamvon.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.GreaterThanOrEqual
        searchparambis.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.LessThanOrEqual
        ' The boolean filters carry a SQL expression in place of a column name, so they apply to
        ' the computed 0/1 value of SQLOpen or SQLUeberfaellig.
        Dim searchparamoffen As New TORTERIO.Search.SearchParameter("offen", "Offen",
                                                        GetType(Boolean),
                                                        Nothing,
                                                        TORTERIO.SearchTypeEnum.Bool, SQLOpen)
        Dim searchparamueberfaellig As New TORTERIO.Search.SearchParameter("Ueberfaellig", "Überfällig",
                                                        GetType(Boolean),
                                                        Nothing,
                                                        TORTERIO.SearchTypeEnum.Bool, SQLUeberfaellig)
        ' Equal compares that computed 0 or 1 with the filter value.
        searchparamoffen.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.Equal
        searchparamueberfaellig.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.Equal
        ' The year and boolean filters are added after the free-text ones, so they come last in
        ' m_Parameters order.
        m_Parameters.Add(searchparamvon)
        m_Parameters.Add(searchparambis)

        m_Parameters.Add(searchparamoffen)
        m_Parameters.Add(searchparamueberfaellig)
    End Sub

    ''' <summary>
    ''' Returns a result with the fixed column layout, possibly without rows, or Nothing after an
    ''' exception, which is shown in a message box. Three inherited policies steer it:
    ''' BrandschutzBuch decides whether to query at all, Brandschutz and BrandschutzBuch together
    ''' decide the per-row read checks, and BrandschutzbuchEigenkontrolleMitPersonenzuweisung
    ''' decides the PNR filter.
    ''' </summary>
    Public Overrides Function Search(Parameter As List(Of TORTERIO.Search.ISearchParameter)) As TORTERIO.Search.ISearchResultList
        Try
            ' Each policy is looked up once per search, not once per row.
            Dim SecpolEigen = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzbuchEigenkontrolleMitPersonenzuweisung")
            Dim sec As DRARALIOSecurity.DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("Brandschutz")
            Dim SecpolBuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
            Dim result = New TORTERIO.Search.SearchResult
            Dim ret As DataTable = Nothing
            Dim sqlwhere As String = ""
            ' At a BrandschutzBuch group level of exactly 9999 no query runs and ret stays
            ' Nothing, so the caller gets the columns without any rows.
            If SecpolBuch.GroupLevel <> 9999 Then
                ' Filter values go into data-source parameters built by the lambda, not into
                ' the SQL text; Item1 is the WHERE clause, Item2 the parameters it names.
                Dim where = GetSQLWhere(Parameter, True, Function(name, value) (m_ds.GetNewParameter(name, value)))
                sqlwhere = where.Item1
                ret = Dblayer.GetEigenkontrolleSearch(m_ds, sqlwhere, where.Item2.ToArray())
                If ret IsNot Nothing Then
                    ' Row checks run only when both levels exceed 100. Example: Brandschutz at 500
                    ' checks each row against the Brandschutz policy for its LIEGID; Brandschutz
                    ' at 9999 with BrandschutzBuch at 500 checks against BrandschutzBuch instead;
                    ' a level of 100 or less on either keeps every row at this step.
                    If sec.GroupLevel > 100 AndAlso SecpolBuch.GroupLevel > 100 Then
                        ' Rows are collected first and removed after the loop, because removing
                        ' from a DataTable's Rows while For Each enumerates it throws.
                        Dim rowToRemove As New ArrayList
                        For Each row As DataRow In ret.Rows
                            Try
                                If sec.GroupLevel < 9999 Then
                                    Dim policy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("Brandschutz", row.Item("LIEGID").ToString)
                                    If policy.AllowRead = False Then
                                        rowToRemove.Add(row)
                                    End If
                                ElseIf SecpolBuch.GroupLevel < 9999 Then
                                    Dim policy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("BrandschutzBuch", row.Item("LIEGID").ToString)
                                    If policy.AllowRead = False Then
                                        rowToRemove.Add(row)
                                    End If
                                End If
                            Catch ex As Exception
                                ' A row whose LIEGID lookup or policy check fails is dropped
                                ' rather than shown.
                                rowToRemove.Add(row)
                            End Try
                        Next
                        For Each row As DataRow In rowToRemove
                            ret.Rows.Remove(row)
                        Next

                    End If
                    ' With the assignment policy above 100 and not 9999, only rows whose pnrs
                    ' text contains the current user's PNR remain. The PNR must stand as a whole
                    ' entry, not adjoined by further letters or digits. A DBNull pnrs becomes an
                    ' empty string and drops the row.
                    If SecpolEigen.GroupLevel > 100 AndAlso SecpolEigen.GroupLevel <> 9999 Then
                        Dim rowToRemove As New ArrayList
                        For Each row As DataRow In ret.Rows
                            Dim user = DRARALIOSecurityProvider.CurrentUser.PNR
                            If Dblayer.ContainsPnr(row.Item("pnrs").ToString, user) = False Then
                                rowToRemove.Add(row)
                            End If
                        Next
                        For Each row As DataRow In rowToRemove
                            ret.Rows.Remove(row)
                        Next
                    End If
                End If
            End If
            ' Columns are added even when no query ran, so every successful search returns the
            ' same layout.
            AddResultColumns(result)
            If ret IsNot Nothing Then
                DataToResult(ret, result)
            End If
            Return result
        Catch ex As Exception
            MsgBox("Fehler beim Suchen nach Eigenkontrollen." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try
        ' Reached only after the Catch, so callers must handle Nothing.
        Return Nothing
    End Function
    ''' <summary>
    ''' Fixes the result layout. The columns passed True come first, then those passed False, which
    ''' are AutoID, the twelve month columns the SQL expressions read, twelve Ber columns and
    ''' SortDate.
    ''' </summary>
    Sub AddResultColumns(ByRef result As TORTERIO.Search.SearchResult)
        If result IsNot Nothing Then
            AddResultColumn(result, "rkv_id", "RKV-ID", GetType(String), True)
            AddResultColumn(result, "BrandBuchID", "Brandschutzbuch-ID", GetType(String), True)
            AddResultColumn(result, "Jahr", "Jahr", GetType(String), True)
            AddResultColumn(result, "OberGrpID", "Obegruppen-ID", GetType(String), True)
            AddResultColumn(result, "Inhalt", "Inhalt", GetType(String), True)
            AddResultColumn(result, "Zielsetzung", "Zielsetzung", GetType(String), True)
            AddResultColumn(result, "Hinweis", "Hinweis", GetType(String), True)
            AddResultColumn(result, "KontrolleJahr", "Kontrolle Jahr", GetType(String), True)
            AddResultColumn(result, "zustaendig", "Zuständig", GetType(String), True)
            AddResultColumn(result, "Quittierung", "Quittierung", GetType(String), True)
            AddResultColumn(result, "Obergruppenname", "Obergruppenname", GetType(String), True)
            AddResultColumn(result, "Norm", "Norm", GetType(String), True)
            AddResultColumn(result, "Wirtschaftskoerper", "Wirtschaftskoerper", GetType(String), True)
            AddResultColumn(result, "Ort", "Ort", GetType(String), True)
            AddResultColumn(result, "Objekttyp", "Objekttyp", GetType(String), True)
            AddResultColumn(result, "BEZ", "Bezeichnung", GetType(String), True)
            AddResultColumn(result, "NUTZ", "Nutzung", GetType(String), True)
            AddResultColumn(result, "mangel", "Mangel", GetType(String), True)
            AddResultColumn(result, "normtext", "Normtext", GetType(String), True)
            ' Ueberfaellig and offen are Boolean and share their names with the two boolean
            ' filters.
            AddResultColumn(result, "Ueberfaellig", "Überfällig", GetType(Boolean), True)
            AddResultColumn(result, "offen", "Offen", GetType(Boolean), True)


            ' AutoID and SortDate, set in the constructor as the provider's item-ID and sort
            ' columns, sit in the False group.
            AddResultColumn(result, "AutoID", "AutoID", GetType(String), False)
            AddResultColumn(result, "jan", "jan", GetType(Boolean), False)
            AddResultColumn(result, "feb", "feb", GetType(Boolean), False)
            AddResultColumn(result, "Mar", "Mar", GetType(Boolean), False)
            AddResultColumn(result, "Apr", "Apr", GetType(Boolean), False)
            AddResultColumn(result, "Mai", "Mai", GetType(Boolean), False)
            AddResultColumn(result, "Jun", "Jun", GetType(Boolean), False)
            AddResultColumn(result, "Jul", "Jul", GetType(Boolean), False)
            AddResultColumn(result, "Aug", "Aug", GetType(Boolean), False)
            AddResultColumn(result, "Sep", "Sep", GetType(Boolean), False)
            AddResultColumn(result, "Okt", "Okt", GetType(Boolean), False)
            AddResultColumn(result, "Nov", "Nov", GetType(Boolean), False)
            AddResultColumn(result, "Dez", "Dez", GetType(Boolean), False)

            AddResultColumn(result, "BerJan", "BerJan", GetType(Boolean), False)
            AddResultColumn(result, "BerFeb", "BerFeb", GetType(Boolean), False)
            AddResultColumn(result, "BerMar", "BerMar", GetType(Boolean), False)
            AddResultColumn(result, "BerApr", "BerApr", GetType(Boolean), False)
            AddResultColumn(result, "BerMai", "BerMai", GetType(Boolean), False)
            AddResultColumn(result, "BerJun", "BerJun", GetType(Boolean), False)
            AddResultColumn(result, "BerJul", "BerJul", GetType(Boolean), False)
            AddResultColumn(result, "BerAug", "BerAug", GetType(Boolean), False)
            AddResultColumn(result, "BerSep", "BerSep", GetType(Boolean), False)
            AddResultColumn(result, "BerOkt", "BerOkt", GetType(Boolean), False)
            AddResultColumn(result, "BerNov", "BerNov", GetType(Boolean), False)
            AddResultColumn(result, "BerDez", "BerDez", GetType(Boolean), False)

            AddResultColumn(result, "SortDate", "SortDate", GetType(DateTime), False)
        End If
    End Sub
End Class

''' <summary>
''' DataGridView column whose cells are CalendarCell; its EditOnEnter flag is read by
''' CalendarCell.OnEnter.
''' </summary>
Public Class CalendarColumn
    Inherits DataGridViewColumn

    ''' <summary>
    ''' When True, entering a cell of this column starts editing at once; the default is False.
    ''' </summary>
    Private m_EditOnEnter As Boolean = False
    Property EditOnEnter As Boolean
        Get
            Return m_EditOnEnter
        End Get
        Set(value As Boolean)
            m_EditOnEnter = value
        End Set
    End Property

    Public Sub New()
        ' The CalendarCell passed here becomes the template for the column's cells.
        MyBase.New(New CalendarCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Rejects any template that is neither a CalendarCell nor a subclass of it; Nothing is
            ' passed through to the base setter.
            If value IsNot Nothing AndAlso
                    Not GetType(CalendarCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class


''' <summary>
''' Text box cell that stores DateTime values, shows them as short dates and edits them with
''' CalendarEditingControl.
''' </summary>
Public Class CalendarCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' Holds the editing control last attached by InitializeEditingControl.
    ''' </summary>
    Private m_EditControl As CalendarEditingControl

    Public Sub New()
        ' "d" is the short date pattern of the current culture.
        Me.Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' The base call comes first so that the grid's EditingControl is already prepared for this
        ' cell before it is cast.
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The DirectCast relies on EditType naming CalendarEditingControl, so the grid's editing
        ' control is of that type.
        Dim ctl As CalendarEditingControl = DirectCast(Me.DataGridView.EditingControl, CalendarEditingControl)
        Try
            ' DBNull.ToString gives an empty string, so an empty cell shows a blank picker. Text
            ' that CDate cannot parse, or a Nothing value, throws; the exception is swallowed and
            ' the picker keeps its previous value.
            If Me.Value.ToString <> String.Empty Then
                ctl.Value = CDate(Me.Value.ToString)
            Else
                ctl.Value = Nothing
            End If
        Catch ex As Exception

        End Try
        ' Set outside the Try so that the key hook is attached even when the value could not be
        ' loaded.
        ctl.KeyDownCallback = AddressOf CalendarEditingControl_KeyDown
        m_EditControl = ctl
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(DateTime)
        End Get
    End Property

    ''' <summary>
    ''' A new row's cell starts with the current date and time.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return DateTime.Now
        End Get
    End Property

    Protected Overrides Sub OnLeave(ByVal rowIndex As Integer, ByVal throughMouseClick As Boolean)
        MyBase.OnLeave(rowIndex, throughMouseClick)
    End Sub

    ''' <summary>
    ''' Editing starts on entry only when the owning column is a CalendarColumn with EditOnEnter set
    ''' and the cell belongs to a grid.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal rowIndex As Integer, ByVal throughMouseClick As Boolean)
        MyBase.OnEnter(rowIndex, throughMouseClick)

        If Me.OwningColumn IsNot Nothing AndAlso
                TypeOf Me.OwningColumn Is CalendarColumn AndAlso
                DirectCast(Me.OwningColumn, CalendarColumn).EditOnEnter AndAlso
                Me.DataGridView IsNot Nothing Then

            ' False asks the grid not to select all content of the editing control.
            Me.DataGridView.BeginEdit(False)
        End If
    End Sub

    ''' <summary>
    ''' Back or Delete clears the cell to DBNull and detaches the editing control. The keys get here
    ''' because EditingControlWantsInputKey keeps both for the control and OnKeyDown forwards them.
    ''' Failures while clearing are ignored.
    ''' </summary>
    Private Sub CalendarEditingControl_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                Me.Value = DBNull.Value
                Me.DetachEditingControl()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

''' <summary>
''' The date picker a CalendarCell edits with: a DateTimePicker that the grid hosts as its editing control. An empty
''' Value shows a blank box; KeyDownCallback receives the keys pressed while editing.
''' </summary>
Public Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    ''' <summary>
    ''' The grid sets the grid reference and row index through the interface properties below.
    ''' </summary>
    Private m_Grid As DataGridView
    Private m_RowIndex As Integer
    ''' <summary>
    ''' Set on every value change and read by the grid through EditingControlValueChanged.
    ''' </summary>
    Private m_Changed As Boolean
    ''' <summary>
    ''' True while the control stands for no date; MyBase.Value still holds some date, so every read
    ''' goes through this flag.
    ''' </summary>
    Private m_Empty As Boolean

    ''' <summary>
    ''' Invoked by OnKeyDown after the base handling; CalendarCell sets it so that it can clear
    ''' itself on Back or Delete.
    ''' </summary>
    Property KeyDownCallback As KeyEventHandler

    Public Sub New()
        Me.Format = DateTimePickerFormat.Short
    End Sub

    ''' <summary>
    ''' Shadows the picker's Value to add an empty state; code that holds the control as a
    ''' DateTimePicker reaches the base property and never sees Nothing.
    ''' </summary>
    Public Shadows Property Value As Date?
        Get
            If m_Empty Then Return Nothing
            Return MyBase.Value
        End Get
        Set(value As Date?)
            ' Order matters: the flag is set before the base value changes, and assigning a
            ' different date runs OnValueChanged, which also clears the flag and switches to Short
            ' format.
            m_Empty = Not value.HasValue
            If value.HasValue Then MyBase.Value = value.Value
            ' Custom format with a single space shows a blank box for an empty value; in Short
            ' format CustomFormat has no effect.
            Me.Format = If(m_Empty, DateTimePickerFormat.Custom, DateTimePickerFormat.Short)
            Me.CustomFormat = " "
        End Set
    End Property

    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' An empty control gives "", otherwise the date as a short date string in the current
            ' culture.
            Return If(m_Empty, "", MyBase.Value.ToShortDateString())
        End Get
        Set(value As Object)
            ' Only non-empty strings are parsed; Nothing or "" leaves the current date and empty
            ' state unchanged, and text that CDate cannot parse throws.
            If TypeOf value Is String AndAlso value.ToString() <> "" Then Me.Value = CDate(value)
        End Set
    End Property

    Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return EditingControlFormattedValue
    End Function

    Public Sub ApplyCellStyleToEditingControl(style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = style.Font
    End Sub

    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return m_RowIndex
        End Get
        Set(value As Integer)
            m_RowIndex = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(key As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Masking with Keys.KeyCode drops modifiers, so Shift+Left is treated as Left. The listed
        ' keys always stay with the picker; any other key goes to the control only if the grid
        ' does not want it.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp, Keys.Back, Keys.Delete
                Return True
        End Select
        Return Not dataGridViewWantsInputKey
    End Function

    Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    ''' <summary>
    ''' False keeps the control in place when the value changes.
    ''' </summary>
    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return m_Grid
        End Get
        Set(value As DataGridView)
            m_Grid = value
        End Set
    End Property

    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return m_Changed
        End Get
        Set(value As Boolean)
            m_Changed = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    ''' <summary>
    ''' Any change of the underlying date, whether from the user or from code, ends the empty state,
    ''' marks the control changed and tells the grid the current cell is dirty before the
    ''' ValueChanged event fires.
    ''' </summary>
    Protected Overrides Sub OnValueChanged(e As EventArgs)
        m_Empty = False
        Me.Format = DateTimePickerFormat.Short
        m_Changed = True
        If m_Grid IsNot Nothing Then m_Grid.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Runs after the base handler, so the callback sees the key after the picker has processed
        ' it.
        If KeyDownCallback IsNot Nothing Then KeyDownCallback.Invoke(Me, e)
    End Sub
End Class
