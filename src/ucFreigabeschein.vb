' Declares the child controls and the state fields of a Windows Forms user control, built as a
' designer-generated partial class. The fields hold a data source, two DataTables, integer and
' string identifiers, a copy flag, a security policy and a plug-in manager.
Imports TORTERIO.TORTERIOUtil
Imports TORTERIO.PlugInLib
Imports TORTERIO.RKVView.Classes.BaseUtils
Imports Secure.Interface
Imports TORTERIO.Utilities
Imports TORTERIO.XMLStructure

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucFreigabeschein
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents so that methods with Handles clauses can bind to their
    ''' events without AddHandler.
    ''' </summary>
    Friend WithEvents tlpNachkontrolle As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbNachkontrolle As System.Windows.Forms.Label
    Friend WithEvents nudNachkontrolleStunden As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbNachkontrolleDauerText As System.Windows.Forms.Label
    Friend WithEvents lbNachkontrolleStunden As System.Windows.Forms.Label
    Friend WithEvents dgNachkontrolle As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbKeinRisiko As System.Windows.Forms.RadioButton
    Friend WithEvents rbKeineBrandWache As System.Windows.Forms.RadioButton
    Friend WithEvents rbNichtZeitweise As System.Windows.Forms.RadioButton
    Friend WithEvents cmsMassnahmen As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' A ToolStripComboBox sits inside the context menu strip's items, so its value can be picked
    ''' from the menu itself next to the add item.
    ''' </summary>
    Friend WithEvents cmsMassnahmenComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmsMassnahmeAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgMassnahmen As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbFirmaDurchfuehrenden As System.Windows.Forms.TextBox
    Friend WithEvents tbFirmaDurchfuehrendenEigen As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbDurchfuehrender As System.Windows.Forms.TextBox
    Friend WithEvents tbDurchfuehrenderEigen As System.Windows.Forms.TextBox
    Friend WithEvents pbMassnahmen As System.Windows.Forms.PictureBox
    Friend WithEvents lbFreigabeAbschalten As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bAddMelder As System.Windows.Forms.Button
    Friend WithEvents lbFreigabeMelderBedien As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbFreigabeschein As System.Windows.Forms.Label
    Friend WithEvents lID As System.Windows.Forms.Label
    Friend WithEvents lbAddDoc As System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' Listeners subscribe with AddHandler or a WithEvents field, and their handler signature is
    ''' fixed by the FreigabescheinEndeEventHandler delegate.
    ''' </summary>
    Public Event FreigabescheinEnde As FreigabescheinEndeEventHandler
    Private m_ds As TORTERIODataSource
    Private m_dt As DataTable
    Private m_dtMassnahmen As DataTable
    ''' <summary>
    ''' An Integer field starts at 0 until it is assigned.
    ''' </summary>
    Private m_FreigabescheinReference As Integer
    Private m_UID As String
    ''' <summary>
    ''' Being Nullable, this holds Nothing until set, so a missing id can be told apart from 0 by
    ''' checking HasValue.
    ''' </summary>
    Private m_FreigabescheinId As Integer?
    ''' <summary>
    ''' This flag defaults to False until it is set.
    ''' </summary>
    Private m_copyFreigabeschein As Boolean
    Private m_SecPolicyBrandschutzbuch As ISecurityPolicy
    Private m_PluginManager As PlugInManager

End Class
