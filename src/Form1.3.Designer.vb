Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents Button6 As Button
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents TextBox59 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents Button7 As Button
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents CheckBox16 As CheckBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
End Class
