' Declares, for the user control, delegate signatures that take nothing, a string identifier, or
' an integer with a Boolean, plus two enumerations of what is being worked on and what is
' selected.
Partial Public Class ctrLeZone_Centrali
    Inherits UserControl

    ''' <summary>
    ''' These eight signatures take no arguments, so a handler learns nothing from the call itself.
    ''' </summary>
    Public Delegate Sub CopiaGeneratoreEventHandler()
    Public Delegate Sub DuplicaGeneratoreEventHandler()
    Public Delegate Sub GiuGeneratoreEventHandler()
    Public Delegate Sub SuGeneratoreEventHandler()
    Public Delegate Sub AnnullaEventHandler()
    Public Delegate Sub RegistraEventHandler()
    Public Delegate Sub EliminaGeneratoreEventHandler()
    Public Delegate Sub Selezionata_BollettaEventHandler()
    ''' <summary>
    ''' Signatures from here on pass a single string identifier, except the integer-and-Boolean one
    ''' further down.
    ''' </summary>
    Public Delegate Sub NuovaCentraleEventHandler(GUID As String)
    Public Delegate Sub Selezionata_CentraleEventHandler(GUID_Centrale As String)
    Public Delegate Sub ProgettaFotovoltaicoEventHandler(GUID As String)
    Public Delegate Sub ProgettaSolareEventHandler(GUID As String)
    Public Delegate Sub Selezionata_UTAEventHandler(GUID_UTA As String)
    Public Delegate Sub Selezionato_PannelloTermicoEventHandler(GUID_Pannello As String)
    Public Delegate Sub Selezionato_ACCUMULOEventHandler(GUID_Accumulo As String)
    ''' <summary>
    ''' This is the only signature with two parameters: an integer id plus a Boolean flag.
    ''' </summary>
    Public Delegate Sub Selezionato_GeneratoreEventHandler(id As Integer, singolo As Boolean)
    Public Delegate Sub Selezionato_PannelloFotoEventHandler(GUID_Pannello As String)
    Public Delegate Sub Selezionato_MiniEolicoEventHandler(GUID_MiniEolico As String)
    Public Delegate Sub Selezionata_CambiataEventHandler()
    Public Delegate Sub istanziaIGEventHandler()

    ''' <summary>
    ''' Values run from 0 to 20 without gaps, and E_NULLO = 0 is what an unassigned variable of this
    ''' type holds.
    ''' </summary>
    Public Enum E_COSA_STO_FACENDO
        E_NULLO = 0
        E_GENERATORE_COMBUSTIONE = 1
        E_GENERATORE_POMPA = 2
        E_GENERATORE_COGENERATORE = 3
        E_GENERATORE_BIOMASSA = 4
        E_GENERATORE_TELERISCALDAMENTO = 5
        E_GENERATORE_ELETTRICO = 6
        E_GENERATORE_POMPA_LOMBARDIA = 7
        E_GENERATORE_POMPA_RAFFRESCAMENTO = 8
        E_ACCUMULO_PRIMARIO = 9
        E_PANNELLO_SOLARE = 10
        E_PANNELLO_FOTO = 11
        E_CENTRALE_2014 = 12
        E_NUOVO_ACCUMULO_2014 = 13
        E_NUOVO_PANNELLO_SOLARE_2014 = 14
        E_NUOVO_PANNELLO_FOTOVOLTAICO_2014 = 15
        E_UTA = 16
        E_GENERATORE_MINIEOLICO = 17
        E_NUOVO_MINIEOLICO = 18
        E_BOLLETTA = 19
        E_INVENTARIO = 20
    End Enum

    ''' <summary>
    ''' An unassigned variable of this type holds 0, which is GENERATORE rather than NIENTE, and
    ''' NIENTE (9) and nulla (10) compare unequal.
    ''' </summary>
    Public Enum E_COSA_HO_SELEZIONATO
        GENERATORE = 0
        ACCUMULO = 1
        TERMICO = 2
        FOTOVOLTAICO = 3
        CENTRALE_2014 = 4
        UTA = 5
        MINIEOLICO = 6
        BOLLETTE = 7
        INVENTARIO_ENERGETICO = 8
        NIENTE = 9
        nulla = 10
    End Enum
End Class
