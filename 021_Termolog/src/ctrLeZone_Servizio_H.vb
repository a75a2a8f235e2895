Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.Edificio

''' <summary>
''' The tree panel of the heating service (ctrHOME_Servizio_H hosts it; the panels of the other services,
''' ctrLeZone_Servizio_C and ctrLeZone_Servizio_W, are its siblings). No part had it: this piece holds what the
''' siblings and the hosts name of it so far, written from them: the root node of a unit that every service tree
''' starts from, and the panel's states and selections (the same as the siblings').
''' </summary>
Partial Public Class ctrLeZone_Servizio_H
    Inherits System.Windows.Forms.UserControl

    ''' <summary>What the panel is showing or editing (as in the sibling panels).</summary>
    Public Enum E_COSA_STO_FACENDO
        E_ZONA = 0
        E_IMPIANTO
        E_UNITA_IMMOBILIARE
        E_ZONANON
        E_EDIFICIO_IMPIANTO
        E_EMISSIONE_SECONDARIO
        E_REGOLAZIONE_SECONDARIO
        E_DISTRIBUZIONE_SECONDARIO_IDRONICA
        E_DISTRIBUZIONE_TERZIARIO_IDRONICA
        E_DISTRIBUZIONE_SI_C_IDRONICA
        E_DISTRIBUZIONE_SECONDARIO_AERAULICA
        E_DISTRIBUZIONE_SI_C_AERAULICA
        E_OPZIONI_GENERALI
        E_PANNELLI
        E_DISTRIBUZIONE_PRIMARIO
        E_DISTRIBUZIONE_ACS_PRIMARIO
        E_SISTEMAIMPIANTISTICO
    End Enum

    ''' <summary>The kind of the selected tree node (as in the sibling panels).</summary>
    Public Enum E_COSA_HO_SELEZIONATO
        EI = 0
        UI = 1
        collZR = 2
        singolaZR = 3
        singolaZNR = 4
        DIS_SI_C_IDRO = 5
        DIS_SI_C_ARIA = 6
        Altro = 7
        SI = 8
    End Enum

    ''' <summary>
    ''' The root node of a unit in the service trees: named "EI|unit GUID|building|" (the name the trees look the
    ''' unit up by and Refresh_cosa_ho_selezionato splits: field 1 the unit, field 2 its building), the unit's name as
    ''' text, the building image, open when espandi. The caller gives it its style and adds the systems under it.
    ''' </summary>
    Public Shared Function CreaNodo_UI(ByVal UI As UnitàImmobiliare, ByVal espandi As Boolean) As Node
        Dim nodo As New Node
        nodo.Text = UI.Nome
        nodo.Name = "EI|" & UI.GUID & "|" & UI.Edificio & "|"
        nodo.Tooltip = UI.Nome
        nodo.Image = TERMOLOG.Archivi.My.Resources.edificio_16
        nodo.DragDropEnabled = False
        nodo.Expanded = espandi
        Return nodo
    End Function

End Class
