' Loads this control's XAML markup into it on the first InitializeComponent call only.
Option Strict On
Option Explicit On

Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

#Region " Felder "

    ''' <summary>
    ''' Set before loading, so repeat calls do nothing.
    ''' </summary>
    Private _contentLoaded As Boolean

#End Region

    <System.Diagnostics.DebuggerNonUserCode(), System.CodeDom.Compiler.GeneratedCode("PresentationBuildTasks", "4.0.0.0")>
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If Not _contentLoaded Then
            _contentLoaded = True
            Dim resourceLocater As System.Uri = New System.Uri("/Brandschutz;component/ucedit.xaml", System.UriKind.Relative)
            System.Windows.Application.LoadComponent(Me, resourceLocater)
        End If
    End Sub

End Class
