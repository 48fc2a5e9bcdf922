Namespace ImageEditor
''' <summary>
''' Downloads the answers of the licence server (DownloadData).
''' </summary>
Public Class WebDownloader
    Inherits System.Net.WebClient
End Class
End Namespace
