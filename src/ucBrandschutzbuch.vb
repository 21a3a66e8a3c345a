' Declares the designer-managed part of a user control that disposes its component container and
' then its base class. It also declares the control's state: shared catalog and heading values,
' references to child controls and security policies, a data table, an end event, and a set of
' public string key constants.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports TORTERIODocPlugIn
Imports Microsoft.Reporting.WinForms
Imports TORTERIO.Plugin.CommonControls
Imports TORTERIO.TORTERIOObjectLibrary
Imports TORTERIO.Persistence
Imports System.Windows.Forms.Integration
Imports TORTERIO.PlugIn.CommonControls
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucBrandschutzbuch
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class still releases its resources even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not during
            ' finalization, and only if the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer


#Region "Attribute"

    ''' <summary>
    ''' These are Shared fields, so every instance of the control reads and writes one common value;
    ''' setting one in any instance changes it for all of them.
    ''' </summary>
    Public Shared m_DocCatID As Integer = 701
    Public Shared m_DocWID As Integer = 120
    Public Shared m_BSBAdresse As String = ""
    Public Shared m_Ueberschrifttext As String = ""

    Private Const Brandschutzplaene_Custom As String = "RKVView.FMSTree.FOLDER_BRANDSCHUTZPLAENE_CUSTOM"

    'Deklaration des DataSet, der für den Report benötigt wird
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource

    Private m_brandAutoID As Integer

    Private m_pluginmanager As TORTERIO.PlugInLib.PlugInManager
    Private m_ucBrowser As ucBrowser
    Private m_ucPlan As ucPlan
    Private m_ucDokument As ucDocument
    Private m_ucUebung As ucUebung
    ''' <summary>
    ''' This field is Public while its sibling fields are Private, so outside code can reach this
    ''' child control directly.
    ''' </summary>
    Public m_ucEigenkontrolle As ucEigenkontrolle
    Private m_ucRundgang As ucRundgang
    Private m_ucExterneInfo As ucExterneBrandschutz
    Private m_ucVeranstaltungsbuch As ucVeranstaltungsbuch
    Private m_ucFreigabeUebersicht As ucFreigabescheinUebersicht
    Private m_BrandbuchId As Integer
    Private m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy
    Private m_SecPolicyBrandschutzbuchVorlage As DRARALIOSecurityPolicy
    Private m_SecPolicyVorgesetzter As DRARALIOSecurityPolicy
    Private m_SecPolicyBrandschutzbuchDefinitionBearbeiten As DRARALIOSecurityPolicy

    Public Event BrandschutzEnde As BrandschutzEndeEventHandler

    Private m_dt As System.Data.DataTable

#End Region

#Region "Property"

    ''' <summary>
    ''' Public constants are copied into the code that uses them, so changing a value means
    ''' recompiling those callers. Compare these keys with their exact casing: the default binary
    ''' comparison treats "veranstaltungsbuch" as different from "Veranstaltungsbuch".
    ''' </summary>
    Public Const cBrowser As String = "ie"
    Public Const cLink As String = "link"
    Public Const cDokument As String = "doc"
    Public Const cPlan As String = "plan"
    Public Const cUebung As String = "uebung"
    Public Const cEigen As String = "eigen"
    Public Const cRundgang As String = "rundgang"
    Public Const cExterneInfo As String = "externeInfo"
    Public Const cDokumentBrandschutz As String = "docBrandschutz"
    Public Const cVeranstaltungsbuch As String = "Veranstaltungsbuch"
    Public Const cFreigabeschein As String = "freigabeschein"

#End Region


End Class
