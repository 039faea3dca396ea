''' <summary>
''' Pairs display text with two tag strings, and ToString returns only Text.
''' </summary>
Public Class clsTextTagItem
    Public Text As String
    Public Tag1 As String
    Public Tag2 As String

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
