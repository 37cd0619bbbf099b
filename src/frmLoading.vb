''' <summary>
''' A plain Form subclass that adds no members of its own.
''' </summary>
Public Class frmLoading
    Inherits Form
End Class
