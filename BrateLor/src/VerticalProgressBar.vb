''' <summary>
''' A ProgressBar that ORs one extra style bit into the base window creation parameters.
''' </summary>
Public Class VerticalProgressBar
    Inherits ProgressBar
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim pm As CreateParams
            pm = MyBase.CreateParams
            pm.Style = pm.Style Or &H4
            Return pm
        End Get
    End Property

End Class
