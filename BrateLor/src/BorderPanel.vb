' Draws a coloured frame around a Panel by laying four thin PictureBox strips along its edges.
' OnCreateControl adds the strips, sizes and colours them and brings them to the front. After
' that, each Resize calls RahmenAnpassen to stretch and reposition them, BorderSize changes their
' thickness and lays them out again, and BorderColor recolours them through RahmenFarbeAnpassen.
' Thickness and colour live in two fields that both the creation code and the setters read, so
' values set before the control exists still take effect.
Imports System.Drawing
Public Class BorderPanel
    Inherits Panel

    Private picBorderTop As New PictureBox
    Private picBorderBottom As New PictureBox
    Private picBorderLeft As New PictureBox
    Private picBorderRight As New PictureBox
    ''' <summary>
    ''' Thickness in pixels: the height of the top and bottom strips and the width of the left and
    ''' right strips.
    ''' </summary>
    Private intBorderSize As Integer = 1
    Private clrBorderColor As Color = Color.LightGray

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Also fires for size changes before OnCreateControl; the strips are then positioned but are
    ''' not yet children of the panel.
    ''' </summary>
    Private Sub BorderPanel_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        RahmenAnpassen()

    End Sub

    ''' <summary>
    ''' Only lengths and far-edge offsets change; the top and left strips stay at 0,0. Example: a
    ''' 200 by 100 panel with BorderSize 2 gets the bottom strip at Top 98 and the right strip at
    ''' Left 198.
    ''' </summary>
    Private Sub RahmenAnpassen()

        'oben
        picBorderTop.Width = Me.Width
        'unten
        picBorderBottom.Top = Me.Height - picBorderBottom.Height
        picBorderBottom.Width = Me.Width
        'links
        picBorderLeft.Height = Me.Height
        'rechts
        picBorderRight.Left = Me.Width - picBorderRight.Width
        picBorderRight.Height = Me.Height

    End Sub

    Private Sub RahmenFarbeAnpassen()

        'Farben vergeben
        picBorderTop.BackColor = clrBorderColor
        picBorderBottom.BackColor = clrBorderColor
        picBorderLeft.BackColor = clrBorderColor
        picBorderRight.BackColor = clrBorderColor

    End Sub

    ''' <summary>
    ''' The panel's own background is forced to white here, so a BackColor set earlier is replaced
    ''' once the control is created.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()

        MyBase.OnCreateControl()

        '//// Panel eigentliche Farbe
        MyBase.BackColor = Color.White

        '//// Rahmenfarbe
        Me.Controls.Add(picBorderTop)
        Me.Controls.Add(picBorderBottom)
        Me.Controls.Add(picBorderLeft)
        Me.Controls.Add(picBorderRight)

        'oben
        picBorderTop.Top = 0
        picBorderTop.Left = 0
        picBorderTop.Width = Me.Width
        picBorderTop.Height = intBorderSize
        picBorderTop.BackColor = clrBorderColor
        picBorderTop.Visible = True
        ' BringToFront keeps each strip above child controls already on the panel, so content
        ' touching an edge does not hide the frame.
        picBorderTop.BringToFront()
        'unten
        picBorderBottom.Height = intBorderSize
        ' Height is set before Top because Top is computed from it; the right strip likewise gets
        ' its Width before its Left.
        picBorderBottom.Top = Me.Height - picBorderBottom.Height
        picBorderBottom.Left = 0
        picBorderBottom.Width = Me.Width
        picBorderBottom.BackColor = clrBorderColor
        picBorderBottom.Visible = True
        picBorderBottom.BringToFront()
        'links
        picBorderLeft.Top = 0
        picBorderLeft.Left = 0
        picBorderLeft.Height = Me.Height
        picBorderLeft.Width = intBorderSize
        picBorderLeft.BackColor = clrBorderColor
        picBorderLeft.Visible = True
        picBorderLeft.BringToFront()
        'rechts
        picBorderRight.Width = intBorderSize
        picBorderRight.Top = 0
        picBorderRight.Left = Me.Width - picBorderRight.Width
        picBorderRight.Height = Me.Height
        picBorderRight.BackColor = clrBorderColor
        picBorderRight.Visible = True
        picBorderRight.BringToFront()

    End Sub

    Public Property BorderSize() As Integer
        Get
            Return intBorderSize
        End Get
        Set(value As Integer)
            ' Thickness is applied first because RahmenAnpassen computes the bottom and right
            ' offsets from the strips' current height and width.
            intBorderSize = value
            picBorderTop.Height = intBorderSize
            picBorderBottom.Height = intBorderSize
            picBorderLeft.Width = intBorderSize
            picBorderRight.Width = intBorderSize
            'Rahmen anpassen
            RahmenAnpassen()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return clrBorderColor
        End Get
        Set(value As Color)
            clrBorderColor = value
            'Rahmen Farben anpassen
            RahmenFarbeAnpassen()
        End Set
    End Property

End Class
