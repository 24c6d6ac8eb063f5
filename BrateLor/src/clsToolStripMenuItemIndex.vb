''' <summary>
''' A ToolStripMenuItem with an integer Index and a string ZusatzInfo that the item never reads
''' itself; callers set and read them to tag the entry.
''' </summary>
Public Class clsToolStripMenuItemIndex
    Inherits System.Windows.Forms.ToolStripMenuItem

    Private intIndex As Integer
    Private strZusatzInfo As String

    Public Property ZusatzInfo As String
        Get
            Return Me.strZusatzInfo
        End Get
        Set(value As String)
            Me.strZusatzInfo = value
        End Set
    End Property

    Public Property Index As Integer

        Get
            Return Me.intIndex
        End Get
        Set(value As Integer)
            Me.intIndex = value
        End Set
    End Property


End Class
