''' <summary>
''' The extended ASCII table, codes 128 to 255.
''' </summary>
Public Class frmAsciiExtended
    Inherits frmAsciiStandard

    Public Sub New()
        MyBase.New(128, "Extended ASCII Table")
    End Sub
End Class
