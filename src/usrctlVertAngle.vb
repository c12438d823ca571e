''' <summary>
''' Adds no members or handlers to the base UserControl.
''' </summary>
Public Class usrctlVertAngle
    Inherits System.Windows.Forms.UserControl

End Class
