''' <summary>
''' Declares the preview form's class, which adds no code of its own.
''' </summary>
Public Class frmPreview

End Class
