' This form shows a live webcam preview, saves a chosen frame as a PNG and passes it to a
' document-add control for the record named by m_RKVIDFuerDocs. The constructor starts capture,
' fills a thumbnail strip with that record's stored documents and sets the user name as the
' default file name. Each frame from the capture event replaces the preview image unless m_ShowPic
' is set. Clicking a thumbnail sets m_ShowPic and shows that picture instead. Starting capture
' again clears the flag. The flag is therefore shared state between preview, thumbnails and
' saving.
Imports TORTERIO
Imports TORTERIO.BLL.DRARALIO
Imports System.IO
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports System.Data
Imports System.Runtime.InteropServices


Public Class FWebCam

    Private WebCam As WebCam_Capture.WebCamCapture
    Private m_ds As TORTERIODataSource
    Private m_plugInManager As PlugInManager
    ''' <summary>
    ''' m_CatID, m_WId and m_RKVIDFuerDocs are passed on unchanged to ucDocAdd. m_RKVIDFuerDocs also
    ''' selects which ixdoc rows appear as thumbnails.
    ''' </summary>
    Private m_CatID As Integer
    Private m_WId As Integer
    Private m_RKVIDFuerDocs As String
    ''' <summary>
    ''' When True, incoming frames are ignored and saving is refused, because the preview shows a
    ''' stored picture rather than a camera frame.
    ''' </summary>
    Private m_ShowPic As Boolean = False

    'CMenu entfernen
    Public Declare Function GetSystemMenu Lib "user32" _
    (ByVal hwnd As Integer, ByVal bRevert As Integer) As Integer
    Public Declare Function RemoveMenu Lib "user32" _
    (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) _
    As Integer

    ''' <summary>
    ''' The Win32 SC_CLOSE command ID and the MF_BYCOMMAND flag, used with RemoveMenu to drop Close
    ''' from the system menu, which also disables the title-bar close button.
    ''' </summary>
    Public Const iPOSITION = &HF060&
    Public Const iFLAGS = &H0&


    Public Sub New(ByVal ds As TORTERIODataSource, ByVal pluginmanager As PlugInManager,
                   ByVal CatID As Integer, ByVal Wid As Integer, ByVal RKVIDfuerDocs As String)


        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        m_ds = ds
        m_plugInManager = pluginmanager
        m_CatID = CatID
        m_WId = Wid
        m_RKVIDFuerDocs = RKVIDfuerDocs


        'create new instance of webcam
        WebCamCapture1 = New WebCam_Capture.WebCamCapture
        'set the size of the capture area
        WebCamCapture1.CaptureWidth = PictureBox1.Width
        WebCamCapture1.CaptureHeight = PictureBox1.Height

        ' Reuses the start handler so the preview runs as soon as the form opens. The handler
        ' never reads its EventArgs, so passing Nothing is harmless.
        Button1_Click(Me, Nothing)
        'Fügt ein UpDown Control mit Bildinfo auf der Picturebox hinzu 
        fillPicUebersicht()

        tbDateiname.Text = DRARALIOSecurityProvider.CurrentUser.Name
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        WebCamCapture1.Stop()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Stopping first lets repeated clicks restart the camera cleanly. Capture then uses device
    ''' index 0 with a 20 ms frame interval.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdStart.Click

        'capture from the default video input
        Try
            m_ShowPic = False
            WebCamCapture1.Stop()
            WebCamCapture1.TimeToCapture_milliseconds = 20
            WebCamCapture1.Start(0)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FWebCam), "Fehler beim Starten der Kamera " + ex.Message, ex)
        End Try

    End Sub

    'asychronously capture image frames
    Private Sub WebCamCapture1_ImageCaptured(ByVal source As Object, ByVal e As WebCam_Capture.WebcamEventArgs) Handles WebCamCapture1.ImageCaptured


        ' set the picturebox picture
        If m_ShowPic Then
        Else
            ' Raised once per captured frame. The frame is shown only while no thumbnail is
            ' selected.
            PictureBox1.Image = e.WebCamImage
        End If

    End Sub

    Private Sub cmdCreatePhoto_Click(sender As Object, e As EventArgs) Handles cmdCreatePhoto.Click

        Try

            ' Stopping capture freezes PictureBox1.Image on the last frame, so the image saved
            ' below is the one the user saw.
            WebCamCapture1.Stop()
            Dim FilePath As String = Path.Combine(PlugInManager.AppDataPath, "temp")

            If IO.Directory.Exists(FilePath) = False Then
                Dim DInfo As IO.DirectoryInfo = IO.Directory.CreateDirectory(FilePath)
            End If
            Dim bi As Image
            bi = PictureBox1.Image
            Dim fullFilename As String = Path.Combine(FilePath, tbDateiname.Text.ToString + ".png")

            ' Builds a yyyyMMdd_HHmmss stamp. Right(0 & n, 2) pads one-digit parts, so month 5
            ' gives "05" and month 12 gives "012", cut to "12".
            Dim tempDateistring As String = Now.Year & Strings.Right(0 & Now.Month, 2) & Strings.Right(0 & Now.Day, 2) & "_" & Strings.Right(0 & Now.Hour, 2) & Strings.Right(0 & Now.Minute, 2) & Strings.Right(0 & Now.Second, 2)


            'wenn Datename vergeben
            If System.IO.File.Exists(fullFilename) Then
                ' When the name is already taken, the stamp is appended. The display name given to
                ' ucDocAdd always carries the stamp, even if the file on disk does not.
                fullFilename = Path.Combine(FilePath, tbDateiname.Text.ToString + "_" + tempDateistring + ".png")
            End If

            ' A missing image or a selected thumbnail blocks saving. The user is told and live
            ' capture restarts.
            If Not bi Is Nothing AndAlso Not m_ShowPic Then

                bi.Save(fullFilename, Imaging.ImageFormat.Png)
                Dim ucDA As ucDocAdd = New ucDocAdd(m_ds, m_plugInManager, m_CatID, m_WId, m_RKVIDFuerDocs, "", fullFilename, tbDateiname.Text.ToString + "_" + tempDateistring + ".png")
                ' Document-server settings are read from properties, with the shown defaults used
                ' when a key is absent.
                ucDA.DocServerPath = PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
                ucDA.DocServerTimeOut = PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120)
                ucDA.DocServerUse = PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)
                ucDA.DocServerVerifyPath = PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")

                Me.Close()


            Else
                MsgBox("Es wurde noch kein Bild erstellt", MsgBoxStyle.Information)
                Button1_Click(Me, Nothing)
                Return
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            LogHandler.ShowError(GetType(FWebCam), "Fehler beim Speichern des Fotos " + ex.Message, ex)

        End Try
    End Sub

    Private Sub fillPicUebersicht()
        Try

            ' Single quotes in the record ID are doubled so the value stays inside the SQL string
            ' literal.
            Dim sql As String = "select * from ixdoc where rkvid='" + Replace(m_RKVIDFuerDocs, "'", "''") + "' "
            Dim dt As DataTable = m_ds.RunQuery(sql)

            FlowLayoutPanel1.Controls.Clear()
            For Each dr As DataRow In dt.Rows
                Dim liste As New List(Of PictureBox)
                Dim pb As New PictureBox
                Dim file As String = IO.Path.Combine(dr.Item("path").ToString(), dr.Item("name") & "." & dr.Item("ext"))
                ' A picture kept in the database (no file) is read from a copy written by the document store.
                If Not IO.File.Exists(file) Then file = TORTERIO.BLL.Documents.DocumentHelper.GetImageFromDatabaseDocument(m_ds, CInt(dr.Item("id")), "Pfad")
                ' Thumbnails are scaled to a height of 70 pixels. Tag keeps the full path so
                ' LoadBild can reload the picture at preview size.
                pb.Image = PicResizeByWidth(file, 70)
                pb.Tag = file
                AddHandler pb.MouseClick, AddressOf LoadBild

                FlowLayoutPanel1.Controls.Add(pb)
            Next
        Catch ex As Exception
            LogHandler.ShowError(GetType(FWebCam), "Fehler beim Laden der Bilder " + ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Setting m_ShowPic stops later frames from overwriting the chosen picture. Any error leaves
    ''' the preview unchanged.
    ''' </summary>
    Private Sub LoadBild(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim oImage As Image = (CType(sender.image, Image))
            m_ShowPic = True
            PictureBox1.Image = PicResizeByWidth(CType(sender.tag, String), PictureBox1.Height)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Scales proportionally to the given height. For example, 640x480 to 70 gives a factor of
    ''' 70/480 ≈ 0.1458 and a width of 93. The new bitmap is independent of the source, which the
    ''' Using block releases. Returns Nothing after showing a message on failure.
    ''' </summary>
    Function PicResizeByWidth(ByVal SourceImage As String, ByVal NewHeigth As Integer) As System.Drawing.Bitmap
        Try
            Using sourcepic As New System.Drawing.Bitmap(SourceImage)
            Dim relation As Decimal = NewHeigth / sourcepic.Height
            Dim newwidth As Integer = CInt(relation * sourcepic.Width)
            Dim bit As New System.Drawing.Bitmap(sourcepic, newwidth, NewHeigth)
            Return bit
            End Using
        Catch ex As Exception
            MsgBox("Fehler beim Resize des Bildes " + ex.Message)
            Return Nothing
        End Try
    End Function
    Public Function NoFormCloseButton(ByVal iHWND As Integer) As Integer
        NoFormCloseButton = RemoveMenu(GetSystemMenu(iHWND, False), iPOSITION, iFLAGS)

    End Function

    Private Sub FWebCam_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Runs on every activation, applied to the handle of the currently active form.
        NoFormCloseButton(Form.ActiveForm.Handle.ToInt32)
    End Sub
End Class
