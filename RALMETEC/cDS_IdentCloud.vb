Imports System.IO
Imports Azure.Storage.Blobs
Imports Azure.Storage.Blobs.Models

''' <summary>
''' Uploads one media file to blob storage for the IdentCloud target (cSender.send_toIdentCloudDir):
''' LocalFile becomes the blob "BlobPath/&lt;file name&gt;" in Container of the storage account that
''' Connection (a storage connection string) names, with MediaIndex as its index tags and MediaMeta
''' as its metadata. The container is created when missing; an existing blob is overwritten.
''' Errors are thrown to the caller, which then keeps the local file.
''' </summary>
Public Class cDS_IdentCloud

    Public Property BlobPath As String
    Public Property Connection As String
    Public Property Container As String
    Public Property LocalFile As String
    Public Property MediaIndex As IDictionary(Of String, String)
    Public Property MediaMeta As IDictionary(Of String, String)

    Public Sub SendData()
        ' Blob names use "/" between folders; BlobPath may carry the Windows sub folder ("\lot7").
        Dim fileName As String = LocalFile.Replace("\"c, "/"c)
        fileName = fileName.Substring(fileName.LastIndexOf("/"c) + 1)
        Dim folder As String = If(BlobPath, "").Replace("\"c, "/"c).Trim("/"c)
        Dim blobName As String = If(folder = "", fileName, folder & "/" & fileName)

        Dim containerClient As BlobContainerClient = New BlobServiceClient(Connection).GetBlobContainerClient(Container)
        containerClient.CreateIfNotExists()

        Dim options As New BlobUploadOptions With {.Metadata = MediaMeta}
        ' A blob takes no empty tag set.
        If MediaIndex IsNot Nothing AndAlso MediaIndex.Count > 0 Then options.Tags = MediaIndex
        Using stream As FileStream = File.OpenRead(LocalFile)
            containerClient.GetBlobClient(blobName).Upload(stream, options)
        End Using
    End Sub

End Class
