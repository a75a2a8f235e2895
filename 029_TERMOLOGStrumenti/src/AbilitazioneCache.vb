' Answers whether the user may use each program module, trial (try-and-buy) module, bundle and
' subscription, and keeps every answer for reuse. Licence answers come from the Abilitazione
' library, trial answers from pTryAndBuy, and subscription answers from the Abbonamento_*
' functions. Each answer is stored on first request in one of five dictionaries on a single shared
' instance, and stays there until SvuotaCache empties them all. The public AbilitatoX checks
' combine the cached licence answer with an optional cached trial answer, and some of them also
' accept related modules. When access is denied, the *_MessaggioGOPRO methods pick a bundle to
' suggest, show the prompt through Programma, and ask the trial service again uncached only if the
' prompt returns True.
Imports Abilitazione

Public Class AbilitazioneCache

#Region "Singleton pattern"
    ''' <summary>
    ''' Single access point to the shared instance. The Static local is created on the first read
    ''' and returned on every later read, and the private constructor stops other code from making a
    ''' second instance, so every caller shares the same five dictionaries.
    ''' </summary>
    Public Shared ReadOnly Property Cache() As AbilitazioneCache
        Get
            Static istanza As New AbilitazioneCache
            Return istanza
        End Get
    End Property
    ''' <summary>
    ''' Cached licence answers from AbilitatoRegistry, keyed by module. A False answer is stored as
    ''' well, so a module denied on the first query stays denied until SvuotaCache.
    ''' </summary>
    Private dictABI As New Dictionary(Of E_MODULI_DALNOTIX, Boolean)
    ''' <summary>
    ''' Cached trial answers from AbilitatoTryAndBuyWebService, keyed by module. The Ponti and
    ''' Solare entries hold combined answers that include related modules, not only the module
    ''' itself.
    ''' </summary>
    Private dictTRY As New Dictionary(Of E_MODULI_DALNOTIX, Boolean)
    ''' <summary>
    ''' Cached subscription answers for each package, one dictionary per question (subscribed,
    ''' subscription taken, expired). Each one is filled lazily by its own private lookup method
    ''' below.
    ''' </summary>
    Private dictABB As New Dictionary(Of ABBONAMENTO_PACCHETTI, Boolean)
    Private dictSOTT As New Dictionary(Of ABBONAMENTO_PACCHETTI, Boolean)
    Private dictSCAD As New Dictionary(Of ABBONAMENTO_PACCHETTI, Boolean)

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Empties all five caches together, so the next query of any kind goes back to the library,
    ''' the trial service or the subscription functions. Without this call, a change in licence,
    ''' trial or subscription is not seen by any cached check.
    ''' </summary>
    Public Sub SvuotaCache()
        dictABI.Clear()
        dictTRY.Clear()
        dictABB.Clear()
        dictSOTT.Clear()
        dictSCAD.Clear()
    End Sub
#End Region 'Singleton pattern

#Region "Abilitazione (funzione Abilitato_Modulo)"

    ''' <summary>
    ''' Lazy lookup. A module missing from dictABI is resolved once through AbilitatoRegistry and
    ''' stored; every later call reads the stored value, so the library is queried at most once per
    ''' module between two SvuotaCache calls.
    ''' </summary>
    Private Function Abilitato(ByVal cosa As E_MODULI_DALNOTIX) As Boolean
        If (Not dictABI.ContainsKey(cosa)) Then
            'registro il modulo per la prima volta
            Dim val As Boolean = AbilitatoRegistry(cosa)
            dictABI.Add(cosa, val)
        End If
        'leggo il modulo dalla cache
        Return dictABI(cosa)
    End Function

    ''' <summary>
    ''' Maps each module to its Abilitazione library check. It passes False to each one, so the
    ''' stored answer is the library's result for that argument and is kept apart from the trial
    ''' answers in dictTRY. A module with no matching case falls through to ris and returns False.
    ''' </summary>
    Private Function AbilitatoRegistry(ByVal cosa As E_MODULI_DALNOTIX) As Boolean
        Dim ris As Boolean = False
        Select Case cosa
            Case E_MODULI_DALNOTIX.Certificatore : Return Abilitazione.AbilitatoCertificatore(False)
            Case E_MODULI_DALNOTIX.Progettista : Return Abilitazione.AbilitatoProgettista(False)
            Case E_MODULI_DALNOTIX.Ponti : Return Abilitazione.AbilitatoPontiTermici(False)
            Case E_MODULI_DALNOTIX.Solare : Return Abilitazione.AbilitatoSolare(False)
            Case E_MODULI_DALNOTIX.Diagnosi : Return Abilitazione.AbilitatoDiagnosi(False)
            Case E_MODULI_DALNOTIX.Contabilizzazione : Return Abilitazione.AbilitatoContabilizzazione(False)
            Case E_MODULI_DALNOTIX.Estivo : Return Abilitazione.AbilitatoEstivo(False)
            Case E_MODULI_DALNOTIX.Impianti : Return Abilitazione.AbilitatoImpianti(False)
            Case E_MODULI_DALNOTIX.ComunitaEnergetiche : Return Abilitazione.AbilitatoComunitaEnergetiche(False)
            Case E_MODULI_DALNOTIX.Inail : Return Abilitazione.AbilitatoINAIL(False)
            Case E_MODULI_DALNOTIX.RetiGas : Return Abilitazione.AbilitatoRetiGas(False)
            Case E_MODULI_DALNOTIX.Camini : Return Abilitazione.AbilitatoCamini(False)
            Case E_MODULI_DALNOTIX.Cam : Return Abilitazione.AbilitatoCAM(False)
            Case E_MODULI_DALNOTIX.MotoreDinamico : Return Abilitazione.AbilitatoMotoreDinamico(False)
            Case E_MODULI_DALNOTIX.PontiFEM : Return Abilitazione.AbilitatoPontiTermiciFEM(False)
            Case E_MODULI_DALNOTIX.BonusFiscali : Return Abilitazione.AbilitatoBonusFiscali(False)
            Case E_MODULI_DALNOTIX.Green : Return Abilitazione.AbilitatoGreen(False)
            Case E_MODULI_DALNOTIX.PDCSmart : Return Abilitazione.AbilitatoPDCSmart(False)
            Case E_MODULI_DALNOTIX.PDC : Return Abilitazione.AbilitatoPDC(False)
            Case E_MODULI_DALNOTIX.Antincendio : Return Abilitazione.AbilitatoAntincendio(False)
            Case E_MODULI_DALNOTIX.Acustica : Return Abilitazione.AbilitatoAcustica(False)
        End Select
        Return ris
    End Function

    ''' <summary>True se sono abilitati tutti i moduli che costituiscono il bundle</summary>
    Public Function BundleAbilitato(ByVal cosa As E_BUNDLE) As Boolean
        Try
            For Each modulo As E_MODULI_DALNOTIX In E_MODULI_BUNDLE(cosa)
                If Not Abilitato(modulo) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Call LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uncached bundle licence check used on the checkCache=False path of
    ''' BundleAbilitato_MessaggioGOPRO. It reads nothing from dictABI and writes nothing to it; any
    ''' exception is logged and turned into False.
    ''' </summary>
    Private Function AbilitatoBundleRegistry(ByVal cosa As E_BUNDLE) As Boolean
        Try
            Return BundleAbilitatoRegistry(cosa)
        Catch ex As Exception
            Call LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    Public Function Academy() As Boolean
        Return Abilitato(E_MODULI_DALNOTIX.Academy)
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Certificatore</summary>
    Public Function AbilitatoCertificatore(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Certificatore
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function
    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Progettista</summary>
    Public Function AbilitatoProgettista(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Progettista
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Certificatore o il modulo Progettista</summary>
    Public Function AbilitatoCerOPro(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        ' The same checkTryAndBuy value is passed to both checks, and Progettista is only queried
        ' when Certificatore is False.
        Return AbilitatoCertificatore(checkTryAndBuy) OrElse AbilitatoProgettista(checkTryAndBuy)
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Ponti Termici</summary>
    Public Function AbilitatoPontiTermici(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        ' Widened access: besides its own licence or trial, Ponti is granted when PontiFEM,
        ' Certificatore or Progettista, or Diagnosi is enabled. Those related checks use their
        ' default of True, so they count trials even when this method is called with False.
        ' Example: Ponti unlicensed, Diagnosi in trial, argument False gives True.
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Ponti
        'non bloccare se acquisto il bundle passaggio impianti/pratiche ENEA!
        Return (Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))) OrElse (AbilitatoPontiTermiciFEM() OrElse AbilitatoCerOPro()) OrElse
            AbilitatoDiagnosi()
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Solare</summary>
    Public Function AbilitatoSolare(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        ' Same widening as AbilitatoPontiTermici, with ComunitaEnergetiche in place of PontiFEM.
        ' The related checks again count trials whatever checkTryAndBuy is, so
        ' AbilitatoSolare(False) can be True through a related module's trial.
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Solare
        'non bloccare se acquisto il bundle passaggio impianti/pratiche ENEA!
        Return (Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))) OrElse (AbilitatoComunitaEnergetiche() OrElse AbilitatoCerOPro()) OrElse
            AbilitatoDiagnosi()
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Diagnosi</summary>
    Public Function AbilitatoDiagnosi(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Diagnosi
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Contabilizzazione</summary>
    Public Function AbilitatoContabilizzazione(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Contabilizzazione
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Estivo</summary>
    Public Function AbilitatoEstivo(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Estivo
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Impianti</summary>
    Public Function AbilitatoImpianti(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Impianti
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo ComunitaEnergetiche</summary>
    Public Function AbilitatoComunitaEnergetiche(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.ComunitaEnergetiche
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Inail</summary>
    Public Function AbilitatoINAIL(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Inail
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Reti Gas</summary>
    Public Function AbilitatoRetiGas(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.RetiGas
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Camini</summary>
    Public Function AbilitatoCamini(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Camini
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Cam</summary>
    Public Function AbilitatoCAM(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Cam
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il motore di calcolo dinamico orario</summary>
    Public Function AbilitatoMotoreDinamico(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Ponti Termici FEM</summary>
    Public Function AbilitatoPontiTermiciFEM(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.PontiFEM
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare moduli relativi ai bonus fiscali (ENEA, Sisma Bonus, ecc.)</summary>
    Public Function AbilitatoBonusFiscali(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary> True se abilita SuperBonus, verrà subito creato questo modulo.</summary>
    Public Function AbilitatoSuperBonus(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        ' SB sarà presente solo se Certif.&BonusFiscali
        Return AbilitatoCertificatore(checkTryAndBuy) AndAlso AbilitatoBonusFiscali(checkTryAndBuy)
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo GREEN</summary>
    Public Function AbilitatoGreen(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Green
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo PDC</summary>
    Public Function AbilitatoPDC(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.PDC
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function
    Public Function AbilitatoPDCSmart(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.PDCSmart
        ' Besides its own licence or trial, PDCSmart is granted whenever the full PDC check
        ' passes. That check is called with its default of True, so a PDC trial is enough even
        ' when checkTryAndBuy is False.
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck)) OrElse AbilitatoPDC()
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Antincendio</summary>
    Public Function AbilitatoAntincendio(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Antincendio
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

    ''' <summary>True se l'utente è abilitato a utilizzare il modulo Acustica</summary>
    Public Function AbilitatoAcustica(Optional ByVal checkTryAndBuy As Boolean = True) As Boolean
        Dim toCheck As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Acustica
        Return Abilitato(toCheck) OrElse (checkTryAndBuy AndAlso AbilitatoTryAndBuy(toCheck))
    End Function

#End Region 'Abilitazione (funzione Abilitato_Modulo)

#Region "TryAndBuy"

    ''' <summary>
    ''' Lazy trial lookup, the counterpart of Abilitato over dictTRY. Only the first call per module
    ''' reaches the trial service; both True and False answers are stored until SvuotaCache.
    ''' </summary>
    Private Function AbilitatoTryAndBuy(ByVal cosa As E_MODULI_DALNOTIX) As Boolean
        If (Not dictTRY.ContainsKey(cosa)) Then
            'registro il modulo per la prima volta
            Dim val As Boolean = AbilitatoTryAndBuyWebService(cosa)
            dictTRY.Add(cosa, val)
        End If
        'leggo il modulo dalla cache
        Return dictTRY(cosa)
    End Function

    ''' <summary>
    ''' Trial query behind dictTRY. For Ponti and Solare, a trial of any related module counts,
    ''' matching the widening in AbilitatoPontiTermici and AbilitatoSolare. Every other module is
    ''' passed straight to pTryAndBuy.ModuloAbilitato.
    ''' </summary>
    Private Function AbilitatoTryAndBuyWebService(ByVal cosa As E_MODULI_DALNOTIX) As Boolean
        Dim ris As Boolean = False
        Select Case cosa
            Case E_MODULI_DALNOTIX.Ponti
                'aggiungo anche la verifica dell'accorpamento CerOPro
                ris = (pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Ponti) OrElse
                    pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.PontiFEM) OrElse
                       pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Certificatore) OrElse
                       pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Progettista)) OrElse pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Diagnosi)
            Case E_MODULI_DALNOTIX.Solare
                'aggiungo anche la verifica dell'accorpamento CerOPro
                ris = (pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Solare) OrElse pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.ComunitaEnergetiche) OrElse
                       pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Certificatore) OrElse
                       pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Progettista)) OrElse pTryAndBuy.ModuloAbilitato(E_MODULI_DALNOTIX.Diagnosi)
            Case Else
                ris = pTryAndBuy.ModuloAbilitato(cosa)
        End Select
        Return ris
    End Function

    ''' <summary>True se sono abilitati tutti i moduli inclusi nel bundle (anche in try&amp;Buy).</summary>
    Public Function BundleAbilitatoTryAndBuy(ByVal cosa As E_BUNDLE) As Boolean
        Try
            For Each modulo As E_MODULI_DALNOTIX In E_MODULI_BUNDLE(cosa)
                If Not AbilitatoTryAndBuy(modulo) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Call LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function
    ''' <summary>True se il bundle è abilitato in try&amp;Buy.</summary>
    Private Function AbilitatoBundleTryAndBuyWebService(ByVal cosa As E_BUNDLE) As Boolean
        Dim ris As Boolean = False
        ris = pTryAndBuy.BundleAbilitato(cosa)
        Return ris
    End Function

#End Region 'TryAndBuy

#Region "Abbonamento (funzione Abbonamento_Utente_Abbonato), Sottoscrizione (funzione Abbonamento_Sottoscrizione), Scaduto (funzione Abbonamento_Scaduto)"

    ''' <summary>
    ''' Lazy cache over Abbonamento_UtenteAbbonato keyed by package, so each package is resolved
    ''' once until SvuotaCache. The result is the same kind of stored True or False as the module
    ''' caches.
    ''' </summary>
    Private Function Abbonato(ByVal cosa As Abilitazione.ABBONAMENTO_PACCHETTI) As Boolean
        If (Not dictABB.ContainsKey(cosa)) Then
            'registro il modulo per la prima volta
            Dim val As Boolean = Abbonamento_UtenteAbbonato(cosa)
            dictABB.Add(cosa, val)
        End If
        'leggo il modulo dalla cache
        Return dictABB(cosa)
    End Function

    ''' <summary>
    ''' Cached subscription state for the TERMOLOG package only; the other packages have no public
    ''' wrapper here.
    ''' </summary>
    Public Function AbbonatoTermolog() As Boolean
        Return Abbonato(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG)
    End Function

    ''' <summary>
    ''' Lazy cache over Abbonamento_Sottoscrizione, kept in dictSOTT, which is separate from
    ''' dictABB, so a package's subscribed and subscription-taken answers are resolved and stored
    ''' independently.
    ''' </summary>
    Private Function Sottoscritto(ByVal cosa As Abilitazione.ABBONAMENTO_PACCHETTI) As Boolean
        If (Not dictSOTT.ContainsKey(cosa)) Then
            'registro il modulo per la prima volta
            Dim val As Boolean = Abbonamento_Sottoscrizione(cosa)
            dictSOTT.Add(cosa, val)
        End If
        'leggo il modulo dalla cache
        Return dictSOTT(cosa)
    End Function

    Public Function SottoscrittoTermolog() As Boolean
        Return Sottoscritto(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG)
    End Function

    ''' <summary>
    ''' Lazy cache over Abbonamento_Scaduto. As with the other caches, a stored expiry answer is not
    ''' refreshed until SvuotaCache.
    ''' </summary>
    Private Function Scaduto(ByVal cosa As Abilitazione.ABBONAMENTO_PACCHETTI) As Boolean
        If (Not dictSCAD.ContainsKey(cosa)) Then
            'registro il modulo per la prima volta
            Dim val As Boolean = Abbonamento_Scaduto(cosa)
            dictSCAD.Add(cosa, val)
        End If
        'leggo il modulo dalla cache
        Return dictSCAD(cosa)
    End Function

    Public Function ScadutoTermolog() As Boolean
        Return Scaduto(Abilitazione.ABBONAMENTO_PACCHETTI.TERMOLOG)
    End Function

    ''' <summary>
    ''' Not cached: Abbonamento_FunzioneOK is called for the TERMOLOG package on every call. The
    ''' message is shown only when the function is refused and mostraMessaggio is True, and the
    ''' refusal is returned either way.
    ''' </summary>
    Private Function FunzioneAbbonamento(ByVal Funzione As ABBONAMENTO_FUNZIONI, ByVal mostraMessaggio As Boolean) As Boolean
        Dim ris As Boolean
        'cerco funzioni non più consentita
        ris = Abbonamento_FunzioneOK(ABBONAMENTO_PACCHETTI.TERMOLOG, Funzione)
        'se non consentite, vedere se voglio far saper agli utenti il messaggio
        If ris = False Then
            If mostraMessaggio Then MessaggioFunzioneNonAbbonata()
        End If
        Return ris
    End Function

#End Region 'Abbonamento (funzione Abbonamento_Utente_Abbonato), Sottoscrizione (funzione Abbonamento_Sottoscrizione), Scaduto (funzione Abbonamento_Scaduto)

#Region "Funzioni ModuloAbilitato_MessaggioPrezzi,ModuloAbilitato_MessaggioGOPRO"

    ''' <summary>True se all'utente è permesso attivare il modulo (anche in try&amp;Buy). Se non abilitato viene aperto il MessaggioGOPRO</summary>
    Public Function ModuloAbilitato_MessaggioGOPRO(ByVal cosa As E_MODULI_DALNOTIX, Optional ByVal checkCache As Boolean = True) As Boolean
        Try
            Dim ris As Boolean = False
            If checkCache Then
                ris = Abilitato(cosa) OrElse AbilitatoTryAndBuy(cosa)
            Else
                ris = AbilitatoRegistry(cosa) OrElse AbilitatoTryAndBuyWebService(cosa)
            End If
            If Not ris Then
                Dim pacchettoSug As E_BUNDLE = SuggerisciBundle(cosa)
                If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(pacchettoSug) Then
                    ris = AbilitatoBundleTryAndBuyWebService(pacchettoSug)
                End If
            End If
            Return ris
        Catch ex As Exception
            Call LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>True se all'utente è permesso attivare il bundle. Se non abilitato viene aperto il MessaggioGOPRO</summary>
    Public Function BundleAbilitato_MessaggioGOPRO(ByVal cosa As E_BUNDLE, Optional ByVal checkCache As Boolean = True) As Boolean
        Try
            Dim ris As Boolean = False
            If checkCache Then
                ris = BundleAbilitato(cosa) OrElse BundleAbilitatoTryAndBuy(cosa)
            Else
                ris = AbilitatoBundleRegistry(cosa) OrElse AbilitatoBundleTryAndBuyWebService(cosa)
            End If

            If Not ris Then
                If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(cosa) Then
                    ris = AbilitatoBundleTryAndBuyWebService(cosa)
                End If
            End If
            Return ris
        Catch ex As Exception
            Call LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The cached path uses this class's AbilitatoSuperBonus, which needs both Certificatore and
    ''' BonusFiscali (trials included). The uncached path asks the Abilitazione library's own
    ''' AbilitatoSuperBonus instead.
    ''' </summary>
    Public Function SuperbonusAbilitato_MessaggioGOPRO(Optional ByVal checkCache As Boolean = True) As Boolean
        Try
            Dim ris As Boolean = False
            If checkCache Then
                ris = AbilitatoSuperBonus(True)
            Else
                ris = Abilitazione.AbilitatoSuperBonus(True)
            End If
            If Not ris Then
                ' Picks which missing module the suggestion is built for. The default BonusFiscali
                ' also covers the case where neither module is enabled. Example: respC False and
                ' respB True selects Certificatore, and SuggerisciBundle then returns APE.
                Dim Toshow As E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
                Dim respC As Boolean = False
                Dim respB As Boolean = False
                If checkCache Then
                    respC = AbilitatoCertificatore(True)
                    respB = AbilitatoBonusFiscali(True)
                Else
                    ' The uncached path repeats the licence-or-trial rule of
                    ' AbilitatoCertificatore and AbilitatoBonusFiscali without reading or writing
                    ' the caches.
                    respC = AbilitatoRegistry(E_MODULI_DALNOTIX.Certificatore) OrElse AbilitatoTryAndBuyWebService(E_MODULI_DALNOTIX.Certificatore)
                    respB = AbilitatoRegistry(E_MODULI_DALNOTIX.BonusFiscali) OrElse AbilitatoTryAndBuyWebService(E_MODULI_DALNOTIX.BonusFiscali)
                End If
                If respC AndAlso Not respB Then Toshow = E_MODULI_DALNOTIX.BonusFiscali
                If Not respC AndAlso respB Then Toshow = E_MODULI_DALNOTIX.Certificatore

                Dim pacchettoSug As E_BUNDLE = SuggerisciBundle(Toshow)
                If Programma.MessaggioGOPRO_MancaAbilitazionePacchetto(pacchettoSug) Then
                    ris = AbilitatoBundleTryAndBuyWebService(pacchettoSug)
                End If
            End If
            Return ris
        Catch ex As Exception
            Call LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>Individua il Bundle da suggerire per ottenere il modulo 'cosa' </summary>
    Private Function SuggerisciBundle(ByVal cosa As Abilitazione.E_MODULI_DALNOTIX) As Abilitazione.E_BUNDLE
        ' With On Error Resume Next, an exception inside a nested check skips that statement and
        ' the function returns whatever bundle was assigned before it. A module with no case
        ' leaves the result at E_BUNDLE's default value.
        On Error Resume Next
        Select Case cosa
            Case Abilitazione.E_MODULI_DALNOTIX.Certificatore : SuggerisciBundle = E_BUNDLE.APE
            Case Abilitazione.E_MODULI_DALNOTIX.Progettista
                ' Suggestions step down by what the user already owns. The nested checks pass
                ' False, so only licences, not trials, move the choice to the smaller
                ' PASSAGGIO_APE_L10 bundle.
                SuggerisciBundle = E_BUNDLE.APE_L10
                If AbilitatoCertificatore(False) Then SuggerisciBundle = E_BUNDLE.PASSAGGIO_APE_L10
            Case Abilitazione.E_MODULI_DALNOTIX.Ponti : SuggerisciBundle = E_BUNDLE.PONTI_FEM
            Case Abilitazione.E_MODULI_DALNOTIX.Solare : SuggerisciBundle = E_BUNDLE.COMUNITA_ENERGETICHE
            Case Abilitazione.E_MODULI_DALNOTIX.Diagnosi : SuggerisciBundle = E_BUNDLE.DIAGNOSI
            Case Abilitazione.E_MODULI_DALNOTIX.Contabilizzazione : SuggerisciBundle = E_BUNDLE.CONTABILIZZAZIONE
            Case Abilitazione.E_MODULI_DALNOTIX.Estivo : SuggerisciBundle = E_BUNDLE.ESTIVO
            Case Abilitazione.E_MODULI_DALNOTIX.Impianti
                SuggerisciBundle = E_BUNDLE.IMPIANTI_PRATICHE
                ' IMPIANTI is suggested only when INAIL, RetiGas, Camini and Antincendio are all
                ' licensed. If any one of them is missing, the larger IMPIANTI_PRATICHE bundle
                ' stays the suggestion.
                If AbilitatoINAIL(False) AndAlso AbilitatoRetiGas(False) AndAlso AbilitatoCamini(False) AndAlso AbilitatoAntincendio(False) Then SuggerisciBundle = E_BUNDLE.IMPIANTI
            Case Abilitazione.E_MODULI_DALNOTIX.ComunitaEnergetiche : SuggerisciBundle = Abilitazione.E_BUNDLE.COMUNITA_ENERGETICHE
            Case Abilitazione.E_MODULI_DALNOTIX.Inail, Abilitazione.E_MODULI_DALNOTIX.RetiGas, Abilitazione.E_MODULI_DALNOTIX.Camini, Abilitazione.E_MODULI_DALNOTIX.Antincendio
                SuggerisciBundle = E_BUNDLE.IMPIANTI_PRATICHE
                ' For the four practice modules the order is reversed: owning the Impianti licence
                ' turns the suggestion into PASSAGGIO_IMPIANTI_PRATICHE.
                If AbilitatoImpianti(False) Then SuggerisciBundle = E_BUNDLE.PASSAGGIO_IMPIANTI_PRATICHE
            Case Abilitazione.E_MODULI_DALNOTIX.Cam : SuggerisciBundle = E_BUNDLE.CAM
            Case Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico : SuggerisciBundle = E_BUNDLE.DINAMICO_ORARIO
            Case Abilitazione.E_MODULI_DALNOTIX.PontiFEM : SuggerisciBundle = E_BUNDLE.PONTI_FEM
            Case Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
                ' Three steps. Without the Certificatore licence the suggestion is
                ' PASSAGGIO_APE_FEM_ENEA; with it, PASSAGGIO_FEM_ENEA; with the PontiFEM licence
                ' as well, PRATICHE_ENEA. Example: Certificatore licensed and PontiFEM not gives
                ' PASSAGGIO_FEM_ENEA.
                SuggerisciBundle = E_BUNDLE.PASSAGGIO_APE_FEM_ENEA
                If AbilitatoCertificatore(False) Then
                    SuggerisciBundle = E_BUNDLE.PASSAGGIO_FEM_ENEA
                    If AbilitatoPontiTermiciFEM(False) Then SuggerisciBundle = E_BUNDLE.PRATICHE_ENEA
                End If
            Case Abilitazione.E_MODULI_DALNOTIX.Green : SuggerisciBundle = E_BUNDLE.GREEN
            Case Abilitazione.E_MODULI_DALNOTIX.PDCSmart : SuggerisciBundle = E_BUNDLE.PDC
            Case Abilitazione.E_MODULI_DALNOTIX.PDC
                SuggerisciBundle = E_BUNDLE.PDC
                ' AbilitatoPDCSmart(False) also returns True whenever the PDC check passes (that
                ' check counts trials), so PASSAGGIO_PDC is chosen when PDCSmart is licensed or
                ' PDC is enabled.
                If AbilitatoPDCSmart(False) Then SuggerisciBundle = E_BUNDLE.PASSAGGIO_PDC
        End Select
    End Function

#End Region 'Funzioni ModuloAbilitato_MessaggioPrezzi,ModuloAbilitato_MessaggioGOPRO

End Class
