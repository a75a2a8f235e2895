' Catalogues predefined opaque building elements (walls, ceilings, floors, roofs and doors) by
' enum code and builds each one as an ordered list of material layers, looked up by name, with a
' thickness in millimetres. It also answers which facing directions and which insulation choices
' each code allows. A caller picks a code and calls CreaOpaca to get a filled instance. It may
' then resize the one editable layer through SpessoreMaterialeModificabile, and finally calls
' CalcolaU or GetStratiPerOpaca, which wraps the layers in surface-resistance entries chosen from
' Tipo and Verso. Tipo is never stored but always derived from Codice, and every range test in the
' class relies on the enum's declaration order; ceilings are built by reversing the matching
' floor.
Imports TERMOLOG.Strumenti
Imports System.Data.SqlServerCe

Namespace Elementi
''' <summary>
''' An element with a code, a name, its layers, the index of its editable layer and a facing
''' direction; instances come from CreaOpaca or Clone.
''' </summary>
Public Class clWizardStrutture_Opaca
    Public Enum CODICE_STRUTTURA
        ''' <summary>
        ''' Only CV_01 has an explicit value and each later member counts up by one, so CV_29 is 28,
        ''' SOF_01 is 29, COI_01 is 39, COS_01 is 53, POR_01 is 65 and SER_01 is 67. A member
        ''' inserted inside a group therefore shifts the values after it and lands inside that
        ''' group's To ranges.
        ''' </summary>
        CV_01 = 0

        CV_02
        CV_03
        CV_04
        CV_05
        CV_06
        CV_07
        CV_08
        CV_09
        CV_10

        CV_11
        CV_12
        CV_13
        CV_14
        CV_15
        CV_16
        CV_17
        CV_18
        CV_19
        CV_20

        CV_21
        CV_22
        CV_23
        CV_24
        CV_25
        CV_26
        CV_27
        CV_28
        CV_29

        ''' <summary>
        ''' Ceiling codes, 29 to 38; each is built by CreaSoffitto from the COI code with the same
        ''' number.
        ''' </summary>
        SOF_01
        SOF_02
        SOF_03
        SOF_04
        SOF_05
        SOF_06
        ''' <summary>
        ''' SOF_11 is 35, directly after SOF_06 at 34; no SOF_07 to SOF_10 exist, and CreaSoffitto
        ''' builds no ceiling from COI_07 to COI_10.
        ''' </summary>
        SOF_11
        SOF_12
        SOF_13
        SOF_14

        ''' <summary>
        ''' Floor codes, 39 to 52; COI_07 to COI_10 are the only codes PermetteVersoTerreno accepts
        ''' besides walls.
        ''' </summary>
        COI_01
        COI_02
        COI_03
        COI_04
        COI_05
        COI_06
        COI_07
        COI_08
        COI_09
        COI_10

        COI_11
        COI_12
        COI_13
        COI_14

        ''' <summary>
        ''' Roof codes, 53 to 64, built by CreaCopertura.
        ''' </summary>
        COS_01
        COS_02
        COS_03
        COS_04
        COS_05
        COS_06
        COS_07
        COS_08
        COS_09
        COS_10

        COS_11
        COS_12

        ''' <summary>
        ''' POR_01 is 65 and POR_02 is 66; the two doors differ in every direction check.
        ''' </summary>
        POR_01
        POR_02

        SER_01
        SER_02
        SER_03
        SER_04
        SER_05
        SER_06
        SER_07
        ''' <summary>
        ''' SER_08 is 74, so the explicit 75 that follows keeps the values unbroken; SER codes map
        ''' to VETRO, for which CreaOpaca builds nothing.
        ''' </summary>
        SER_08
            ' named by part 024 (PDC)
            SOTTOTETTO_3A = 75
        End Enum
#Region "PROPRIETÀ"
    ''' <summary>
    ''' Setting Codice alone changes Tipo and CodiceToString but does not rebuild Materiali; only
    ''' the Crea functions fill layers for a code.
    ''' </summary>
    Public Property Codice As CODICE_STRUTTURA
    Public ReadOnly Property CodiceToString As String
        Get
            ' Every underscore becomes a dot for display, e.g. CV_01 gives "CV.01" and
            ' SOTTOTETTO_3A gives "SOTTOTETTO.3A".
            CodiceToString = Codice.ToString.Replace("_", ".")
        End Get
    End Property
    Public Property Nome As String
    Public ReadOnly Property Tipo As Opaca.E_TIPO
        Get
            ' Computed on each read, so Tipo always follows the current Codice and cannot be set
            ' on its own.
            Return TipoFromCodice(Codice)
        End Get
    End Property
    Public Shared ReadOnly Property TipoFromCodice(codice As CODICE_STRUTTURA) As Opaca.E_TIPO
        Get
            ' Each range follows the enum's declaration order. Any code outside the six groups
            ' gives QUALSIASI.
            Select Case codice
                ' CV_01 to CV_29 covers values 0 to 28, so the partition CV_29 is also a PARETE.
                Case CODICE_STRUTTURA.CV_01 To CODICE_STRUTTURA.CV_29
                    Return Opaca.E_TIPO.PARETE
                Case CODICE_STRUTTURA.SOF_01 To CODICE_STRUTTURA.SOF_14
                    Return Opaca.E_TIPO.SOFFITTO
                Case CODICE_STRUTTURA.COI_01 To CODICE_STRUTTURA.COI_14
                    Return Opaca.E_TIPO.PAVIMENTO
                Case CODICE_STRUTTURA.COS_01 To CODICE_STRUTTURA.COS_12
                    Return Opaca.E_TIPO.COPERTURA
                Case CODICE_STRUTTURA.POR_01 To CODICE_STRUTTURA.POR_02
                    Return Opaca.E_TIPO.PORTA
                ' SER codes, 67 to 74, are the only ones mapped to VETRO.
                Case CODICE_STRUTTURA.SER_01 To CODICE_STRUTTURA.SER_08
                    Return Opaca.E_TIPO.VETRO
                ' Among the declared members only SOTTOTETTO_3A (75) reaches this branch; an
                ' integer outside 0 to 74 cast to the enum does too.
                Case Else
                    Return Opaca.E_TIPO.QUALSIASI
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Layers in order; the first one is the face that GetStratiPerOpaca places just after the
    ''' internal surface resistance. It starts as an empty list, but being settable it can be
    ''' replaced by Nothing, which the getters and setters below check for.
    ''' </summary>
    Public Property Materiali As New List(Of Materiale)
    ''' <summary>
    ''' Spessore in millimetri
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property Spessore As Single
        Get
            ' Returns 0 both for Nothing and for an empty list (Sum of no items). Example: CV_01
            ' from CreaParete sums 20 + 410 + 20 = 450 mm.
            If Materiali Is Nothing Then Return 0
            Return Materiali.Sum(Function(p) p.Spessore)
        End Get
    End Property
    ''' <summary>
    ''' Index into Materiali of the single layer whose thickness the user may change; -1 means none.
    ''' Each Crea function sets it per code, and CreaSoffitto remaps it after reversing the list.
    ''' </summary>
    Public Property MaterialeModificabile As Integer = -1
    Public Property SpessoreMaterialeModificabile As Single
        Get
            If Materiali Is Nothing Then Return 0
            ' Any index outside 0 to Count - 1, including the default -1, reads as 0 instead of
            ' raising.
            If MaterialeModificabile < 0 OrElse MaterialeModificabile > Materiali.Count - 1 Then Return 0

            Return Materiali(MaterialeModificabile).Spessore
        End Get
        Set(value As Single)
            If Materiali Is Nothing Then Return
            ' With an index outside the list the write is dropped without any error, so callers
            ' cannot tell from the setter whether the thickness changed.
            If MaterialeModificabile < 0 OrElse MaterialeModificabile > Materiali.Count - 1 Then Return

            ' Changes the Materiale held in the list itself, so Spessore and CalcolaU see the new
            ' value on their next call.
            Materiali(MaterialeModificabile).Spessore = value
        End Set
    End Property
    ''' <summary>
    ''' Facing direction, ESTERNO by default. Inside this class it only selects the closing
    ''' surface-resistance entry in GetStratiPerOpaca; the Permette functions take their direction
    ''' as an argument instead.
    ''' </summary>
    Public Property Verso As ClGlobal.E_VERSO = ClGlobal.E_VERSO.ESTERNO
#End Region
#Region "FUNZIONI"
    ''' <summary>
    ''' Passes Materiali directly to Opaca.CalcolaU, not the list with surface resistances that
    ''' GetStratiPerOpaca builds.
    ''' </summary>
    Public Function CalcolaU() As Single
        ' If Opaca.CalcolaU raises an error, it is passed on to the caller.
        On Error GoTo 0
        CalcolaU = Opaca.CalcolaU(Materiali)
    End Function
    ''' <summary>
    ''' Runs the internal or external variant of Opaca's ideal insulation position search over the
    ''' current layers.
    ''' </summary>
    Public Function GetPosizioneIdealeCappotto(interno As Boolean) As Integer
        ' If the chosen call raises an error, execution moves on and the function returns the
        ' Integer default of 0.
        On Error Resume Next
        If interno Then
            GetPosizioneIdealeCappotto = Opaca.getPosizioneIdealeCappottoInterno(Materiali)
        Else
            GetPosizioneIdealeCappotto = Opaca.getPosizioneIdealeCappottoEsterno(Materiali)
        End If
    End Function
    ''' <summary>
    ''' Restituisce i materiali in realzione al verso ed al tipo
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <returns>Lista presa dal db ma di snapshot, prestare molta attenzione nelle modifiche che queste siano su snapshot</returns>
    ''' <remarks></remarks>
    Public Function GetStratiPerOpaca(cnn As SqlCeConnection) As List(Of Materiale)
        ' With Resume Next a failing lookup or clone skips only that step, so the list can come
        ' back with an entry missing instead of the method raising.
        On Error Resume Next
        Dim elenco As New List(Of Materiale)

        'inserisco l'adduttanza a seconda del tipo
        Select Case Tipo
            Case Opaca.E_TIPO.COPERTURA
                elenco.Add(dammiAdduttanza(cnn, True, True, True))
            Case Opaca.E_TIPO.PARETE, Opaca.E_TIPO.PORTA
                elenco.Add(dammiAdduttanza(cnn, True, False, True))
            Case Opaca.E_TIPO.PAVIMENTO
                elenco.Add(dammiAdduttanza(cnn, True, True, False))
            Case Opaca.E_TIPO.SOFFITTO
                elenco.Add(dammiAdduttanza(cnn, True, True, True))
        End Select
        'inserisco i materiali cercandoli nel db le snapshot
        For Each mat In Materiali
            ' Layers are added as clones rather than the instances held in Materiali, which is
            ' what the summary's snapshot warning refers to: changes made to this list do not
            ' reach Materiali.
            elenco.Add(CType(mat.Clone, Materiale))
        Next
        'inserisco l'adduttanza a seconda del verso ed del tipo
        Select Case Tipo
            Case Opaca.E_TIPO.COPERTURA
                elenco.Add(dammiAdduttanza(cnn, False, True, True))
            Case Opaca.E_TIPO.PARETE, Opaca.E_TIPO.PORTA
                ' TERRENO, or any Verso not listed, adds no closing entry, so the list then holds
                ' only the opening resistance.
                Select Case Verso
                    Case ClGlobal.E_VERSO.ESTERNO
                        elenco.Add(dammiAdduttanza(cnn, False, False, True))
                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                        elenco.Add(dammiAdduttanza(cnn, True, False, True))
                End Select
            Case Opaca.E_TIPO.PAVIMENTO
                ' Floor facing ESTERNO closes with the external vertical descending resistance;
                ' the listed indoor-like directions repeat the internal descending one.
                Select Case Verso
                    Case ClGlobal.E_VERSO.ESTERNO
                        elenco.Add(dammiAdduttanza(cnn, False, True, False))
                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                        elenco.Add(dammiAdduttanza(cnn, True, True, False))
                End Select
            Case Opaca.E_TIPO.SOFFITTO
                ' Ceiling facing ESTERNO closes with the external vertical ascending resistance;
                ' the listed indoor-like directions repeat the internal ascending one.
                Select Case Verso
                    Case ClGlobal.E_VERSO.ESTERNO
                        elenco.Add(dammiAdduttanza(cnn, False, True, True))
                    Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO, ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                        elenco.Add(dammiAdduttanza(cnn, True, True, True))
                End Select
        End Select

        Return elenco
    End Function
    ''' <summary>
    ''' Copies code, name, editable index and Verso, then adds a clone of each layer to the copy's
    ''' own list, so the two instances never share the same list.
    ''' </summary>
    Public Function Clone() As clWizardStrutture_Opaca
        On Error Resume Next
        ' Tipo is not copied because it derives from the copied Codice.
        Dim nuovaStruttura As New clWizardStrutture_Opaca With {.Codice = Codice, .Nome = Nome, .MaterialeModificabile = MaterialeModificabile, .Verso = Verso}
        For Each mat In Materiali
            nuovaStruttura.Materiali.Add(CType(mat.Clone, Materiale))
        Next
        Return nuovaStruttura
    End Function
    ''' <summary>
    ''' Insulation is refused only for CV_29, COI_07 to COI_10 and both doors; every other code, SER
    ''' codes and SOTTOTETTO_3A included, returns True.
    ''' </summary>
    Public Shared Function PermetteIsolamento(codice As CODICE_STRUTTURA) As Boolean
        On Error Resume Next
        Select Case codice
            Case CODICE_STRUTTURA.CV_29, CODICE_STRUTTURA.COI_07 To CODICE_STRUTTURA.COI_10, CODICE_STRUTTURA.POR_01 To CODICE_STRUTTURA.POR_02
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Dispatches on the direction to one list of allowed codes per direction.
    ''' </summary>
    Public Shared Function PermetteVerso(codice As CODICE_STRUTTURA, verso As ClGlobal.E_VERSO) As Boolean
        On Error Resume Next

        Select Case verso
            Case ClGlobal.E_VERSO.ESTERNO
                Return PermetteVersoEsterno(codice)
            Case ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                Return PermetteVersoZNR(codice)
            Case ClGlobal.E_VERSO.TERRENO
                Return PermetteVersoTerreno(codice)
            Case ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                Return PermetteVersoInterno(codice)
            Case ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                Return PermetteVersoEdificioRiscaldato(codice)
        End Select
        ' Reached for any direction not handled above, so an unknown direction allows nothing.
        Return False
    End Function
    ''' <summary>
    ''' Outside: CV_01 to CV_28, all ceilings, COI_01 to COI_06, COI_11 to COI_14, all roofs and
    ''' POR_01. This is the only direction that admits the COS roofs.
    ''' </summary>
    Private Shared Function PermetteVersoEsterno(codice As CODICE_STRUTTURA) As Boolean
        On Error Resume Next
        Select Case codice
            Case CODICE_STRUTTURA.CV_01 To CODICE_STRUTTURA.CV_28, CODICE_STRUTTURA.SOF_01 To CODICE_STRUTTURA.SOF_14, CODICE_STRUTTURA.COI_01 To CODICE_STRUTTURA.COI_06, CODICE_STRUTTURA.COI_11 To CODICE_STRUTTURA.COI_14, CODICE_STRUTTURA.COS_01 To CODICE_STRUTTURA.COS_12, CODICE_STRUTTURA.POR_01
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Same codes as PermetteVersoEsterno minus the COS roofs, so a roof can face only outside.
    ''' </summary>
    Private Shared Function PermetteVersoZNR(codice As CODICE_STRUTTURA) As Boolean
        On Error Resume Next
        Select Case codice
            Case CODICE_STRUTTURA.CV_01 To CODICE_STRUTTURA.CV_28, CODICE_STRUTTURA.SOF_01 To CODICE_STRUTTURA.SOF_14, CODICE_STRUTTURA.COI_01 To CODICE_STRUTTURA.COI_06, CODICE_STRUTTURA.COI_11 To CODICE_STRUTTURA.COI_14, CODICE_STRUTTURA.POR_01
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Ground contact admits only CV_01 to CV_28 and COI_07 to COI_10; no other direction admits
    ''' COI_07 to COI_10, so those floors can face only TERRENO.
    ''' </summary>
    Private Shared Function PermetteVersoTerreno(codice As CODICE_STRUTTURA) As Boolean
        On Error Resume Next
        Select Case codice
            Case CODICE_STRUTTURA.CV_01 To CODICE_STRUTTURA.CV_28, CODICE_STRUTTURA.COI_07 To CODICE_STRUTTURA.COI_10
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Inside the zone: CV_29, all ceilings, COI_01 to COI_06, COI_11 to COI_14 and POR_02. CV_29
    ''' and POR_02 are admitted only here and, through the call below, toward a neighbouring heated
    ''' building.
    ''' </summary>
    Private Shared Function PermetteVersoInterno(codice As CODICE_STRUTTURA) As Boolean
        On Error Resume Next
        Select Case codice
            Case CODICE_STRUTTURA.CV_29, CODICE_STRUTTURA.SOF_01 To CODICE_STRUTTURA.SOF_14, CODICE_STRUTTURA.COI_01 To CODICE_STRUTTURA.COI_06, CODICE_STRUTTURA.COI_11 To CODICE_STRUTTURA.COI_14, CODICE_STRUTTURA.POR_02
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Accepts the union of the internal list and the unheated-zone list.
    ''' </summary>
    Private Shared Function PermetteVersoEdificioRiscaldato(codice As CODICE_STRUTTURA) As Boolean
        On Error Resume Next
        ' e.g. CV_29 passes via this check, CV_05 via the Select below, while COS_01 fails both
        ' and returns False.
        If PermetteVersoInterno(codice) Then Return True
        Select Case codice
            Case CODICE_STRUTTURA.CV_01 To CODICE_STRUTTURA.CV_28, CODICE_STRUTTURA.SOF_01 To CODICE_STRUTTURA.SOF_14, CODICE_STRUTTURA.COI_01 To CODICE_STRUTTURA.COI_06, CODICE_STRUTTURA.COI_11 To CODICE_STRUTTURA.COI_14, CODICE_STRUTTURA.POR_01
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Picks the builder from the code's Tipo; VETRO and QUALSIASI match no case, so SER codes and
    ''' SOTTOTETTO_3A return Nothing.
    ''' </summary>
    Public Shared Function CreaOpaca(codice As CODICE_STRUTTURA) As clWizardStrutture_Opaca
        On Error Resume Next
        Select Case clWizardStrutture_Opaca.TipoFromCodice(codice)
            Case Opaca.E_TIPO.PARETE
                Return CreaParete(codice)
            Case Opaca.E_TIPO.PORTA
                Return CreaPorta(codice)
            Case Opaca.E_TIPO.SOFFITTO
                Return CreaSoffitto(codice)
            Case Opaca.E_TIPO.PAVIMENTO
                Return CreaPavimento(codice)
            Case Opaca.E_TIPO.COPERTURA
                Return CreaCopertura(codice)
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Each wall lists inner plaster, core layers and outer plaster, in that order; CV_29 uses
    ''' inner plaster on both faces. A code outside CV_01 to CV_29 returns an instance with the code
    ''' set, no name and no layers.
    ''' </summary>
    Private Shared Function CreaParete(codice As CODICE_STRUTTURA) As clWizardStrutture_Opaca
        On Error Resume Next
        Dim opaca As New clWizardStrutture_Opaca
        opaca.Codice = codice
        ' Index 1 is the layer right after the inner plaster in every case below; only CV_20
        ' overrides it.
        opaca.MaterialeModificabile = 1
        Select Case codice
            Case CODICE_STRUTTURA.CV_01
                opaca.Nome = "Muratura di pietra intonacata"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Blocchi in pietra", 410))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_02
                opaca.Nome = "Muratura di pietra intonacata"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Blocchi in pietra", 560))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_03
                opaca.Nome = "Muratura di pietra listata con mattoni"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni e sassi (1500 kg/m3)", 360))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_04
                opaca.Nome = "Muratura di pietra listata con mattoni"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni e sassi (1500 kg/m3)", 560))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_05
                opaca.Nome = "Muratura di mattoni pieni"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni pieni", 210))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_06
                opaca.Nome = "Muratura di mattoni pieni"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni pieni", 340))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_07
                opaca.Nome = "Muratura di mattoni pieni"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni pieni", 460))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_08
                opaca.Nome = "Muratura di mattoni pieni"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni pieni", 580))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_09
                opaca.Nome = "Muratura in calcestruzzo con getto in opera"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo con getto in opera", 140))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_10
                opaca.Nome = "Muratura in calcestruzzo con getto in opera"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo con getto in opera", 260))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_11
                opaca.Nome = "Muratura di calcestruzzo, con getto in opera prefabbricata, basso livello isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo", 110))
                ' Passes 30 explicitly, the same as dammiPannelloIsolanteBasso's default.
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_12
                opaca.Nome = "Muratura di calcestruzzo, con getto in opera prefabbricata, basso livello isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo", 230))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_13
                opaca.Nome = "Muratura di calcestruzzo, con getto in opera prefabbricata, medio livello isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo", 120))
                ' No argument, so the panel takes dammiPannelloIsolanteMedio's 40 mm default;
                ' CV_25 and CV_26 pass 30 instead.
                opaca.Materiali.Add(dammiPannelloIsolanteMedio())
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_14
                opaca.Nome = "Muratura di calcestruzzo, con getto in opera prefabbricata, medio livello isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo", 220))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio())
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_15
                opaca.Nome = "Muratura a cassa vuota con mattoni forati"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 120))
                opaca.Materiali.Add(dammiMateriale("Intercapedine d´aria_2", 70))
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 70))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_16
                opaca.Nome = "Muratura a cassa vuota con mattoni forati"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 150))
                opaca.Materiali.Add(dammiMateriale("Intercapedine d´aria_2", 60))
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 150))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_17
                opaca.Nome = "Muratura a cassa vuota con mattoni forati"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 150))
                opaca.Materiali.Add(dammiMateriale("Intercapedine d´aria_2", 60))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_18
                opaca.Nome = "Muratura a cassa vuota con mattoni forati, basso livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 150))
                opaca.Materiali.Add(dammiMateriale("Intercapedine d´aria_2", 50))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 120))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_19
                opaca.Nome = "Muratura a cassa vuota con mattoni forati, basso livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 150))
                opaca.Materiali.Add(dammiMateriale("Intercapedine d´aria_2", 30))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 150))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_20
                opaca.Nome = "Muratura a cassa vuota con mattoni forati, medio livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 60))
                opaca.Materiali.Add(dammiMateriale("Intercapedine d´aria_2", 40))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 120))
                opaca.Materiali.Add(dammiIntonacoEsterno())
                ' CV_20 holds six layers: intonaco interno at index 0, "Mattoni forati" 60 at 1,
                ' the air gap at 2, the medium panel at 3, "Mattoni forati" 120 at 4, intonaco
                ' esterno at 5; index 4 makes the 120 mm brick layer editable.
                opaca.MaterialeModificabile = 4

            Case CODICE_STRUTTURA.CV_21
                opaca.Nome = "Muratura in mattoni forati"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattone forato", 210))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_22
                opaca.Nome = "Muratura con doppio strato di mattoni forati"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattone forato", 230))
                opaca.Materiali.Add(dammiMateriale("Mattone forato", 120))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_23
                opaca.Nome = "Muratura in mattoni forati, basso livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 180))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_24
                opaca.Nome = "Muratura con doppio strato di mattoni forati, basso livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattone forato", 250))
                opaca.Materiali.Add(dammiMateriale("Mattone forato", 80))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_25
                opaca.Nome = "Muratura in mattoni forati, medio livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 180))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(30))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_26
                opaca.Nome = "Muratura con doppio strato di mattoni forati, medio livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 250))
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,2m2k/W)", 80))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(30))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_27
                opaca.Nome = "Muratura in mattoni forati, alto livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Mattoni forati (R=0,890m2k/W)", 250))
                ' The high-level panel is 50 mm here, equal to dammiPannelloIsolanteAlto's
                ' default, and 60 mm in CV_28.
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(50))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_28
                opaca.Nome = "Calcestruzzo getto in opera prefabbricata, alto livello d'isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo con getto in opera", 240))
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(60))
                opaca.Materiali.Add(dammiIntonacoEsterno())
            Case CODICE_STRUTTURA.CV_29 '"Tramezzo interno"
                opaca.Nome = "Tramezzo interno"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Pareti interne con umidità 0,5 % (800kg/m3)", 120))
                ' Both faces are inner plaster, so the list is symmetric: 20 + 120 + 20 = 160 mm.
                opaca.Materiali.Add(dammiIntonacoInterno())
        End Select

        Return opaca
    End Function
    ''' <summary>
    ''' Builds the ceiling from the COI floor with the same number, then renames it, sets its own
    ''' code, reverses the layers and moves the editable index so it still points at the same
    ''' material.
    ''' </summary>
    Private Shared Function CreaSoffitto(codice As CODICE_STRUTTURA) As clWizardStrutture_Opaca
        On Error Resume Next
        Dim opaca As New clWizardStrutture_Opaca
        Select Case codice
            Case CODICE_STRUTTURA.SOF_01
                ' Each SOF code maps to the COI code with the same number; CreaPavimento sets
                ' Codice to the COI value, which is overwritten below.
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_01)
            Case CODICE_STRUTTURA.SOF_02
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_02)
            Case CODICE_STRUTTURA.SOF_03
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_03)
            Case CODICE_STRUTTURA.SOF_04
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_04)
            Case CODICE_STRUTTURA.SOF_05
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_05)
            Case CODICE_STRUTTURA.SOF_06
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_06)
            Case CODICE_STRUTTURA.SOF_11
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_11)
            Case CODICE_STRUTTURA.SOF_12
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_12)
            Case CODICE_STRUTTURA.SOF_13
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_13)
            Case CODICE_STRUTTURA.SOF_14
                opaca = CreaPavimento(CODICE_STRUTTURA.COI_14)
        End Select

        ' Renames by first word: "Solaio in legno e tavelle in laterizio" becomes "Soffitto in
        ' legno e tavelle in laterizio", and "Soletta in calcestruzzo armato" becomes "Soffitto
        ' con soletta in calcestruzzo armato"; other names are kept.
        If opaca.Nome.StartsWith("Solaio") Then
            opaca.Nome = opaca.Nome.Replace("Solaio", "Soffitto")
        ElseIf opaca.Nome.StartsWith("Soletta") Then
            opaca.Nome = opaca.Nome.Replace("Soletta", "Soffitto con soletta")
        End If
        ' Without resetting the code, Tipo would still read PAVIMENTO and GetStratiPerOpaca would
        ' pick floor resistances.
        opaca.Codice = codice
        ' GetStratiPerOpaca puts the internal resistance before the first layer, so reversing
        ' makes the floor's last layer, its underside, the first layer of the ceiling.
        opaca.Materiali.Reverse()
        ' Mirrors the index for the reversed list: COI_11 has 5 layers with index 3, giving 5 - 1
        ' - 3 = 1, still the latero-cementizio slab; COI_01 with 2 layers turns index 1 into 0.
        opaca.MaterialeModificabile = opaca.Materiali.Count - 1 - opaca.MaterialeModificabile

        Return opaca
    End Function
    ''' <summary>
    ''' Floor layers are listed from the top finish downward. The editable index is set per case to
    ''' the last layer, or to the one before a closing intonaco esterno.
    ''' </summary>
    Private Shared Function CreaPavimento(codice As CODICE_STRUTTURA) As clWizardStrutture_Opaca
        On Error Resume Next
        Dim opaca As New clWizardStrutture_Opaca
        opaca.Codice = codice
        Select Case codice
            Case CODICE_STRUTTURA.COI_01
                opaca.Nome = "Solaio in legno e tavelle in laterizio"
                opaca.Materiali.Add(dammiMateriale("Assito in legno", 30))
                opaca.Materiali.Add(dammiMateriale("Tavella in laterizio", 40))
                ' Set after the Adds, so Count - 1 is the layer just added: 1 for COI_01.
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_02
                opaca.Nome = "Solaio a volte in laterizio"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Blocchi in laterizio (25 cm)", 120))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_03
                opaca.Nome = "Solaio a profilati in acciaio e voltine in laterizio"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Soletta blocchi in laterizio+travetti in cls (R=0,300m2k/W)", 120))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_04
                opaca.Nome = "Solaio a profilati in acciaio e volterrane"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Soletta blocchi in laterizio+travetti in cls (R=0,330m2k/W)", 200))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_05
                opaca.Nome = "Solaio a profilati in acciaio e tavelloni in laterizio"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Soletta blocchi in laterizio+travetti in cls (R=0,370m2k/W)", 200))
                opaca.Materiali.Add(dammiIntonacoEsterno())
                ' Fixed 3 here equals Count - 2, the soletta ahead of the closing intonaco esterno
                ' at index 4.
                opaca.MaterialeModificabile = 3
            Case CODICE_STRUTTURA.COI_06
                opaca.Nome = "Soletta in calcestruzzo armato"
                opaca.Materiali.Add(dammiMateriale("Soletta in calcestruzzo armato", 130))
                ' Single-layer floor, so its only layer, index 0, is the editable one.
                opaca.MaterialeModificabile = 0
            Case CODICE_STRUTTURA.COI_07
                opaca.Nome = "Basamento in calcestruzzo su terreno"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo (1900 kg/m3)", 250))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_08
                opaca.Nome = "Basamento in calcestruzzo su terreno, basso livello d'isolamento"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                ' The insulation panel sits between sottofondo and massetto, pushing the concrete
                ' to index 4, which Count - 1 still reaches.
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo (1900 kg/m3)", 250))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_09
                opaca.Nome = "Basamento in calcestruzzo su terreno, medio livello d'isolamento"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(50))
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo (1900 kg/m3)", 220))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_10
                opaca.Nome = "Basamento in calcestruzzo su terreno, alto livello d'isolamento"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(70))
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Calcestruzzo (1900 kg/m3)", 170))
                opaca.MaterialeModificabile = opaca.Materiali.Count - 1
            Case CODICE_STRUTTURA.COI_11
                opaca.Nome = "Solaio latero-cemento"
                ' Called without parentheses, the same call with the 20 mm default.
                opaca.Materiali.Add(dammiPiastrelle)
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Solaio latero-cementizio", 220))
                opaca.Materiali.Add(dammiIntonacoEsterno())
                ' Count - 2 skips the closing intonaco esterno: 3 for COI_11 with 5 layers and 4
                ' for COI_12 to COI_14 with 6 layers, each time the "Solaio latero-cementizio"
                ' layer.
                opaca.MaterialeModificabile = opaca.Materiali.Count - 2
            Case CODICE_STRUTTURA.COI_12
                opaca.Nome = "Solaio latero-cemento, basso livello d'isolamento"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Solaio latero-cementizio", 220))
                opaca.Materiali.Add(dammiIntonacoEsterno())
                opaca.MaterialeModificabile = opaca.Materiali.Count - 2
            Case CODICE_STRUTTURA.COI_13
                opaca.Nome = "Solaio latero-cemento, medio livello d'isolamento"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(50))
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Solaio latero-cementizio", 220))
                opaca.Materiali.Add(dammiIntonacoEsterno())
                opaca.MaterialeModificabile = opaca.Materiali.Count - 2
            Case CODICE_STRUTTURA.COI_14
                opaca.Nome = "Solaio latero-cemento, alto livello d'isolamento"
                opaca.Materiali.Add(dammiPiastrelle())
                opaca.Materiali.Add(dammiSottofondoCls())
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(70))
                opaca.Materiali.Add(dammiMassettoCls())
                opaca.Materiali.Add(dammiMateriale("Solaio latero-cementizio", 220))
                opaca.Materiali.Add(dammiIntonacoEsterno())
                opaca.MaterialeModificabile = opaca.Materiali.Count - 2
        End Select

        Return opaca
    End Function
    ''' <summary>
    ''' Pitched wooden roofs COS_01 to COS_04 list boarding, an optional panel and tiles, and reset
    ''' the editable index to 0. COS_05 to COS_12 start from inner plaster and keep the default 1,
    ''' the "Solaio laterocementizio elemento portante" layer.
    ''' </summary>
    Private Shared Function CreaCopertura(codice As CODICE_STRUTTURA) As clWizardStrutture_Opaca
        On Error Resume Next
        Dim opaca As New clWizardStrutture_Opaca
        opaca.Codice = codice
        ' Default editable index 1, kept only by COS_05 to COS_12.
        opaca.MaterialeModificabile = 1
        Select Case codice
            Case CODICE_STRUTTURA.COS_01
                opaca.Nome = "Tetto a falde con struttura e tavoltao in legno"
                opaca.Materiali.Add(dammiMateriale("Assito in legno", 50))
                opaca.Materiali.Add(dammiTegole())
                opaca.MaterialeModificabile = 0
            Case CODICE_STRUTTURA.COS_02
                opaca.Nome = "Tetto a falde con struttura e tavolato in legno, basso livello di isolamento"
                opaca.Materiali.Add(dammiMateriale("Assito in legno", 50))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiTegole())
                opaca.MaterialeModificabile = 0
            Case CODICE_STRUTTURA.COS_03
                opaca.Nome = "Tetto a falde con struttura e tavolato in legno, medio livello di isolamento"
                opaca.Materiali.Add(dammiMateriale("Assito in legno", 50))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(50))
                opaca.Materiali.Add(dammiTegole())
                opaca.MaterialeModificabile = 0
            Case CODICE_STRUTTURA.COS_04
                opaca.Nome = "Tetto a falde con struttura e tavolato in legno, alto livello di isolamento"
                opaca.Materiali.Add(dammiMateriale("Assito in legno", 50))
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(70))
                opaca.Materiali.Add(dammiTegole())
                opaca.MaterialeModificabile = 0
            Case CODICE_STRUTTURA.COS_05
                opaca.Nome = "Tetto a falde in laterizio"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 4))
                opaca.Materiali.Add(dammiTegole())
            Case CODICE_STRUTTURA.COS_06
                opaca.Nome = "Tetto a falde in laterizio, basso livello di isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 4))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiTegole())
            Case CODICE_STRUTTURA.COS_07
                opaca.Nome = "Tetto a falde in laterizio, medio livello di isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 4))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(50))
                opaca.Materiali.Add(dammiTegole())
            Case CODICE_STRUTTURA.COS_08
                opaca.Nome = "Tetto a falde in laterizio, alto livello di isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 4))
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(70))
                opaca.Materiali.Add(dammiTegole())
            Case CODICE_STRUTTURA.COS_09
                ' Flat roof example: 20 + 220 + 8 + 60 + 10 + 20 = 338 mm for COS_09.
                opaca.Nome = "Tetto piano in latero cemento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 8))
                opaca.Materiali.Add(dammiMateriale("Massetto in calcestruzzo alleggerito", 60))
                opaca.Materiali.Add(dammiMateriale("Sottofondo in cls-malta di cemento", 10))
                opaca.Materiali.Add(dammiPiastrelleCeramica())
            Case CODICE_STRUTTURA.COS_10
                opaca.Nome = "Tetto piano in latero cemento, basso livello di isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 8))
                opaca.Materiali.Add(dammiPannelloIsolanteBasso(30))
                opaca.Materiali.Add(dammiMateriale("Massetto in calcestruzzo alleggerito", 60))
                opaca.Materiali.Add(dammiMateriale("Sottofondo in cls-malta di cemento", 10))
                opaca.Materiali.Add(dammiPiastrelleCeramica())
            Case CODICE_STRUTTURA.COS_11
                opaca.Nome = "Tetto piano in latero cemento, medio livello di isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 8))
                opaca.Materiali.Add(dammiPannelloIsolanteMedio(50))
                opaca.Materiali.Add(dammiMateriale("Massetto in calcestruzzo alleggerito", 60))
                opaca.Materiali.Add(dammiMateriale("Sottofondo in cls-malta di cemento", 10))
                opaca.Materiali.Add(dammiPiastrelleCeramica())
            Case CODICE_STRUTTURA.COS_12
                opaca.Nome = "Tetto piano in latero cemento, alto livello di isolamento"
                opaca.Materiali.Add(dammiIntonacoInterno())
                opaca.Materiali.Add(dammiMateriale("Solaio laterocementizio elemento portante", 220))
                opaca.Materiali.Add(dammiMateriale("Membrana impermeabilizzante bituminosa", 8))
                opaca.Materiali.Add(dammiPannelloIsolanteAlto(70))
                opaca.Materiali.Add(dammiMateriale("Massetto in calcestruzzo alleggerito", 60))
                opaca.Materiali.Add(dammiMateriale("Sottofondo in cls-malta di cemento", 10))
                opaca.Materiali.Add(dammiPiastrelleCeramica())
        End Select

        Return opaca
    End Function
    ''' <summary>
    ''' Doors; both cases reset the default index 1 to 0, so the first abete layer is editable.
    ''' </summary>
    Private Shared Function CreaPorta(codice As CODICE_STRUTTURA) As clWizardStrutture_Opaca
        On Error Resume Next
        Dim opaca As New clWizardStrutture_Opaca
        opaca.Codice = codice
        opaca.MaterialeModificabile = 1
        Select Case codice
            Case CODICE_STRUTTURA.POR_01
                ' POR_01 totals 15 + 20 + 5 + 15 = 55 mm.
                opaca.Nome = "Porta ingresso"
                opaca.Materiali.Add(dammiMateriale("Abete (flusso perpendicolare alle fibre)", 15))
                opaca.Materiali.Add(dammiMateriale("Aria 20 mm (flusso orizzontale)", 20))
                opaca.Materiali.Add(dammiMateriale("Lamiera di acciaio", 5))
                opaca.Materiali.Add(dammiMateriale("Abete (flusso perpendicolare alle fibre)", 15))
                opaca.MaterialeModificabile = 0
            Case CODICE_STRUTTURA.POR_02
                opaca.Nome = "Porta interna"
                opaca.Materiali.Add(dammiMateriale("Abete (flusso perpendicolare alle fibre)", 20))
                opaca.MaterialeModificabile = 0
        End Select

        Return opaca
    End Function
    ''' <summary>
    ''' Looks the material up by name and normativa in the database named by Programma.Nome_db,
    ''' passing Nothing as the connection, then sets its thickness in millimetres from the argument.
    ''' If the lookup raises an error, Resume Next still sets the thickness and returns the object.
    ''' </summary>
    Private Shared Function dammiMateriale(Materiale As String, spessore As Double, Optional Normativa As String = "") As Materiale
        On Error Resume Next
        Dim mat As New Materiale
        mat.RetrieveFromName(Programma.Nome_db, Materiale, Normativa, Nothing)
        mat.Spessore = spessore
        Return mat
    End Function
    ''' <summary>
    ''' Each helper below fixes a material name, a normativa and a default thickness for
    ''' dammiMateriale, so the Crea functions only state the thickness when it differs.
    ''' </summary>
    Private Shared Function dammiIntonacoInterno(Optional spessore As Double = 20) As Materiale
        On Error Resume Next
        Return dammiMateriale("Intonaco interno", spessore, "UNI TR 11552")
    End Function
    ''' <summary>
    ''' Outer plaster, 20 mm by default, under the same normativa as the inner one.
    ''' </summary>
    Private Shared Function dammiIntonacoEsterno(Optional spessore As Double = 20) As Materiale
        On Error Resume Next
        Return dammiMateriale("Intonaco esterno", spessore, "UNI TR 11552")
    End Function
    ''' <summary>
    ''' Insulation panels default to 30, 40 and 50 mm for the low, medium and high levels, all under
    ''' the "TERMOLOG" normativa.
    ''' </summary>
    Private Shared Function dammiPannelloIsolanteBasso(Optional spessore As Double = 30) As Materiale
        On Error Resume Next
        Return dammiMateriale("Pannello isolante basso", spessore, "TERMOLOG")
    End Function
    Private Shared Function dammiPannelloIsolanteMedio(Optional spessore As Double = 40) As Materiale
        On Error Resume Next
        Return dammiMateriale("Pannello isolante medio", spessore, "TERMOLOG")
    End Function
    Private Shared Function dammiPannelloIsolanteAlto(Optional spessore As Double = 50) As Materiale
        On Error Resume Next
        Return dammiMateriale("Pannello isolante alto", spessore, "TERMOLOG")
    End Function
    ''' <summary>
    ''' Roof tiles, 20 mm by default; used as the last layer of every roof.
    ''' </summary>
    Private Shared Function dammiTegole(Optional spessore As Double = 20) As Materiale
        On Error Resume Next
        Return dammiMateriale("Tegole in laterizio", spessore, "UNI TR 11552")
    End Function
    ''' <summary>
    ''' Ceramic tiles used by the flat roofs, a different name from dammiPiastrelle's.
    ''' </summary>
    Private Shared Function dammiPiastrelleCeramica(Optional spessore As Double = 20) As Materiale
        On Error Resume Next
        Return dammiMateriale("Piastrelle in ceramica/porcellana", spessore, "UNI TR 11552")
    End Function
    ''' <summary>
    ''' Unlike the other helpers, passes no normativa, so the lookup uses dammiMateriale's default
    ''' argument.
    ''' </summary>
    Private Shared Function dammiPiastrelle(Optional spessore As Double = 20) As Materiale
        On Error Resume Next
        Return dammiMateriale("Piastrelle", spessore)
    End Function
    ''' <summary>
    ''' Default 10 mm; the flat roofs add the same material by name with the same thickness through
    ''' dammiMateriale.
    ''' </summary>
    Private Shared Function dammiSottofondoCls(Optional spessore As Double = 10) As Materiale
        On Error Resume Next
        Return dammiMateriale("Sottofondo in cls-malta di cemento", spessore, "UNI TR 11552")
    End Function
    ''' <summary>
    ''' Default 60 mm, the thickness the flat roofs also pass explicitly.
    ''' </summary>
    Private Shared Function dammiMassettoCls(Optional spessore As Double = 60) As Materiale
        On Error Resume Next
        Return dammiMateriale("Massetto in calcestruzzo alleggerito", spessore, "UNI TR 11552")
    End Function
    ''' <summary>
    ''' Builds the name of a surface-resistance entry from three flags and loads it through the
    ''' caller's connection rather than Programma.Nome_db; no thickness is set. Example: interna
    ''' True, flussoVerticale True, Ascendente False gives "Adduttanza interna (flusso verticale
    ''' discendente)".
    ''' </summary>
    Private Shared Function dammiAdduttanza(cnn As SqlCeConnection, interna As Boolean, flussoVerticale As Boolean, Ascendente As Boolean) As Materiale
        On Error Resume Next
        Dim direzione As String = IIf(interna, "interna", "esterna")
        Dim orientamento As String = "orizzontale"
        ' In this single-line nested If the Else belongs to the inner If, so Ascendente only
        ' matters when flussoVerticale is True; otherwise the name keeps "orizzontale".
        If flussoVerticale Then If Ascendente Then orientamento = "verticale ascendente" Else orientamento = "verticale discendente"
        Dim nome As String = String.Format("Adduttanza {0} (flusso {1})", direzione, orientamento)
        Dim mat As New Materiale
        ' An empty database name is passed together with cnn, so the lookup is expected to use the
        ' open connection.
        mat.RetrieveFromName(String.Empty, nome, "", cnn)
        Return mat
    End Function
#End Region
End Class
End Namespace
