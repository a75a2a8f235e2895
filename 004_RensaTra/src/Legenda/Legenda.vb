' A legend: a list of symbol–description pairs, rendered either as plain text for a message box or
' as HTML with bold symbols. Legenda adds entries and joins their renderings; VoceLegenda holds
' one pair and flattens line breaks in the symbol.
Imports System.Windows.Forms
Imports System.Text

Namespace Legenda
Public Class Legenda
    Inherits List(Of VoceLegenda)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overloads Sub Add(simbolo As String, descrizione As String)
        MyBase.Add(New VoceLegenda(simbolo, descrizione))
    End Sub

    Public Overrides Function ToString() As String
        ' x essere utilizzato positivamente in una Message Box
        Dim sb As New StringBuilder
        For Each el As VoceLegenda In Me
            ' Each entry's text already ends in CRLF and AppendLine adds another, so entries are
            ' separated by a blank line.
            sb.AppendLine(el.ToString)
        Next
        Return sb.ToString
    End Function

    ' come prima solo uso i TAG HTML!
    Public Function ToStringX() As String
        Dim sb As New StringBuilder
        For Each el As VoceLegenda In Me
            sb.AppendLine(el.ToStringX)
        Next
        Return sb.ToString
    End Function

End Class

Public Class VoceLegenda
    Public Sub New()
        MyClass.New(String.Empty, String.Empty)
    End Sub

    Public Sub New(testoSimbolo As String, testoDescrizione As String)
        Me.Simbolo = testoSimbolo
        Me.Descrizione = testoDescrizione
        ' Only CRLF pairs become spaces; a lone LF stays, and Descrizione keeps its line breaks.
        If Simbolo.Contains(vbCrLf) Then Simbolo = Simbolo.Replace(vbCrLf, " ")
    End Sub

    Public Property Simbolo As String
    Public Property Descrizione As String

    Public Overrides Function ToString() As String
        ' x essere utilizzato positivamente in una Message Box
        Return String.Format("{0}: {1}" & vbCrLf, Me.Simbolo, Me.Descrizione)
    End Function

    ' come prima solo uso i TAG HTML!
    Public Function ToStringX() As String
        Return String.Format("<b>{0}:</b> {1}<br/>", Me.Simbolo, Me.Descrizione)
    End Function
End Class

End Namespace
