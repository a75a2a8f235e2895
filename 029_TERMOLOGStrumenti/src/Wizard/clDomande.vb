' Turns a TipoIntervento into the ordered questions (Domande) it offers, and turns each question
' into its display text. DomandePerIntervento picks the questions for a chosen intervention, and
' DomandaToString labels each one, using Italian literals for some texts and project resources for
' others. Both are shared, stateless lookups on a class that cannot be instantiated. Adding a
' question therefore means adding its value to the right list here and giving it a text in
' DomandaToString.
Imports TERMOLOG.Strumenti.My.Resources
Namespace Wizard
Public Class clDomande

    ''' <summary>
    ''' Private, so only the shared functions can be used.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Maps each question to its label with a plain Select. Every value that DomandePerIntervento
    ''' can return has a case here, either a literal or a resource string.
    ''' </summary>
    Public Shared Function DomandaToString(ByVal d As Domande) As String
        Select Case d
            Case Domande.APE_01
                Return "Avvia una nuova certificazione energetica con input grafico o tabellare"
            Case Domande.APE_02
                Return "Usa APE Smart per certificare un appartamento"
            Case Domande.APE_03
                Return "Usa APE Smart per certificare un negozio"
            Case Domande.APE_04
                Return "Usa APE Smart per certificare un ufficio"
            Case Domande.APE_05
                Return "Usa APE Smart per certificare un laboratorio"
            Case Domande.APE_06
                Return "Crea una certificazione energetica a partire da un file XML naevlarix esteso"
            Case Domande.APE_07
                ' Resource-backed cases take their text from the resource file, so editing that
                ' file changes the label without touching this code.
                Return Resources.String14
            Case Domande.APE_08
                Return Resources.String17

            Case Domande.Legge10_01
                Return Resources.String21
            Case Domande.Legge10_02
                Return Resources.String22
            Case Domande.Legge10_03
                Return Resources.String15
            Case Domande.Legge10_04
                Return Resources.String18
            Case Domande.Legge10_05
                Return Resources.String28

            Case Domande.Enea_01
                Return Resources.String35
            Case Domande.Enea_02
                Return "Riqualifica l’edificio con l’Ecobonus"
            Case Domande.Enea_03
                Return "Riqualifica l’edificio con il Bonus Casa"
            Case Domande.Enea_04
                Return Resources.Valuta_compenso_Superbonus
            Case Domande.Enea_05
                Return Resources.Calcola_la_potenza_del_camino
            Case Domande.Enea_06
                Return Resources.Riqualifica_edificio_senza_incentivi

            Case Domande.Diagnosi_01
                Return Resources.Diagnosi_energetica_con_simula
            Case Domande.Diagnosi_02
                ' Diagnosi_02 reuses the resource that clIntervento.InterventoToString shows as
                ' the Diagnosi intervention name, so editing that resource changes both texts.
                Return Resources.intervento_dia
            Case Domande.Diagnosi_03
                Return "Diagnosi secondo Appendice 9 Capitolato tecnico CONSIP"
            Case Domande.Diagnosi_04
                Return Resources.String16
            Case Domande.Diagnosi_05
                Return Resources.String19

            Case Domande.PDC_01
                Return "Progetta il passaggio da caldaia a pompa di calore"
            Case Domande.PDC_02
                Return "Progetta il passaggio con un impianto in pompa di calore per un appartamento"

            Case Domande.Comunita_01
                Return "Progetta il fotovoltaico per l’autoconsumo collettivo condominiale"
            Case Domande.Comunita_02
                Return "Progetta il fotovoltaico per l’autoconsumo singolo"
            Case Domande.Comunita_03
                Return "Progetta un nuovo impianto fotovoltaico e verifica gli incentivi"

            Case Domande.Impianti_01
                Return Resources.Progetto_dei_terminali_di_emis
            Case Domande.Impianti_02
                Return "Passaggio da caldaia a pompa di calore"
            Case Domande.Impianti_03
                Return Resources.Firma_energetica
            Case Domande.Impianti_04
                Return Resources.String33
            Case Domande.Impianti_05
                Return Resources.String34
            Case Domande.Impianti_06
                Return "Pratica INAIL"
            Case Domande.Impianti_07
                Return Resources.Modello_energetico_per_il_calc
            Case Domande.Impianti_08
                Return Resources.Tabelle_millesimali
            Case Domande.Impianti_09
                Return Resources.Progetto_della_termoregolazion
            Case Domande.Impianti_10
                Return Resources.Contabilizzazione_e_ripartizio
            Case Domande.Ponti_01
                Return Resources.Calcola_ponte_termico_agli_ele
            Case Domande.Ponti_02
                Return Resources.Calcola_ponte_termico_con_abac
            Case Domande.Ponti_03
                Return "Calcola ponte termico con abaco precalcolato Suisse énergie"
            Case Domande.Ponti_04
                Return Resources.Verifica_l_assenza_di_formazio

            Case Domande.Green_01
                Return "Analizza una nuova costruzione"
            Case Domande.Green_02
                Return "Analizza la riqualificazione di un edificio esistente"


        End Select
        ' Reached for any value without a case, since the Select has no Case Else. Callers get an
        ' empty string, not Nothing or an exception.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds a fresh list on each call, so a caller may change it without affecting later calls.
    ''' The order inside each initializer is the order returned. Counts per kind are APE 8, Legge10
    ''' 5, Enea 6, Diagnosi 5, PDC 2, ComunitàEnergetiche 3, Impianti 10, Ponti 4 and Green 2.
    ''' </summary>
    Public Shared Function DomandePerIntervento(ByVal i As TipoIntervento) As List(Of Domande)
        Dim result As New List(Of Domande)
        ' Acustilog, Antincendio, Cic, Riqualificazione and any other value match no case and
        ' leave the list empty. This agrees with clIntervento.InterventoHaDomande returning False
        ' for them.
        Select Case i
            Case TipoIntervento.APE
                ' Each branch builds a temporary list and copies it into result with AddRange, so
                ' result holds only the questions of the one matched kind.
                Dim l As New List(Of Domande) From {
                    Domande.APE_01, Domande.APE_02, Domande.APE_03, Domande.APE_04, Domande.APE_05, Domande.APE_06, Domande.APE_07,
                    Domande.APE_08
                }
                result.AddRange(l)
            Case TipoIntervento.Legge10
                Dim l As New List(Of Domande) From {
                    Domande.Legge10_01, Domande.Legge10_02, Domande.Legge10_03, Domande.Legge10_04, Domande.Legge10_05
                }
                result.AddRange(l)
            Case TipoIntervento.Enea
                Dim l As New List(Of Domande) From {
                    Domande.Enea_01, Domande.Enea_02, Domande.Enea_03, Domande.Enea_04, Domande.Enea_05, Domande.Enea_06
                }
                result.AddRange(l)
            Case TipoIntervento.Diagnosi
                Dim l As New List(Of Domande) From {
                    Domande.Diagnosi_01, Domande.Diagnosi_02, Domande.Diagnosi_03, Domande.Diagnosi_04, Domande.Diagnosi_05
                }
                result.AddRange(l)
            Case TipoIntervento.PDC
                Dim l As New List(Of Domande) From {
                    Domande.PDC_01, Domande.PDC_02
                }
                result.AddRange(l)
            Case TipoIntervento.ComunitàEnergetiche
                Dim l As New List(Of Domande) From {
                    Domande.Comunita_01, Domande.Comunita_02, Domande.Comunita_03
                }
                result.AddRange(l)
            Case TipoIntervento.Impianti
                ' Impianti adds its ten questions in two batches of five, giving the same result
                ' as one list from Impianti_01 through Impianti_10 in order.
                Dim l1 As New List(Of Domande) From {
                    Domande.Impianti_01, Domande.Impianti_02, Domande.Impianti_03, Domande.Impianti_04, Domande.Impianti_05
                }
                result.AddRange(l1)

                Dim l2 As New List(Of Domande) From {
                    Domande.Impianti_06, Domande.Impianti_07, Domande.Impianti_08, Domande.Impianti_09, Domande.Impianti_10
                }
                result.AddRange(l2)
            Case TipoIntervento.Ponti
                Dim l As New List(Of Domande) From {
                    Domande.Ponti_01, Domande.Ponti_02, Domande.Ponti_03, Domande.Ponti_04
                }
                result.AddRange(l)
            Case TipoIntervento.Green
                Dim l As New List(Of Domande) From {
                    Domande.Green_01, Domande.Green_02
                }
                result.AddRange(l)
        End Select
        ' Never Nothing: the caller always gets a list, possibly with zero items.
        Return result
    End Function
End Class
End Namespace
