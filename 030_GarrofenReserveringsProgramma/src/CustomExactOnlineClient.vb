' Adds raw XML download and upload against the Exact Online XML endpoints to the SDK client. Each
' call builds its URL from the stored base URL, topic and division, asks the delegate for a bearer
' token per request, and returns the response body. The XML methods read the three fields, so
' every constructor must set them.
Imports System.Net
Imports ExactOnline.Client.Sdk.Delegates
Imports ExactOnline.Client.Sdk.Controllers

Public Class CustomExactOnlineClient : Inherits ExactOnlineClient
   Private _exactOnlineUrl As String
   Private _division As Integer
   Private _accessToken As AccessTokenManagerDelegate
   Public Function DownloadXML(topic As String, ParamArray args As String()) As String
      Dim url As String = _exactOnlineUrl & $"/docs/XMLDownload.aspx?Topic={topic}&output=0&_Division_={_division}"
      Dim s As String

      Using client As New WebClient
         client.Headers.Add("Authorization", "Bearer " & _accessToken())
         client.Headers.Add("Accept", "application/xml")
         s = client.DownloadString(url)
      End Using
      Return s
   End Function
   Public Function UploadXML(topic As String, data As String, ParamArray args As String()) As String
      ' Rewrites the XML declaration so the posted text no longer announces UTF-16.
      data = data.Replace("encoding=""utf-16""", "encoding=""utf-8""")
      Dim url As String = _exactOnlineUrl & $"/docs/XMLUpload.aspx?Topic={topic}&_Division_={_division}"
      Dim s As String
      Using client As New WebClient
         client.Headers.Add("Authorization", "Bearer " & _accessToken())
         client.Headers.Add("Accept", "application/xml")
         s = client.UploadString(url, data)
      End Using
      Return s
   End Function

   Public Sub New(exactOnlineUrl As String, division As Integer, accesstokenDelegate As AccessTokenManagerDelegate)
      MyBase.New(exactOnlineUrl, division, accesstokenDelegate)
      _exactOnlineUrl = exactOnlineUrl
      _division = division
      _accessToken = accesstokenDelegate
   End Sub
   Public Sub New(exactOnlineUrl As String, accesstokenDelegate As AccessTokenManagerDelegate)
      MyBase.New(exactOnlineUrl, accesstokenDelegate)
      _exactOnlineUrl = exactOnlineUrl
      _accessToken = accesstokenDelegate
      ' The division is read after the base constructor has run, so the XML URLs use the same
      ' division the base client settled on.
      _division = MyBase.Division
   End Sub
End Class
