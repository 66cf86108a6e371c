''' <summary>
''' A Label whose double buffering can be turned on or off through DobleBuffer.
''' </summary>
Public Class dLabel
    Inherits Label

    Public Sub New(container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    Public Property DobleBuffer As Boolean
        Get
            Return DoubleBuffered
        End Get
        Set(value As Boolean)
            DoubleBuffered = value
        End Set
    End Property
End Class
