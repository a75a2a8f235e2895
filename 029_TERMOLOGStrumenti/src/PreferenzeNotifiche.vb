''' <summary>
''' Exposes the notification preferences as shared properties backed by one
''' PreferenzeNotificheSerialize instance, which is loaded from
''' Programma.Nome_FilePreferenzeNotifiche the first time any property is read or written. Setters
''' change only that in-memory instance. Salva, called directly or by SettaTutte, writes it back to
''' the same file.
''' </summary>
Public Class PreferenzeNotifiche

    ''' <summary>
    ''' Private, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Sub Salva()
        IstanzaPreferenze.SalvaPreferenze(Programma.Nome_FilePreferenzeNotifiche)
    End Sub

    ''' <summary>
    ''' Sets all six flags to the same value and saves at once; On Error Resume Next lets the save
    ''' run even if a setter fails.
    ''' </summary>
    Public Shared Sub SettaTutte(mostra As Boolean)
        On Error Resume Next
        MostraAlertWebinar = mostra
        MostraAlertSeminari = mostra
        MostraAlertFocusEnergetici = mostra
        MostraAlertFocusAcustici = mostra
        MostraAlertFocusSicurezza = mostra
        MostraAlertFocusStrutturali = mostra
        PreferenzeNotifiche.Salva()
    End Sub

    Private Shared _istanzaPreferenze As PreferenzeNotificheSerialize
    ''' <summary>
    ''' Loads lazily on first use; the field is never reset here, so the file is read once and later
    ''' calls reuse the same instance.
    ''' </summary>
    Private Shared ReadOnly Property IstanzaPreferenze As PreferenzeNotificheSerialize
        Get
            If _istanzaPreferenze Is Nothing Then _istanzaPreferenze = PreferenzeNotificheSerialize.CaricaPreferenze(Programma.Nome_FilePreferenzeNotifiche)
            Return _istanzaPreferenze
        End Get
    End Property

    Public Shared Property MostraAlertWebinar As Boolean
        Get
            Return IstanzaPreferenze.MostraAlertWebinar
        End Get
        Set(value As Boolean)
            IstanzaPreferenze.MostraAlertWebinar = value
        End Set
    End Property

    Public Shared Property MostraAlertSeminari As Boolean
        Get
            Return IstanzaPreferenze.MostraAlertSeminari
        End Get
        Set(value As Boolean)
            IstanzaPreferenze.MostraAlertSeminari = value
        End Set
    End Property

    Public Shared Property MostraAlertFocusEnergetici As Boolean
        Get
            Return IstanzaPreferenze.MostraAlertFocusEnergetici
        End Get
        Set(value As Boolean)
            IstanzaPreferenze.MostraAlertFocusEnergetici = value
        End Set
    End Property

    Public Shared Property MostraAlertFocusAcustici As Boolean
        Get
            Return IstanzaPreferenze.MostraAlertFocusAcustici
        End Get
        Set(value As Boolean)
            IstanzaPreferenze.MostraAlertFocusAcustici = value
        End Set
    End Property

    Public Shared Property MostraAlertFocusSicurezza As Boolean
        Get
            Return IstanzaPreferenze.MostraAlertFocusSicurezza
        End Get
        Set(value As Boolean)
            IstanzaPreferenze.MostraAlertFocusSicurezza = value
        End Set
    End Property

    Public Shared Property MostraAlertFocusStrutturali As Boolean
        Get
            Return IstanzaPreferenze.MostraAlertFocusStrutturali
        End Get
        Set(value As Boolean)
            IstanzaPreferenze.MostraAlertFocusStrutturali = value
        End Set
    End Property


End Class
