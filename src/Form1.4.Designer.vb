Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button11 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents CheckBox17 As CheckBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents CheckBox18 As CheckBox
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents CheckBox20 As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents CheckBox21 As CheckBox
    Friend WithEvents CheckBox22 As CheckBox
    Friend WithEvents TextBox25 As TextBox
End Class
