''' <summary>
''' Phases to compare (CheckBox1..11) and the reference phase (RadioButton1..11), set by SettaFasi.
''' </summary>
Public Class FasiLavoro_Form
End Class
