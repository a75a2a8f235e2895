''' <summary>
''' Texts shared by the reports: what a cell shows when the project leaves a field empty
''' (the envelope report writes it where a room's type cannot be converted).
''' </summary>
Public Class clGenerico
    Public Const CAMPO_NON_COMPILATO As String = "-"
End Class
