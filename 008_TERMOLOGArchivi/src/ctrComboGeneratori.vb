' A user control that holds a generator collection and turns it into strings of the form
' Id|Text|system number, filtered by usage, fluid and generation system. Temp fills the collection
' from the database, and CaricaGeneratori reads it, so the collection has to be set before
' CaricaGeneratori runs.
Imports DevComponents.DotNetBar.Controls

Public Class ctrComboGeneratori


    Private _Generatori As Elementi.clCollezioneGeneratori

    Public Property Generatori() As Elementi.clCollezioneGeneratori
        Get
            Return _Generatori
        End Get
        Set(ByVal value As Elementi.clCollezioneGeneratori)
            _Generatori = value
        End Set
    End Property

    Private Function CaricaGeneratori(soloAria As Boolean, soloPDC As Boolean) As List(Of String)
        On Error Resume Next

        Dim elencoGeneratori = New List(Of String)

        For n As Integer = 0 To Generatori.Count - 1

            ' When soloAria is False, a generator is kept only if its usage is defined and not
            ' RISCALDAMENTO_ACS and its fluid is not ARIA; soloPDC is ignored in this case.
            If soloAria = False Then

                If Generatori(n).Utilizzo = Elementi.Generatore.E_UTILIZZO.NON_DEFINITO OrElse
                                     Generatori(n).Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_ACS OrElse
                                     Generatori(n).Fluido = Elementi.Generatore.E_FLUIDO.ARIA Then
                    Continue For
                End If

            Else
                ' Otherwise only generators with undefined usage and a fluid other than ACQUA
                ' pass. soloPDC then keeps heat pumps when True and biomass when False.
                If Generatori(n).Utilizzo <> Elementi.Generatore.E_UTILIZZO.NON_DEFINITO OrElse
                                     Generatori(n).Fluido = Elementi.Generatore.E_FLUIDO.ACQUA Then
                    Continue For
                End If


                If soloPDC = True Then
                    If Not Generatori(n).SistemaGenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then
                        Continue For
                    End If
                Else
                    If Not Generatori(n).SistemaGenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA Then
                        Continue For
                    End If
                End If


            End If


            ' The generation system is written as its integer value, so Id 7, Text "Caldaia" and a
            ' system value of 2 give "7|Caldaia|2".
            elencoGeneratori.Add(Generatori(n).Id.ToString() + "|" + Generatori(n).Text + "|" + CInt(Generatori(n).SistemaGenerazione).ToString())

        Next

        Return elencoGeneratori

    End Function


    Private Sub Temp()
        Generatori = New Elementi.clCollezioneGeneratori
        Generatori.retrieveFromDBFastWizard(Strumenti.Programma.Nome_db, True, Strumenti.Programma.Get_WizardSoloGeneratoriPreferiti())
    End Sub

    Private Sub CaricaCombo()
    End Sub

End Class
