Namespace alpha
    ''' <summary>
    ''' The type of Form1's BackAlpha field, which nothing uses.
    ''' </summary>
    Public Class PerPixelAlphaForm
        Inherits Form
    End Class
End Namespace
