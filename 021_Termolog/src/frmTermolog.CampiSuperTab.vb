' Declares private WithEvents fields for ribbon buttons and one ribbon bar on the form, which
' derives from DotNetBar's RibbonForm, grouped under marker comments naming the commands they sit
' beside. Because each field is WithEvents, methods of the class can handle its events through
' Handles clauses, and assigning a different control to a field moves those handlers to the new
' instance.
Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "CONTAINERI"
#End Region

#Region "BOTTONI CONTAINER TASTO DESTRO"
    Private WithEvents btnSuperTAB_VideoCorso As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Licenza As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTAB_Sistema As DevComponents.DotNetBar.ButtonItem

#End Region

    '*** btnStampe_Adempimenti ***


    '*** btnRelazione_WizardBonx ***
    Private WithEvents btnRelazione_WizardBonx As DevComponents.DotNetBar.ButtonItem

    Private WithEvents btnConfronta_EsportaBonx As DevComponents.DotNetBar.ButtonItem

    '*** btnStampe_Schedulog ***

    '*** btnStampe_Modello ***
    Private WithEvents btnStampe_Modello As DevComponents.DotNetBar.ButtonItem

    '*** btnStampa_3D ***

    '*** btnStampe_Stile
    Private WithEvents butStampa_Stile As DevComponents.DotNetBar.ButtonItem

    '*** btnStampe_Calcoli ***
    Private WithEvents btnValutazioneBonus As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' This is the only RibbonBar field here; every other field is a ButtonItem, the kind of item
    ''' such a bar hosts.
    ''' </summary>
    Private WithEvents RibbonBarLT_Bacs As DevComponents.DotNetBar.RibbonBar
    Private WithEvents btnBACS_Calcolo As DevComponents.DotNetBar.ButtonItem

    '*** btnCalcolo_Esportare_CENED20 ***

    '*** btnStampe_Verbale ***
    Private WithEvents btnStampe_Verbale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampe_VerbaleModello As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnStampe_VerbaleSopralluogo As DevComponents.DotNetBar.ButtonItem

    Private WithEvents ButtonItem6 As DevComponents.DotNetBar.ButtonItem

    '*** btnConfronta_Laterale ***

    '*** btnConfronta_Esporta ***
    Private WithEvents btnConfronta_EsportaRelx As DevComponents.DotNetBar.ButtonItem

    '*** btnStampe_Pratiche ***
    Private WithEvents butStampe_EsportaUCREdil As DevComponents.DotNetBar.ButtonItem

    '*** btnZonaConf_Nuova ***
    Private WithEvents btnStampa_Modifica As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Like every field here, it holds Nothing until a control is assigned, so using its members
    ''' before then throws NullReferenceException.
    ''' </summary>
    Private WithEvents btnStampa_Esporta As DevComponents.DotNetBar.ButtonItem

    '*** Ricerca comune ***
End Class
