' The plug-in's resources (My.Resources): images, an icon and the SQL of the list's filter combos.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("GarlaRen.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Kamera() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Kamera"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PersonSelect() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PersonSelect"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PlugInIcon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PlugInIcon"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Printer() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Printer"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zuweisungen() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zuweisungen"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property blank_gif() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blank_gif"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buch() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buch"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dwf() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dwf"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("green"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property i_del() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("i_del"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property i_edit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("i_edit"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_save"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pdf() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pdf"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property verschieben() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("verschieben"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property alsavex_24() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("alsavex_24"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property sqlLiegLiegID() As String
            Get
                Return ResourceManager.GetString("sqlLiegLiegID")
            End Get
        End Property

        Friend ReadOnly Property sqlLiegWEinheit() As String
            Get
                Return ResourceManager.GetString("sqlLiegWEinheit")
            End Get
        End Property

        Friend ReadOnly Property sqlLiegEigentum() As String
            Get
                Return ResourceManager.GetString("sqlLiegEigentum")
            End Get
        End Property

        Friend ReadOnly Property sqlLiegAdresse() As String
            Get
                Return ResourceManager.GetString("sqlLiegAdresse")
            End Get
        End Property

        Friend ReadOnly Property sqlLiegObjTyp() As String
            Get
                Return ResourceManager.GetString("sqlLiegObjTyp")
            End Get
        End Property

        Friend ReadOnly Property sqlObjID() As String
            Get
                Return ResourceManager.GetString("sqlObjID")
            End Get
        End Property

        Friend ReadOnly Property strFilterBox() As String
            Get
                Return ResourceManager.GetString("strFilterBox")
            End Get
        End Property

    End Module

End Namespace
