''' <summary>
''' Item object for a ComboBox or a similar list that pairs a display text with an integer and a
''' string payload. The list shows whatever ToString returns, which is Text, so the payload stays
''' with the selected item without being displayed.
''' </summary>
Public Class MyCboItem

    'Unterstützt das Auslesen von Eigenschaften verknüpft mit der Combobox

    ' *******************************************
    ' * Properties
    ' *******************************************
    Private m_Text As String
    Public Property Text() As String
        Get
            Return m_Text
        End Get

        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property

    Private m_ItemIntData As Integer
    Public Property ItemIntData() As Integer
        Get
            Return m_ItemIntData
        End Get

        Set(ByVal value As Integer)
            m_ItemIntData = value
        End Set
    End Property

    Private m_ItemStrData As String
    Public Property ItemStrData() As String
        Get
            Return m_ItemStrData
        End Get

        Set(ByVal value As String)
            m_ItemStrData = value
        End Set
    End Property

    ' *******************************************
    ' * Methods
    ' *******************************************
    Public Sub New(ByVal Text As String, Optional ByVal ItemIntData As Integer = 0, Optional ByVal ItemStrData As String = "")
        ' If the optional arguments are left out, the payloads are 0 and an empty string, so
        ' ItemStrData is Nothing only when Nothing is passed in.
        m_Text = Text
        m_ItemIntData = ItemIntData
        m_ItemStrData = ItemStrData
    End Sub

    ' Retrun that is shown in combobox, etc...
    Public Overrides Function ToString() As String
        Return m_Text
    End Function

End Class
