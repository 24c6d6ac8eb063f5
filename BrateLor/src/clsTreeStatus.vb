''' <summary>
''' Public fields pairing a string Key with a Boolean Status.
''' </summary>
Public Class clsTreeStatus

    Public Key As String
    Public Status As Boolean

End Class
