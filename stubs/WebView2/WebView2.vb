' Stand-in for the WinForms control of the Microsoft.Web.WebView2 package, built where its browser
' engine can't run (see README). It loads no page: it shows the address it was sent to and raises
' NavigationCompleted through the message loop. As in the real control, CoreWebView2 is Nothing
' until the first address set has started the core, through the message loop. Only the members
' that Form1 uses are here.
Namespace Global.Microsoft.Web.WebView2.WinForms
    Public Class WebView2
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private mSource As Uri

        Public Event NavigationCompleted As EventHandler(Of Core.CoreWebView2NavigationCompletedEventArgs)

        Public ReadOnly Property CoreWebView2 As Core.CoreWebView2
        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As Object
        Public Property DefaultBackgroundColor As Color = Color.White
        Public Property ZoomFactor As Double = 1.0

        Public Property Source As Uri
            Get
                Return mSource
            End Get
            Set(value As Uri)
                mSource = value
                If CoreWebView2 Is Nothing Then BeginInvoke(New MethodInvoker(Sub() _CoreWebView2 = New Core.CoreWebView2(Me)))
                Reload()
            End Set
        End Property

        Public Sub Reload()
            Invalidate()
            BeginInvoke(New MethodInvoker(Sub() RaiseEvent NavigationCompleted(Me, New Core.CoreWebView2NavigationCompletedEventArgs())))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(DefaultBackgroundColor)
            If mSource IsNot Nothing Then e.Graphics.DrawString(mSource.ToString, Font, Brushes.Black, 10, 10)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
