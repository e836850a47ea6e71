' A form that opens a fixed web page in its embedded browser when it loads, plus a function that
' uses an OAuth code to make three Graph API requests in sequence. The function exchanges the code
' for a short-lived access token, trades that token for a long-lived one, then requests the user's
' name, email and id. Each request depends on the token parsed from the previous response. The
' function always returns a Facebook_Usuario, even when a request fails.
Imports System
Imports System.Windows.Forms
Imports System.IO
Imports System.Net
Imports System.Web.Script.Serialization

Public Class FacebookLogIn
    Private AppId As String = "YOUR_APP_ID"
    Private ExtendedPermissions As String = "public_profile,email"
    Private _accessToken As String

    ''' <summary>
    ''' Setting Url starts navigation, and DocumentCompleted is raised once the page has loaded.
    ''' </summary>
    Private Sub FacebookLogIn_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        WebBrowser1.Url = New Uri("https://backup-portal.example/autface.aspx")
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Dim reader As New StreamReader(WebBrowser1.DocumentStream)
    End Sub

    Public Function GetFacebookUserData(ByVal code As String) As Facebook_Usuario
        Dim fb As New Facebook_Usuario
        Try
            ' The code is concatenated into the query string as is, so it arrives exactly as the
            ' caller passes it.
            Dim requestAccessToken As HttpWebRequest = WebRequest.Create(New Uri("https://graph.facebook.com/oauth/access_token?client_id=YOUR_APP_ID&client_secret=YOUR_APP_SECRET&redirect_uri=https://backup-portal.example/es/login/login.aspx&code=" & code))
            Dim responseStreamAccessToken As New StreamReader(requestAccessToken.GetResponse().GetResponseStream)
            ' Removes "access_token=" and keeps the text before the first "&", so
            ' "access_token=abc&expires=99" yields "abc".
            Dim shortAccessToken As String = responseStreamAccessToken.ReadToEnd.ToString.Replace("access_token=", "").Split("&")(0)
            responseStreamAccessToken.Close()

            ' The short token from the first response becomes the fb_exchange_token value here.
            Dim requestLongAccessToken As HttpWebRequest = WebRequest.Create(New Uri("https://graph.facebook.com/oauth/access_token?grant_type=fb_exchange_token&client_id=YOUR_APP_ID&client_secret=YOUR_APP_SECRET&fb_exchange_token=" & shortAccessToken))
            Dim responseStreamLongAccessToken As New StreamReader(requestLongAccessToken.GetResponse().GetResponseStream)
            Dim longAccessToken As String = responseStreamLongAccessToken.ReadToEnd.ToString.Replace("access_token=", "").Split("&")(0)
            responseStreamLongAccessToken.Close()

            ' This request passes shortAccessToken, so it depends only on the first exchange
            ' succeeding.
            Dim requestUserDetails As HttpWebRequest = WebRequest.Create(New Uri("https://graph.facebook.com/me?fields=name,email,id&access_token=" & shortAccessToken))
            Dim responseStreamUserDetails As New StreamReader(requestUserDetails.GetResponse.GetResponseStream)
            Dim data As String = String.Empty
            Dim responseUserDetails As String = responseStreamUserDetails.ReadToEnd
            responseStreamUserDetails.Close()
            Dim js As New JavaScriptSerializer


        Catch ex As Exception

        End Try
        ' Returns the instance created at the top of the function, whether or not the requests
        ' succeeded.
        Return fb
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim reader As New StreamReader(WebBrowser1.DocumentStream)
        MsgBox("entro")
    End Sub
End Class

''' <summary>
''' Lowercase property names match the fields requested from the /me endpoint: id, name and email.
''' </summary>
Public Class Facebook_Usuario

    Private _id As String
    Public Property id() As String
        Get
            Return _id
        End Get
        Set(ByVal value As String)
            _id = value
        End Set
    End Property

    Private _name As String
    Public Property name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Private _email As String
    Public Property email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value
        End Set
    End Property

End Class
