Imports System.IO
Imports TXTextControl

''' <summary>
''' One generator's sheet of the technical report (sheet n of the chapter): the data of the n-th generator
''' of P03.
''' </summary>
Public Class generatori_PerStampa
    Private p_Capitolo As String
    Private p_scheda As Integer
    Private p_cartellaTEMP As String
    Private progetto_da_termopad As cl_inail = cl_inail.IstanzaINAIL
    Private _nomeFileFinale As String

    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Public Sub New(ByVal cartellaTEMP As String, ByVal _idreg As String, ByVal _guid As String, ByVal capitolo As String, ByVal scheda As String)
        p_Capitolo = capitolo
        p_scheda = CInt(scheda)
        p_cartellaTEMP = cartellaTEMP
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "SCHEDA GENERATORE " & scheda & ".doc")
    End Sub

    Public Sub Stampa()
        Dim P03 = genCaleGruppi_PerStampa.Leggi(progetto_da_termopad, "P03")
        If p_scheda > P03.Count Then Return
        Dim g = P03(p_scheda - 1)
        Dim txText As New TextControl
        txText.CreateControl()
        Dim testo As New System.Text.StringBuilder
        testo.AppendLine(p_Capitolo & "/" & p_scheda.ToString & ". SCHEDA GENERATORE G-" & p_scheda.ToString)
        For Each chiave In {"P03_Costruttore01", "P03_Modello01", "P03_NumeroFab01", "P03_PresFab01", "P03_PotFoc01", "P03_PotUtile01"}
            testo.AppendLine(chiave.Substring(4, chiave.Length - 6) & ": " & genCaleGruppi_PerStampa.Valore(g, chiave))
        Next
        txText.Text = testo.ToString
        StampaGenerica.SalvaDOC(txText, _nomeFileFinale)
        txText.Dispose()
    End Sub
End Class
