' Fetches the user's try-and-buy trial entries from the API in a background task and answers
' queries about which bundles and modules those trials enable or block. Rigenera starts a Task
' that runs RetrieveFromAPI_TryAndBuys. That method replaces the shared list and sets the
' completion flag in its Finally block. Every query first calls CheckAPI, which waits on that task
' while the flag is still false, so reads see the finished list. The list stays empty when the
' user has no trial rights, is offline or the API returns an error.
Imports TERMOLOG.Strumenti.TryNBuy

Public Class AbilitazioneTryAndBuy

    Private elencoTryAndBuy As List(Of ClTryAndBuy)

    Private TryAndBuy_Recuperate_Thread As Boolean = False
    Private TaskAPI As Task

    Public Sub New()
        ' The fetch starts at construction, so the first query on a new instance may block until
        ' the API call completes.
        Rigenera()
    End Sub

    Public Sub Rigenera()
        On Error Resume Next

        ' Can be called again to refresh; GetTryAndBuys first waits for any fetch still running
        ' before starting a new one.
        Call GetTryAndBuys()

    End Sub

#Region "Moduli"
    ''' <summary>
    ''' Returns the first entry whose Modulo matches, or Nothing when the list is missing, empty or
    ''' has no entry for that bundle.
    ''' </summary>
    Private ReadOnly Property ModuloTryAndBuy(ByVal Modulo As Abilitazione.E_BUNDLE) As ClTryAndBuy
        Get
            Call CheckAPI()

            If elencoTryAndBuy IsNot Nothing AndAlso elencoTryAndBuy.Count > 0 Then
                For Each t As ClTryAndBuy In elencoTryAndBuy
                    If t.Modulo = Modulo Then
                        Return t
                    End If
                Next
            End If

            Return Nothing
        End Get
    End Property

    Private ReadOnly Property ModuloTryAndBuyAbilitato(ByVal Modulo As Abilitazione.E_BUNDLE) As Boolean
        Get
            Dim c As ClTryAndBuy = Me.ModuloTryAndBuy(Modulo)
            ' A bundle with no trial entry counts as not enabled.
            If c Is Nothing Then
                Return False
            End If

            Return c.Abilitato
        End Get
    End Property

    Public ReadOnly Property ModuloTryAndBuyBloccato(ByVal Modulo As Abilitazione.E_BUNDLE) As Boolean
        Get
            Dim c As ClTryAndBuy = Me.ModuloTryAndBuy(Modulo)
            ' A bundle with no trial entry counts as not blocked.
            If c Is Nothing Then
                Return False
            End If

            Return c.Bloccato
        End Get
    End Property

    ''' <summary>
    ''' Builds one line per active trial whose bundle is not already enabled in AbilitazioneCache.
    ''' It returns an empty string when no trial qualifies.
    ''' </summary>
    Public Function GetLicenza() As String
        On Error Resume Next

        Call CheckAPI()

        Dim s As String = String.Empty

        If elencoTryAndBuy IsNot Nothing AndAlso elencoTryAndBuy.Count > 0 Then
            For Each t As ClTryAndBuy In elencoTryAndBuy
                If t.Abilitato Then
                    If Not AbilitazioneCache.Cache.BundleAbilitato(t.Modulo) Then
                        ' Converted trials show as a temporary purchase licence; the others show
                        ' the user-facing expiry date.
                        If t.Convertito Then
                            s &= String.Format("- {0} (licenza temporanea per acquisto)", Abilitazione.E_BUNDLE_ToString(t.Modulo)) & vbCrLf
                        Else
                            s &= String.Format("- {0} (in prova gratuita fino al {1})", Abilitazione.E_BUNDLE_ToString(t.Modulo), t.DataScadenzaUtente.ToShortDateString) & vbCrLf
                        End If
                    End If
                End If
            Next
        End If

        Return s
    End Function

#End Region

    Public Function HaDirittoTryAndBuy() As Boolean
        On Error Resume Next

        ' Either kind of subscription grants trial rights, but only while ScadutoTermolog reports
        ' it as not expired.
        If AbilitazioneCache.Cache.AbbonatoTermolog() AndAlso Not AbilitazioneCache.Cache.ScadutoTermolog() Then
            Return True
        End If

        If AbilitazioneCache.Cache.SottoscrittoTermolog() AndAlso Not AbilitazioneCache.Cache.ScadutoTermolog() Then
            Return True
        End If

        Return False
    End Function

    Public Function BundleAbilitato(cosa As Abilitazione.E_BUNDLE) As Boolean
        On Error Resume Next

        Return Me.ModuloTryAndBuyAbilitato(cosa)
    End Function

    Public Function ModuloAbilitato(Modulo As Abilitazione.E_MODULI_DALNOTIX) As Boolean

        On Error Resume Next

        ' A module counts as enabled when any bundle that E_BUNDLE_MODULI lists for it has an
        ' enabled trial.
        Dim b = Abilitazione.E_BUNDLE_MODULI(Modulo)
        For Each q In b
            If BundleAbilitato(q) Then
                Return True
            End If
        Next


        Return False

    End Function

#Region "Gestione API e Try&Buy"
    Private Sub CheckAPI()
        ' Waits only while the flag is false and a task exists; once the Finally block has set the
        ' flag, calls return at once.
        If Not TryAndBuy_Recuperate_Thread AndAlso TaskAPI IsNot Nothing Then
            TaskAPI.Wait()
        End If
    End Sub

    Private Sub GetTryAndBuys()
        Call CheckAPI()

        ' The flag is cleared before the new task is assigned, so later CheckAPI calls wait on
        ' this fetch.
        TryAndBuy_Recuperate_Thread = False
        TaskAPI = Task.Run(Function() RetrieveFromAPI_TryAndBuys())
    End Sub

    Private Async Function RetrieveFromAPI_TryAndBuys() As Task
        Try

            ' The list is replaced first, so any early exit or exception leaves it empty rather
            ' than holding the previous entries.
            elencoTryAndBuy = New List(Of ClTryAndBuy)

            If HaDirittoTryAndBuy() Then
                Dim b As Boolean = False
                Dim msgb As String = ""
                If Programma.ConnessoInternet(b, msgb) Then

                    Dim r As New apiClientTryNBuy

                    Dim t = Await r.GetTryNBuy

                    ' A response that is Nothing or flagged hasError adds no entries.
                    If t IsNot Nothing AndAlso Not t.hasError Then
                        If t.TryAndBuys IsNot Nothing AndAlso t.TryAndBuys.Length > 0 Then

                            For Each o In t.TryAndBuys
                                Dim n As New ClTryAndBuy(o)

                                elencoTryAndBuy.Add(n)
                            Next

                        End If

                    End If
                End If

            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ' Set in Finally so CheckAPI stops waiting even when the fetch threw.
            TryAndBuy_Recuperate_Thread = True
        End Try

    End Function

#End Region

End Class
