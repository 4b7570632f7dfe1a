''' <summary>
''' Empty class; it declares no members or behavior of its own.
''' </summary>
Public Class frmWorkAround

End Class
