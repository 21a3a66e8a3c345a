Imports CommonUIControls
Imports Microsoft.Win32
Imports TORTERIO.BLL
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Documents
Imports TORTERIOObjectLibrary
Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

End Class
