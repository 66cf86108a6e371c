''' <summary>
''' A DataGridView whose double buffering can be turned on or off through dblBuffer.
''' </summary>
Public Class dGridBuffer
    Inherits DataGridView

    Public Sub New(container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    Public Property dblBuffer As Boolean
        Get
            Return DoubleBuffered
        End Get
        Set(value As Boolean)
            DoubleBuffered = value
        End Set
    End Property
End Class
