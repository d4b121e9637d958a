''' <summary>
''' Paints tool strips like the professional renderer but draws no border, because this override is
''' empty.
''' </summary>
Friend Class CustomRenderer
    Inherits ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderToolStripBorder(ByVal e As ToolStripRenderEventArgs)
    End Sub

End Class
