Namespace Wizard
''' <summary>
''' Contract for one panel of the guided setup. Per the member notes, Init runs before every display
''' and must not touch the database, and New_Load fills controls from saved data. Registra runs
''' before the panel is left, and a False result must keep the user on it.
''' </summary>
Public Interface IWizardable
    ReadOnly Property [Titolo]() As String

    ''' <summary>
    ''' Descrizione per dialogo "Avanti prossimo"
    ''' </summary>
    ReadOnly Property [Descrizione]() As String

    ''' <summary>
    ''' da richiamare ogni volta prima di visualizzare il dialogo, utilizzare per inizializzazione dinamica dei controlli. NO database
    ''' </summary>
    Sub [Init]()

    ''' <summary>
    ''' da richiamare caricare e inizializzare i controlli in base ai dati già salvati
    ''' Carica dalla parte di DB
    ''' Se ho dei datagrid inizializzarli qui.
    ''' </summary>
    ''' <remarks>Carica dalla parte di DB
    ''' Se ho dei datagrid inizializzarli qui.
    ''' </remarks>
    Sub [New_Load]()

    ''' <summary>
    ''' da richiamare ogni volta prima di passare ad un altro pannello,
    ''' Ritorna false se si verifica un errore nei controlli previsti, il wizard non deve consentire La registrazione, 
    ''' Ritorna true se il salvataggio è andato a buon fine.
    ''' Se da aggiornare eseguo qui il check e differenze sui datagrid
    ''' </summary>
    ''' <remarks>Se da aggiornare verifico il controllo e se cambiano solo i parziali aggiorno tutto con update. 
    ''' Se cambiano la corretta ricostruzione devo prima cancellare i record in db(con DELETE) poi inserisco le righe nuove.
    '''</remarks>
    Function [Registra]() As Boolean

    ''' <summary>
    ''' Questa funzione viene chiamata automaticamente quando si accede ad un Panel della Wizard
    ''' </summary>
    Sub [Help]()


    ''' <summary>
    ''' Per dire al WIZARD di saltare il pannello, 
    ''' </summary>
    Property Skip As Boolean
End Interface
End Namespace
