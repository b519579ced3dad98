''' <summary>
''' A TableLayoutPanel that paints double-buffered, so its rows do not flicker while the sync
''' updates them.
''' </summary>
Public Class DoubleBufferedTableLayoutPanel
    Inherits TableLayoutPanel

    Public Sub New()
        DoubleBuffered = True
    End Sub
End Class
