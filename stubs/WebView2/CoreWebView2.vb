' Stand-in for the core types of the Microsoft.Web.WebView2 package (see WebView2.vb beside it).
' CapturePreviewAsync writes a PNG of what the stand-in control shows into the stream.
Imports System.IO
Imports System.Threading.Tasks

Namespace Global.Microsoft.Web.WebView2.Core
    Public Enum CoreWebView2CapturePreviewImageFormat
        Png
    End Enum

    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs
    End Class

    Public Class CoreWebView2
        Private ReadOnly view As WinForms.WebView2

        Friend Sub New(view As WinForms.WebView2)
            Me.view = view
        End Sub

        Public Function CapturePreviewAsync(imageFormat As CoreWebView2CapturePreviewImageFormat, imageStream As Stream) As Task
            Using bmp As New Bitmap(view.Width, view.Height)
                view.DrawToBitmap(bmp, New Rectangle(0, 0, view.Width, view.Height))
                bmp.Save(imageStream, Imaging.ImageFormat.Png)
            End Using
            Return Task.CompletedTask
        End Function
    End Class
End Namespace
