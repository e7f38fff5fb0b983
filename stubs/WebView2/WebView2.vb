' Stand-in for the WebView2 (Edge) browser control that is not to be had here. The control shows its
' Source as text; as the real control, it navigates once it is created and raises NavigationCompleted
' afterwards from the message loop (so a Source set by the designer completes after the form's Load).
' Scripts are not run.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property IsSuccess As Boolean = True
    End Class
End Namespace

Namespace Microsoft.Web.WebView2.WinForms
    Public Class CoreWebView2CreationProperties
    End Class

    Public Class WebView2
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Private sourceUri As Uri
        Public Event NavigationCompleted As EventHandler(Of Core.CoreWebView2NavigationCompletedEventArgs)
        Public Property AllowExternalDrop As Boolean
        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property DefaultBackgroundColor As Color
        Public Property ZoomFactor As Double = 1

        Public Property Source As Uri
            Get
                Return sourceUri
            End Get
            Set(value As Uri)
                sourceUri = value
                Text = If(value Is Nothing, "", value.ToString())
                Invalidate()
                If IsHandleCreated Then BeginInvoke(New Action(AddressOf Navigated))
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If sourceUri IsNot Nothing Then BeginInvoke(New Action(AddressOf Navigated))
        End Sub

        Private Sub Navigated()
            RaiseEvent NavigationCompleted(Me, New Core.CoreWebView2NavigationCompletedEventArgs())
        End Sub

        Public Function ExecuteScriptAsync(script As String) As Global.System.Threading.Tasks.Task(Of String)
            Return Global.System.Threading.Tasks.Task.FromResult("null")
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawString(Text, Font, Brushes.Black, 4, 4)
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
