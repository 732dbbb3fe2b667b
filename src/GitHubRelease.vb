''' <summary>
''' Describes one release by tag, name, publish time and downloadable assets.
''' </summary>
Public Class GitHubRelease
    Public Property TagName As String

    Public Property Name As String

    Public Property PublishedAt As DateTime

    Public Property Assets As List(Of GitHubAsset)
End Class
