''' <summary>
''' Pairs an asset name with the URL it is downloaded from.
''' </summary>
Public Class GitHubAsset
    Public Property Name As String

    Public Property DownloadUrl As String
End Class
