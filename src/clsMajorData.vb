''' <summary>
''' One section of a settings file: its name and its blocks, each keyed by the block's own name.
''' </summary>
Public Class clsMajorData
    Public name As String = ""
    Public Minor As New Collection
End Class
