''' <summary>
''' Event arguments that carry up to four strings about received data: two texts, a kind in
''' ReceivedTextArt and the unprocessed raw text. All four start as empty strings, so handlers read
''' "" rather than Nothing for anything the sender did not set.
''' </summary>
Public Class clsRecieveEventArgs
    Inherits System.EventArgs

    'Rückmeldung
    Private mReceivedText As String = ""
    Private mReceivedText2 As String = ""
    Private mReceivedTextArt As String = ""
    Private mReceivedRawText As String = ""


    Public Property ReceivedTextArt() As String
        Get
            Return Me.mReceivedTextArt
        End Get
        Set(ByVal value As String)
            Me.mReceivedTextArt = value
        End Set
    End Property

    Public Property ReceivedText() As String
        Get
            Return Me.mReceivedText
        End Get
        Set(ByVal value As String)
            Me.mReceivedText = value
        End Set
    End Property

    Public Property ReceivedText2() As String
        Get
            Return Me.mReceivedText2
        End Get
        Set(ByVal value As String)
            Me.mReceivedText2 = value
        End Set
    End Property


    Public Property ReceivedRawText() As String
        Get
            Return Me.mReceivedRawText
        End Get
        Set(ByVal value As String)
            Me.mReceivedRawText = value
        End Set
    End Property
End Class
