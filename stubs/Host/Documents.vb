' Stand-ins for the host's document store and its dialogs. A document is a row of ixDoc (name, extension), its
' content a row of T_DOC_BIN, and its assignment to a key a row of T_DOC_EXT (category, word id, rkv_id).
' A document is opened from a copy written below PlugInManager.AppDataPath. Also the host's QR code helper (QRCoder).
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

    ''' <summary>A stored document: id and a small picture of it.</summary>
    Public Class Document
        Public Property Id As Integer
        Public Property Thumbnail As Byte()
    End Class

    Public Class DocumentHelper
        ''' <summary>"Bitmap": the stored image as a Bitmap (Nothing without content); "Pfad": the path of a copy of the file.</summary>
        Public Shared Function GetImageFromDatabaseDocument(ds As TORTERIODataSource, docId As Integer, kind As String) As Object
            Select Case kind
                Case "Bitmap"
                    Dim data = TryCast(ds.GetValue("select data from t_doc_bin where docid = @id", ds.GetNewParameter("@id", docId)), Byte())
                    If data Is Nothing Then Return Nothing
                    Return TORTERIO.BLL.FMCommon.ImageFromBuffer(data)
                Case "Pfad"
                    Return WriteFile(ds, docId)
                Case Else
                    Throw New ArgumentException("Unbekannte Art: " & kind, NameOf(kind))
            End Select
        End Function

        ''' <summary>The document with a PNG thumbnail (at most 100 x 100) of its image; Thumbnail stays Nothing when it is no image.</summary>
        Public Shared Function LoadDocumentThumbnail(docId As Integer, ds As TORTERIODataSource) As Document
            Dim row As DataRow = ds.GetFirstRow("select doc.id, bin.data from ixdoc doc left join t_doc_bin bin on bin.docid = doc.id where doc.id = @id",
                                                ds.GetNewParameter("@id", docId))
            If row Is Nothing Then Return Nothing
            Dim doc As New Document With {.Id = CInt(row("id"))}
            If row.IsNull("data") Then Return doc
            Try
                Using img As Image = TORTERIO.BLL.FMCommon.ImageFromBuffer(CType(row("data"), Byte())),
                      thumb As Image = TORTERIO.BLL.FMCommon.ResizeImage(img, New Size(Math.Min(100, img.Width), Math.Min(100, img.Height)), True),
                      ms As New IO.MemoryStream()
                    thumb.Save(ms, Imaging.ImageFormat.Png)
                    doc.Thumbnail = ms.ToArray()
                End Using
            Catch ex As ArgumentException
                ' The content is no image: no thumbnail.
            End Try
            Return doc
        End Function

        ''' <summary>Writes the document to AppDataPath and opens it with the program the system has for it.</summary>
        Public Shared Sub OpenDocument(docId As Integer, ds As TORTERIODataSource)
            Dim path As String = WriteFile(ds, docId)
            If path Is Nothing Then Throw New InvalidOperationException("Das Dokument " & docId & " hat keinen Inhalt.")
            OpenFile(path, True)
        End Sub

        ''' <summary>Writes the stored content to AppDataPath\Dokumente\docid\name.ext; Nothing when there is none.</summary>
        Friend Shared Function WriteFile(ds As TORTERIODataSource, docId As Integer) As String
            Dim row As DataRow = ds.GetFirstRow("select doc.name, doc.ext, bin.data from ixdoc doc join t_doc_bin bin on bin.docid = doc.id where doc.id = @id",
                                                ds.GetNewParameter("@id", docId))
            If row Is Nothing OrElse row.IsNull("data") Then Return Nothing
            Dim folder As String = IO.Path.Combine(TORTERIO.PlugInLib.PlugInManager.AppDataPath, "Dokumente", docId.ToString())
            IO.Directory.CreateDirectory(folder)
            Dim name As String = row("name").ToString()
            For Each c As Char In IO.Path.GetInvalidFileNameChars()
                name = name.Replace(c, "_"c)
            Next
            If name = "" Then name = "Dokument"
            Dim path As String = IO.Path.Combine(folder, name & If(row("ext").ToString() = "", "", "." & row("ext").ToString()))
            IO.File.WriteAllBytes(path, CType(row("data"), Byte()))
            Return path
        End Function

        ''' <summary>Opens a file with the system's program; False (logged, and shown when asked) when there is none.</summary>
        Friend Shared Function OpenFile(path As String, showFailure As Boolean) As Boolean
            Try
                Process.Start(New ProcessStartInfo(path) With {.UseShellExecute = True})
                Return True
            Catch ex As Exception
                TORTERIO.LogHandler.LogError(GetType(DocumentHelper), "Kein Programm zum Öffnen von " & path, ex)
                If showFailure Then MessageBox.Show("Es gibt kein Programm zum Öffnen dieser Datei." & Environment.NewLine & path, "Dokument öffnen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Files a local file as a document of a key: ixDoc (name, ext, rkvid), T_DOC_BIN (bytes), T_DOC_EXT (docid,
        ''' categoryid, wid, rkv_id, bezeichnung (the description, else the name), laufzeitvon/bis, the keyword Vorschaubild for a
        ''' picture). Returns the new document id.
        ''' </summary>
        Friend Shared Function AddFile(ds As TORTERIODataSource, categoryId As Integer, wordId As Integer, key As String, fileName As String, documentName As String,
                                       description As String, von As Object, bis As Object) As Integer
            Dim data As Byte() = IO.File.ReadAllBytes(fileName)
            Dim ext As String = IO.Path.GetExtension(fileName).TrimStart("."c)
            Dim name As String = If(String.IsNullOrEmpty(documentName), IO.Path.GetFileName(fileName), documentName)
            If ext <> "" AndAlso name.EndsWith("." & ext, StringComparison.OrdinalIgnoreCase) Then name = name.Substring(0, name.Length - ext.Length - 1)
            Dim userId As Object = If(DRARALIOSecurity.DRARALIOSecurityProvider.Instance Is Nothing, CObj(DBNull.Value), DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            Using tx = ds.Connection.BeginTransaction()
                Dim docId As Integer = CInt(ds.GetValue("insert into ixdoc (name, path, label, ext, rkvid, crdat, cruid) values (@name, '', @name, @ext, @key, @now, @uid) returning id",
                                                        ds.GetNewParameter("@name", name), ds.GetNewParameter("@ext", ext), ds.GetNewParameter("@key", key),
                                                        ds.GetNewParameter("@now", Now), ds.GetNewParameter("@uid", userId)))
                ds.ExcecuteNonQuery("insert into t_doc_bin (docid, data) values (@id, @data)", ds.GetNewParameter("@id", docId), ds.GetNewParameter("@data", data))
                Dim iu As New TORTERIO.BLL.InsertUpateManager(ds, "t_doc_ext")
                iu.AddDataParameter("docid", docId)
                iu.AddDataParameter("categoryid", categoryId)
                iu.AddDataParameter("wid", wordId)
                iu.AddDataParameter("rkv_id", key)
                iu.AddDataParameter("bezeichnung", If(String.IsNullOrEmpty(description), name, description))
                iu.AddDataParameter("laufzeitvon", von)
                iu.AddDataParameter("laufzeitbis", bis)
                iu.AddDataParameter("schlagwoerter", If({"png", "jpg", "jpeg", "bmp", "gif"}.Contains(ext.ToLowerInvariant()), CObj("Vorschaubild"), DBNull.Value))
                iu.PerformInsert()
                tx.Commit()
                Return docId
            End Using
        End Function

        ''' <summary>Removes a document: its assignment, its content and its index row.</summary>
        Friend Shared Sub RemoveDocument(ds As TORTERIODataSource, docId As Integer)
            Using tx = ds.Connection.BeginTransaction()
                ds.ExcecuteNonQuery("delete from t_doc_ext where docid = @id", ds.GetNewParameter("@id", docId))
                ds.ExcecuteNonQuery("delete from t_doc_bin where docid = @id", ds.GetNewParameter("@id", docId))
                ds.ExcecuteNonQuery("delete from ixdoc where id = @id", ds.GetNewParameter("@id", docId))
                tx.Commit()
            End Using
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
            Me.Jahr = jahr
            Me.WholeYear = wholeYear
        End Sub

        Public ReadOnly Property Active As Boolean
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

    ''' <summary>
    ''' The documents of one key (category, word id, rkv_id): list, add a file, open one, remove. Also listed: the
    ''' ZusaetzlicheDokumente and the files of the folder given (neither can be removed here). With a DokLaufzeit, a
    ''' new document is valid from DatumFrom (else 1 January of Jahr) to DatumTo (else 31 December of Jahr for a
    ''' whole year, else open), and only documents valid in Jahr are listed.
    ''' </summary>
    Public Class FDoc
        Inherits Form

        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_CategoryId As Integer
        Private ReadOnly m_WordId As Integer
        Private ReadOnly m_Key As String
        Private ReadOnly m_AllowWrite As Boolean
        Private ReadOnly m_Folder As String
        Private ReadOnly m_Add As New LinkLabel With {.Text = "Dokument hinzufügen", .AutoSize = True, .Margin = New Padding(4, 6, 0, 0)}
        Private ReadOnly m_Grid As DataGridView = BLL.DialogParts.NewGrid()
        Private ReadOnly m_Close As New Button With {.Text = "Schließen", .DialogResult = DialogResult.Cancel}
        Private m_Rows As DataTable

        Public Sub New(ds As TORTERIODataSource, pluginManager As TORTERIO.PlugInLib.PlugInManager, categoryId As Integer, wordId As Integer, key As String, allowWrite As Boolean, Optional folder As String = "")
            m_ds = ds
            m_CategoryId = categoryId
            m_WordId = wordId
            m_Key = key
            m_AllowWrite = allowWrite
            m_Folder = folder
            Text = "Dokumente - " & key
            Size = New Size(640, 400)
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            CancelButton = m_Close
            m_Grid.Columns.Add(New DataGridViewLinkColumn With {.Name = "colName", .HeaderText = "Name", .DataPropertyName = "name", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colExt", .HeaderText = "Typ", .DataPropertyName = "ext", .Width = 60})
            m_Grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colDatum", .HeaderText = "Datum", .DataPropertyName = "datum", .Width = 120, .DefaultCellStyle = New DataGridViewCellStyle With {.Format = "dd.MM.yyyy HH:mm"}})
            m_Grid.Columns.Add(New DataGridViewLinkColumn With {.Name = "colEntfernen", .HeaderText = "", .DataPropertyName = "entfernen", .Width = 80})
            Controls.Add(m_Grid)
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 28}
            top.Controls.Add(m_Add)
            Controls.Add(top)
            Controls.Add(TORTERIO.BLL.DialogParts.ButtonBar(m_Close))
            AddHandler m_Add.LinkClicked, AddressOf AddDocument
            AddHandler m_Grid.CellContentClick, AddressOf GridCellContentClick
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

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            m_Add.Parent.Visible = ShowAddLink AndAlso m_AllowWrite
            m_Grid.Columns("colEntfernen").Visible = ShowEntfernenColumn AndAlso m_AllowWrite
            LoadDocuments()
        End Sub

        ''' <summary>The year of DokLaufzeit, or Nothing when there is none.</summary>
        Private Function LaufzeitJahr() As Integer?
            If DokLaufzeit Is Nothing OrElse Not DokLaufzeit.Active OrElse Not IsNumeric(DokLaufzeit.Jahr) Then Return Nothing
            Return CInt(DokLaufzeit.Jahr)
        End Function

        Private Sub LoadDocuments()
            Dim sql As String = "select ext.docid, doc.name, doc.ext, doc.crdat as datum, cast(null as text) as pfad, 'Entfernen' as entfernen" &
                                " from t_doc_ext ext join ixdoc doc on doc.id = ext.docid where ext.categoryid = @cat and ext.wid = @wid and ext.rkv_id = @key"
            Dim year As Integer? = LaufzeitJahr()
            If year.HasValue Then sql &= " and (ext.laufzeitvon is null or ext.laufzeitvon < @bis) and (ext.laufzeitbis is null or ext.laufzeitbis >= @von)"
            m_Rows = m_ds.RunQuery(sql & " order by doc.crdat", m_ds.GetNewParameter("@cat", m_CategoryId), m_ds.GetNewParameter("@wid", m_WordId), m_ds.GetNewParameter("@key", m_Key),
                                   m_ds.GetNewParameter("@von", New DateTime(If(year, 2000), 1, 1)), m_ds.GetNewParameter("@bis", New DateTime(If(year, 2000) + 1, 1, 1)))
            For Each c As DataColumn In m_Rows.Columns
                c.ReadOnly = False
            Next
            If ZusaetzlicheDokumente IsNot Nothing Then
                For Each docId As Integer In ZusaetzlicheDokumente
                    Dim r As DataRow = m_ds.GetFirstRow("select name, ext, crdat from ixdoc where id = @id", m_ds.GetNewParameter("@id", docId))
                    If r IsNot Nothing Then m_Rows.Rows.Add(docId, r("name"), r("ext"), r("crdat"), DBNull.Value, DBNull.Value)
                Next
            End If
            If Not String.IsNullOrEmpty(m_Folder) AndAlso IO.Directory.Exists(m_Folder) Then
                For Each f As String In IO.Directory.GetFiles(m_Folder)
                    Dim ext As String = IO.Path.GetExtension(f).TrimStart("."c)
                    If UseExtensions IsNot Nothing AndAlso Not UseExtensions.Contains(ext.ToLowerInvariant()) Then Continue For
                    m_Rows.Rows.Add(DBNull.Value, IO.Path.GetFileNameWithoutExtension(f), ext, IO.File.GetLastWriteTime(f), f, DBNull.Value)
                Next
            End If
            m_Grid.DataSource = m_Rows
        End Sub

        Private Sub AddDocument(sender As Object, e As LinkLabelLinkClickedEventArgs)
            Using dlg As New OpenFileDialog With {.Title = "Dokument hinzufügen"}
                If UseExtensions IsNot Nothing AndAlso UseExtensions.Count > 0 Then
                    Dim patterns As String = String.Join(";", UseExtensions.Select(Function(x) "*." & x))
                    dlg.Filter = "Dokumente (" & patterns & ")|" & patterns
                Else
                    dlg.Filter = "Alle Dateien (*.*)|*.*"
                End If
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Dim von As Object = DBNull.Value, bis As Object = DBNull.Value
                Dim year As Integer? = LaufzeitJahr()
                If year.HasValue Then
                    von = If(DokLaufzeit.DatumFrom, New DateTime(year.Value, 1, 1))
                    bis = If(DokLaufzeit.DatumTo.HasValue, CObj(DokLaufzeit.DatumTo.Value), If(DokLaufzeit.WholeYear, CObj(New DateTime(year.Value, 12, 31)), DBNull.Value))
                End If
                Documents.DocumentHelper.AddFile(m_ds, m_CategoryId, m_WordId, m_Key, dlg.FileName, IO.Path.GetFileName(dlg.FileName), "", von, bis)
            End Using
            LoadDocuments()
        End Sub

        Private Sub GridCellContentClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 Then Return
            Dim row As DataRowView = CType(m_Grid.Rows(e.RowIndex).DataBoundItem, DataRowView)
            Select Case m_Grid.Columns(e.ColumnIndex).Name
                Case "colName"
                    If Not row.Row.IsNull("pfad") Then
                        Documents.DocumentHelper.OpenFile(row("pfad").ToString(), True)
                    Else
                        Documents.DocumentHelper.OpenDocument(CInt(row("docid")), m_ds)
                    End If
                Case "colEntfernen"
                    If row.Row.IsNull("entfernen") Then Return
                    If MessageBox.Show("Wollen Sie das Dokument """ & row("name").ToString() & """ wirklich entfernen?", "Dokument entfernen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Documents.DocumentHelper.RemoveDocument(m_ds, CInt(row("docid")))
                        LoadDocuments()
                    End If
            End Select
        End Sub
    End Class

    ''' <summary>Files one local file as a document of a key when it is created (used by the camera dialog).</summary>
    Public Class ucDocAdd
        Inherits UserControl

        Public Sub New(ds As TORTERIODataSource, pluginManager As TORTERIO.PlugInLib.PlugInManager, categoryId As Integer, wordId As Integer, key As String, description As String, fileName As String, documentName As String)
            Documents.DocumentHelper.AddFile(ds, categoryId, wordId, key, fileName, documentName, description, DBNull.Value, DBNull.Value)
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

        ''' <summary>A black-on-white QR code of the text, size x size pixels, with a quiet zone of 4 modules for Default.</summary>
        Public Shared Function GetQRCode(text As String, size As Integer, border As BorderSize) As Image
            Using gen As New Global.QRCoder.QRCodeGenerator(),
                  data As Global.QRCoder.QRCodeData = gen.CreateQrCode(text, Global.QRCoder.QRCodeGenerator.ECCLevel.Q),
                  code As New Global.QRCoder.QRCode(data)
                Dim modules As Integer = data.ModuleMatrix.Count - If(border = BorderSize.None, 8, 0)
                Using img As Bitmap = code.GetGraphic(Math.Max(1, size \ modules), Color.Black, Color.White, border <> BorderSize.None)
                    Dim result As New Bitmap(size, size)
                    Using g As Graphics = Graphics.FromImage(result)
                        g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                        g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                        g.DrawImage(img, 0, 0, size, size)
                    End Using
                    Return result
                End Using
            End Using
        End Function
    End Class

End Namespace
