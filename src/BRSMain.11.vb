Imports ISH.Models
Imports ISH.Oracle

Partial Public Class BRSMain
    Inherits ISH.PlugInLib.AbstractPlugInUC

#Region "Steuerelemente"



#End Region

End Class
