''' <summary>
''' One row of the details grid: the flower entry's four elements, the photo as "PNG/" + file.
''' </summary>
Public Class myFlowerInfo
    Public Property flowerName As String
    Public Property nation As String
    Public Property imagePhoto As String
    Public Property explain As String
End Class
