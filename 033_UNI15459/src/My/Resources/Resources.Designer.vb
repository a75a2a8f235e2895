Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("UNI15459.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property _Costo_manutenzione_sul_costo_() As String
            Get
                Return ResourceManager.GetString("_Costo_manutenzione_sul_costo_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Costo_smaltimento_sul_costo_c() As String
            Get
                Return ResourceManager.GetString("_Costo_smaltimento_sul_costo_c", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Manut() As String
            Get
                Return ResourceManager.GetString("_Manut", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property _Smalt() As String
            Get
                Return ResourceManager.GetString("_Smalt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Aggiungi_una_nuova_voce_all_el() As String
            Get
                Return ResourceManager.GetString("Aggiungi_una_nuova_voce_all_el", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Al_termine_della_vita_utile_de() As String
            Get
                Return ResourceManager.GetString("Al_termine_della_vita_utile_de", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Anno() As String
            Get
                Return ResourceManager.GetString("Anno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Anno_di_inizio() As String
            Get
                Return ResourceManager.GetString("Anno_di_inizio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Anno_in_cui_si_sostiene_la_spe() As String
            Get
                Return ResourceManager.GetString("Anno_in_cui_si_sostiene_la_spe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Anno_inizio() As String
            Get
                Return ResourceManager.GetString("Anno_inizio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Archivia_il_modello_dell_anali() As String
            Get
                Return ResourceManager.GetString("Archivia_il_modello_dell_anali", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Calcolo() As String
            Get
                Return ResourceManager.GetString("Calcolo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Carica_un_modello_di_analisi_p() As String
            Get
                Return ResourceManager.GetString("Carica_un_modello_di_analisi_p", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ciascun_flusso_di_cassa_defini() As String
            Get
                Return ResourceManager.GetString("Ciascun_flusso_di_cassa_defini", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_fisso_manutenzione_annua() As String
            Get
                Return ResourceManager.GetString("Costo_fisso_manutenzione_annua", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_fisso_smaltimento_annual() As String
            Get
                Return ResourceManager.GetString("Costo_fisso_smaltimento_annual", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_in() As String
            Get
                Return ResourceManager.GetString("Costo_in", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_Manut() As String
            Get
                Return ResourceManager.GetString("Costo_Manut", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo_Smalt() As String
            Get
                Return ResourceManager.GetString("Costo_Smalt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Costo0() As String
            Get
                Return ResourceManager.GetString("Costo0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property definisci_un_nuovo_scenario_precalcolato() As String
            Get
                Return ResourceManager.GetString("definisci_un_nuovo_scenario_precalcolato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_della_voce_di_cost() As String
            Get
                Return ResourceManager.GetString("Descrizione_della_voce_di_cost", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_della_voce_di_ince() As String
            Get
                Return ResourceManager.GetString("Descrizione_della_voce_di_ince", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Descrizione_della_voce_di_rica() As String
            Get
                Return ResourceManager.GetString("Descrizione_della_voce_di_rica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Detraibile() As String
            Get
                Return ResourceManager.GetString("Detraibile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Digita_il_valore_del_Bonus_fis() As String
            Get
                Return ResourceManager.GetString("Digita_il_valore_del_Bonus_fis", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Duplica_la_voce_selezionata() As String
            Get
                Return ResourceManager.GetString("Duplica_la_voce_selezionata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Durante_la_vita_utile_dell_edi() As String
            Get
                Return ResourceManager.GetString("Durante_la_vita_utile_dell_edi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Durata() As String
            Get
                Return ResourceManager.GetString("Durata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Durata_in_anni() As String
            Get
                Return ResourceManager.GetString("Durata_in_anni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property È_possibile_quindi_specificare() As String
            Get
                Return ResourceManager.GetString("È_possibile_quindi_specificare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Elimina_la_voce_selezionata() As String
            Get
                Return ResourceManager.GetString("Elimina_la_voce_selezionata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Eliminare_la_voce_selezionata() As String
            Get
                Return ResourceManager.GetString("Eliminare_la_voce_selezionata", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estendi_la_durata_dei_costi_e_() As String
            Get
                Return ResourceManager.GetString("Estendi_la_durata_dei_costi_e_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property I_costi_di_investimento_inizia() As String
            Get
                Return ResourceManager.GetString("I_costi_di_investimento_inizia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property I_costi_periodici_comprendono_() As String
            Get
                Return ResourceManager.GetString("I_costi_periodici_comprendono_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property I_valori_inseriti_con_segno_po() As String
            Get
                Return ResourceManager.GetString("I_valori_inseriti_con_segno_po", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_beneficio_energetico_ottenu() As String
            Get
                Return ResourceManager.GetString("Il_beneficio_energetico_ottenu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_Bonus_fiscale_deve_essere_u() As String
            Get
                Return ResourceManager.GetString("Il_Bonus_fiscale_deve_essere_u", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_costo_di_smaltimento_viene_() As String
            Get
                Return ResourceManager.GetString("Il_costo_di_smaltimento_viene_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_nome_della_voce_non_può_ess() As String
            Get
                Return ResourceManager.GetString("Il_nome_della_voce_non_può_ess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_nome_è_necessario() As String
            Get
                Return ResourceManager.GetString("Il_nome_è_necessario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_periodo_di_payback_richiest() As String
            Get
                Return ResourceManager.GetString("Il_periodo_di_payback_richiest", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_progetto_può_essere_sostenu() As String
            Get
                Return ResourceManager.GetString("Il_progetto_può_essere_sostenu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Il_tasso_di_interesse_non_può_() As String
            Get
                Return ResourceManager.GetString("Il_tasso_di_interesse_non_può_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Importa_una_voce_di_costo_dall() As String
            Get
                Return ResourceManager.GetString("Importa_una_voce_di_costo_dall", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impossibile_archiviare_il_mode() As String
            Get
                Return ResourceManager.GetString("Impossibile_archiviare_il_mode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Impossibile_caricare_il_modell() As String
            Get
                Return ResourceManager.GetString("Impossibile_caricare_il_modell", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property in_questa_finestra_puoi_creare() As String
            Get
                Return ResourceManager.GetString("in_questa_finestra_puoi_creare", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Incentivo_o_prestito_in() As String
            Get
                Return ResourceManager.GetString("Incentivo_o_prestito_in", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Incentivo_Prestito() As String
            Get
                Return ResourceManager.GetString("Incentivo_Prestito", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property La_quantità_deve_essere_un_num() As String
            Get
                Return ResourceManager.GetString("La_quantità_deve_essere_un_num", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modello_archiviato() As String
            Get
                Return ResourceManager.GetString("Modello_archiviato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modello_caricato() As String
            Get
                Return ResourceManager.GetString("Modello_caricato", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modello_di_analisi_van_van() As String
            Get
                Return ResourceManager.GetString("Modello_di_analisi_van_van", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nuova_voce() As String
            Get
                Return ResourceManager.GetString("Nuova_voce", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuovo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Per_ogni_voce_di_costo_è_possi() As String
            Get
                Return ResourceManager.GetString("Per_ogni_voce_di_costo_è_possi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Q_ta() As String
            Get
                Return ResourceManager.GetString("Q_ta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Quantità() As String
            Get
                Return ResourceManager.GetString("Quantità", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ricavo() As String
            Get
                Return ResourceManager.GetString("Ricavo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ricavo_in() As String
            Get
                Return ResourceManager.GetString("Ricavo_in", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_un_modello_di_analis() As String
            Get
                Return ResourceManager.GetString("Seleziona_un_modello_di_analis", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Seleziona_una_voce() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_voce", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Sono_costi_periodici_ad_esempi() As String
            Get
                Return ResourceManager.GetString("Sono_costi_periodici_ad_esempi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tasso_di_crescita() As String
            Get
                Return ResourceManager.GetString("Tasso_di_crescita", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tasso_di_crescita_annuo() As String
            Get
                Return ResourceManager.GetString("Tasso_di_crescita_annuo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tasso_di_incremento_annuo_del_() As String
            Get
                Return ResourceManager.GetString("Tasso_di_incremento_annuo_del_", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Tasso_di_incremento_annuo_del_0() As String
            Get
                Return ResourceManager.GetString("Tasso_di_incremento_annuo_del_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Un_costo_di_smaltimento_non_pu() As String
            Get
                Return ResourceManager.GetString("Un_costo_di_smaltimento_non_pu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Un_costo_iniziale_deve_avere_u() As String
            Get
                Return ResourceManager.GetString("Un_costo_iniziale_deve_avere_u", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property valuta_uno_degli_scenari_creati() As String
            Get
                Return ResourceManager.GetString("valuta_uno_degli_scenari_creati", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vita() As String
            Get
                Return ResourceManager.GetString("Vita", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vita_utile() As String
            Get
                Return ResourceManager.GetString("Vita_utile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vita_utile_anni() As String
            Get
                Return ResourceManager.GetString("Vita_utile_anni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Vita_utile_in_anni() As String
            Get
                Return ResourceManager.GetString("Vita_utile_in_anni", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Voce() As String
            Get
                Return ResourceManager.GetString("Voce", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Voce_non_eliminabile() As String
            Get
                Return ResourceManager.GetString("Voce_non_eliminabile", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
