Imports TORTERIO.Models
Imports TORTERIO.Oracle

Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Steuerelemente"



#End Region

End Class
