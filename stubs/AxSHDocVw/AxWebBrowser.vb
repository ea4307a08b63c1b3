' Stand-in for the Internet Explorer ActiveX control AxSHDocVw.AxWebBrowser, which needs COM and a
' browser that this machine lacks. It fetches the address it is sent to and shows the page's text.
Public Class AxWebBrowser
    Inherits System.Windows.Forms.TextBox
    Implements System.ComponentModel.ISupportInitialize

    Public Property OcxState As System.Windows.Forms.AxHost.State

    Public Sub New()
        Multiline = True
        [ReadOnly] = True
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    ' Takes an http:// address or a local file path; throws when it can't be fetched.
    Public Sub Navigate2(ByVal URL As String)
        Using client As New System.Net.WebClient()
            Text = client.DownloadString(URL)
        End Using
    End Sub
End Class
