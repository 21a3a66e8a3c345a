' Plain stand-ins for outside products that are a device, a renderer or a Windows-only host: the WinForms host of a
' WPF control (ElementHost), the webcam capture control and the CefSharp browser control.
Namespace System.Windows.Forms.Integration

    Public Class ChildChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Stand-in for WindowsFormsIntegration's ElementHost (not in Mono): holds the WPF child, shows nothing of it.</summary>
    Public Class ElementHost
        Inherits Control

        Private m_Child As Object

        Public Event ChildChanged As EventHandler(Of ChildChangedEventArgs)

        Public Property Child As Object
            Get
                Return m_Child
            End Get
            Set(value As Object)
                m_Child = value
                RaiseEvent ChildChanged(Me, New ChildChangedEventArgs())
            End Set
        End Property
    End Class

End Namespace

Namespace WebCam_Capture

    Public Class WebcamEventArgs
        Inherits EventArgs
        Public Property WebCamImage As Image
    End Class

    Public Delegate Sub WebCamEventHandler(source As Object, e As WebcamEventArgs)

    ''' <summary>
    ''' Stand-in for the webcam control (a device): while started it delivers a drawn test frame every
    ''' TimeToCapture_milliseconds through ImageCaptured.
    ''' </summary>
    Public Class WebCamCapture
        Inherits UserControl

        Private WithEvents m_Timer As New Timer

        Public Event ImageCaptured As WebCamEventHandler

        Public Property CaptureHeight As Integer = 240
        Public Property CaptureWidth As Integer = 320
        Public Property FrameNumber As ULong
        Public Property TimeToCapture_milliseconds As Integer = 100

        Public Sub Start(frame As ULong)
            FrameNumber = frame
            m_Timer.Interval = Math.Max(1, TimeToCapture_milliseconds)
            m_Timer.Start()
        End Sub

        Public Sub [Stop]()
            m_Timer.Stop()
        End Sub

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            FrameNumber += 1UL
            Dim bmp As New Bitmap(Math.Max(1, CaptureWidth), Math.Max(1, CaptureHeight))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.DimGray)
                g.DrawString("Kamera " & Now.ToString("HH:mm:ss") & " #" & FrameNumber, SystemFonts.DefaultFont, Brushes.White, 5, 5)
            End Using
            RaiseEvent ImageCaptured(Me, New WebcamEventArgs With {.WebCamImage = bmp})
        End Sub
    End Class

End Namespace

Namespace CefSharpBrowserControls

    ''' <summary>Stand-in for the CefSharp browser control (a renderer): keeps the address and shows it as a link.</summary>
    Public Class CefSharpBrowserWinForms
        Inherits UserControl

        Private ReadOnly m_Link As New LinkLabel With {.Dock = DockStyle.Top}
        Private m_Address As String

        Public Sub New()
            Dock = DockStyle.Fill
            Controls.Add(m_Link)
        End Sub

        Public Property Address As String
            Get
                Return m_Address
            End Get
            Set(value As String)
                m_Address = value
                m_Link.Text = value
            End Set
        End Property
    End Class

End Namespace
