' Stand-in for the commercial IrisSkin skin engine, which no registry serves: it keeps what the
' designers set and skins nothing.
Public Class SkinEngine
    Inherits System.ComponentModel.Component

    Public Property SerialNumber As String
    Public Property SkinFile As String
    Public Property SkinStreamMain As System.IO.Stream

    Public Sub New(ByVal owner As System.ComponentModel.Component)
    End Sub
End Class
