Imports BrateLor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers with Handles clauses bind to these controls; each field stays
    ''' Nothing until an instance is assigned.
    ''' </summary>
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents butDBPasswortAendern As System.Windows.Forms.Button
    Friend WithEvents txtPasswortNeuWdh As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtPasswortNeu As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' With AutoCheck on, checking this RadioButton unchecks the others that share its parent
    ''' container.
    ''' </summary>
    Friend WithEvents rbuModus4 As System.Windows.Forms.RadioButton

End Class
