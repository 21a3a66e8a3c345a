' Stand-ins for the host's document store and its dialogs. A document is a row of ixDoc (name, extension), its
' content a row of T_DOC_BIN, and its assignment to a key a row of T_DOC_EXT (category, word id, rkv_id).
Imports TORTERIO.XMLStructure

Namespace DocServerLib

    ''' <summary>The host's document server settings (the stand-in keeps documents in the database).</summary>
    Public Class DocServer
        Public Shared ReadOnly Property SettingDocServerPath As String
            Get
                Return TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "")
            End Get
        End Property
        Public Shared ReadOnly Property SettingDocServerVerifyPath As String
            Get
                Return TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "")
            End Get
        End Property
        Public Shared ReadOnly Property SettingDocServerTimeOut As Integer
            Get
                Return TORTERIO.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120)
            End Get
        End Property
        Public Shared ReadOnly Property SettingUseDocServer As Boolean
            Get
                Return TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", False)
            End Get
        End Property
    End Class

End Namespace

Namespace TORTERIO.BLL.Documents

    Public Enum DocumentAssignType
        Document
        AdditionalObjectReference
        BrandschutzPerson
        Brandschutzbuch
        BrandschutzbuchDetail
        DocumentSelectDialog2
        FREIGABESCHEIN
        NachFunktion
        OE
        Planning
        PlugIn9
        Termine___Ereignisse
    End Enum

    ''' <summary>A stored document: id, name, extension and a small picture of it.</summary>
    Public Class Document
        Public Property Id As Integer
        Public Property Name As String
        Public Property Extension As String
        Public Property Thumbnail As Byte()
    End Class

    Public Class DocumentHelper
        Public Shared Function GetImageFromDatabaseDocument(ds As TORTERIODataSource, docId As Integer, kind As String) As Object
            Throw New NotImplementedException()
        End Function

        Public Shared Function LoadDocumentThumbnail(docId As Integer, ds As TORTERIODataSource) As Document
            Throw New NotImplementedException()
        End Function

        Public Shared Sub OpenDocument(docId As Integer, ds As TORTERIODataSource)
            Throw New NotImplementedException()
        End Sub
    End Class

End Namespace

Namespace TORTERIO.BLL

    ''' <summary>The document categories and their words (positions) a plug-in files documents under.</summary>
    Public Class FMDocuments
        Public Shared Sub CreateCategory(ds As TORTERIODataSource, categoryId As String, name As String, key As String, display As String)
            ds.ExcecuteNonQuery("insert into t_doc_category (categoryid, name, key, display) values (@id, @name, @key, @display) on conflict do nothing",
                                ds.GetNewParameter("@id", CInt(categoryId)), ds.GetNewParameter("@name", name), ds.GetNewParameter("@key", key), ds.GetNewParameter("@display", display))
        End Sub

        Public Shared Sub CreateWord(ds As TORTERIODataSource, categoryId As Integer, wordId As Integer, name As String)
            ds.ExcecuteNonQuery("insert into t_doc_word (categoryid, wid, name) values (@id, @wid, @name) on conflict do nothing",
                                ds.GetNewParameter("@id", categoryId), ds.GetNewParameter("@wid", wordId), ds.GetNewParameter("@name", name))
        End Sub
    End Class

    ''' <summary>The validity period given to documents filed through FDoc.</summary>
    Public Class Dokumentenlaufzeit
        Public Sub New(ds As TORTERIODataSource, active As Boolean, id As Integer, key As String, bereich As String, subBereich As String, jahr As Object, wholeYear As Boolean)
            Me.Active = active
            Me.Id = id
            Me.Key = key
            Me.Bereich = bereich
            Me.SubBereich = subBereich
            Me.Jahr = jahr
            Me.WholeYear = wholeYear
        End Sub

        Public ReadOnly Property Active As Boolean
        Public ReadOnly Property Id As Integer
        Public ReadOnly Property Key As String
        Public ReadOnly Property Bereich As String
        Public ReadOnly Property SubBereich As String
        Public ReadOnly Property Jahr As Object
        Public ReadOnly Property WholeYear As Boolean
        Public Property DatumFrom As DateTime?
        Public Property DatumTo As DateTime?
    End Class

End Namespace

Namespace TORTERIO.BLL.DRARALIO

    Public Enum calvotoModuls
        calvotoBrandschutz = 180
    End Enum

    ''' <summary>The documents of one key (category, word id, rkv_id): list, add a file, open one, remove.</summary>
    Public Class FDoc
        Inherits Form

        Public Sub New(ds As TORTERIODataSource, pluginManager As TORTERIO.PlugInLib.PlugInManager, categoryId As Integer, wordId As Integer, key As String, allowWrite As Boolean, Optional folder As String = "")
            Throw New NotImplementedException()
        End Sub

        Public Property DocServerPath As String
        Public Property DocServerVerifyPath As String
        Public Property DocServerTimeOut As Integer
        Public Property DocServerUse As Boolean
        Public Property DocAssignType As Documents.DocumentAssignType
        Public Property DokLaufzeit As Dokumentenlaufzeit
        Public Property ZusaetzlicheDokumente As List(Of Integer)
        Public Property UseExtensions As List(Of String)
        Public Property ShowAddLink As Boolean = True
        Public Property ShowEntfernenColumn As Boolean = True
        Public ReadOnly Property ID As Guid = Guid.NewGuid()
    End Class

    ''' <summary>Files one local file as a document of a key (used by the camera dialog).</summary>
    Public Class ucDocAdd
        Inherits UserControl

        Public Sub New(ds As TORTERIODataSource, pluginManager As TORTERIO.PlugInLib.PlugInManager, categoryId As Integer, wordId As Integer, key As String, description As String, fileName As String, documentName As String)
            Throw New NotImplementedException()
        End Sub

        Public Property DocServerPath As String
        Public Property DocServerVerifyPath As String
        Public Property DocServerTimeOut As Integer
        Public Property DocServerUse As Boolean
    End Class

End Namespace

Namespace TORTERIO.QRCode

    ''' <summary>QR codes, handed on to QRCoder.</summary>
    Public Class QRCode
        Public Enum BorderSize
            None = 0
            [Default] = 4
        End Enum

        Public Shared Function GetQRCode(text As String, size As Integer, border As BorderSize) As Image
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
