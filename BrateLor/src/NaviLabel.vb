' Navigation label with three looks: normal, hovered and active. Mouse enter and leave switch the
' background between the hover colour and the normal or active colour. IsActive swaps both
' background and text colour and saves the previous text colour so deactivating restores it. An
' active label keeps its active colour while hovered.
Imports System.Windows.Forms
Imports System.Drawing

Public Class NaviLabel
    Inherits Label

    Private clrHoverColor As Color = Color.LightGray
    Private clrActiveColor As Color = Color.LightGreen
    ''' <summary>
    ''' Takes the label's text colour at construction time as the default active text colour.
    ''' </summary>
    Private clrActiveTextColor As Color = MyBase.ForeColor
    ''' <summary>
    ''' Stays an empty Color until NormalColor is assigned; mouse leave and deactivation apply it
    ''' either way.
    ''' </summary>
    Private clrNormalColor As Color
    Private clrNormalTextColor As Color
    Private blnIsActive As Boolean

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        If Not blnIsActive Then
            MyBase.BackColor = Me.clrHoverColor
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        If blnIsActive Then
            MyBase.BackColor = Me.clrActiveColor
        Else
            MyBase.BackColor = Me.clrNormalColor
        End If
    End Sub

    Public Property HoverColor() As Color
        Get
            Return Me.clrHoverColor
        End Get
        Set(value As Color)
            Me.clrHoverColor = value
        End Set
    End Property

    Public Property NormalColor() As Color
        Get
            Return Me.clrNormalColor
        End Get
        Set(value As Color)
            Me.clrNormalColor = value
            ' Applied at once, even while the label is active, until the next mouse leave restores
            ' the active colour.
            MyBase.BackColor = Me.clrNormalColor
        End Set
    End Property

    Public Property ActiveTextColor() As Color
        Get
            Return Me.clrActiveTextColor
        End Get
        Set(value As Color)
            Me.clrActiveTextColor = value
        End Set
    End Property

    Public Property ActiveColor() As Color
        Get
            Return Me.clrActiveColor
        End Get
        Set(value As Color)
            ' A new active colour shows only after the next activation or mouse leave.
            Me.clrActiveColor = value
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return Me.blnIsActive
        End Get
        Set(value As Boolean)
            ' Colours change only when the state really flips, so setting True twice does not
            ' overwrite the saved text colour with the active one.
            Dim blnCurrentState = Me.blnIsActive
            Me.blnIsActive = value
            If blnCurrentState <> Me.blnIsActive Then
                If Me.blnIsActive Then
                    'merken der aktuellen Textfarbe
                    Me.clrNormalTextColor = MyBase.ForeColor
                    MyBase.BackColor = Me.clrActiveColor
                    MyBase.ForeColor = Me.clrActiveTextColor
                Else
                    MyBase.BackColor = Me.clrNormalColor
                    MyBase.ForeColor = Me.clrNormalTextColor
                End If
            End If
        End Set
    End Property
End Class
