' Models one ValvolaSicurezza record and copies it between a database row and the command
' parameters supplied by DAValvolaSicurezza. The properties are plain wrappers over private
' fields, grouped by the tabs named in the comments. RetrieveFromDb loads a row by id through
' RecuperaDatiFromRow, which maps nullable columns to defaults. WriteOnDB does the reverse: it
' turns those defaults back into Nothing and inserts or updates depending on whether Id is 0.
' Connection sizes are stored as AttaccoStandard integers and turned into display text by
' AttaccoStandardToString.
Imports TERMOLOG.Archivi.ArchivioGenerale

Namespace Elementi
Public Class ValvolaSicurezza
    Inherits Base

    ''' <summary>
    ''' Stored as their integer values in the EntrataPOLLICI and UscitaPOLLICI columns, so
    ''' renumbering a member changes the meaning of rows already saved.
    ''' </summary>
    Public Enum AttaccoStandard
        UnQuarto = 0
        UnMezzo = 1
        TreQuarti = 2
        Uno = 3
        UnoUnQuarto = 4
        UnoUnMezzo = 5
        UnoTreQuarti = 6
        Due = 7
        DueUnQuarto = 8
        DueUnMezzo = 9
    End Enum

    ''' <summary>
    ''' Maps each member to its display text. For example, a stored 4 casts to UnoUnQuarto and
    ''' yields "1 e 1/4". An integer outside 0 to 9, which CType in RecuperaDatiFromRow lets through
    ''' unchecked, matches no Case and returns an empty string.
    ''' </summary>
    Public Shared Function AttaccoStandardToString(attacco As AttaccoStandard) As String
        Select Case attacco
            Case AttaccoStandard.UnQuarto : Return "1/4"
            Case AttaccoStandard.UnMezzo : Return "1/2"
            Case AttaccoStandard.TreQuarti : Return "3/4"
            Case AttaccoStandard.Uno : Return "1"
            Case AttaccoStandard.UnoUnQuarto : Return "1 e 1/4"
            Case AttaccoStandard.UnoUnMezzo : Return "1 e 1/2"
            Case AttaccoStandard.UnoTreQuarti : Return "1 e 3/4"
            Case AttaccoStandard.Due : Return "2"
            Case AttaccoStandard.DueUnQuarto : Return "2 e 1/4"
            Case AttaccoStandard.DueUnMezzo : Return "2 e 1/2"
        End Select
        Return ""
    End Function


    'TAB Dati Principali
    Private pIDProduttore As Integer
    Private pModello As String = ""
    Private pPED As String = ""
    ''' <summary>
    ''' Both connections default to UnQuarto (0) until a row is loaded or the property is set.
    ''' </summary>
    Private pAttEntrata As AttaccoStandard
    Private pAttUscita As AttaccoStandard
    Private pEntrataMin As Double
    Private pUscitaMin As Double
    Private pPTaratura As Double
    Private pSovrap As Double
    Private pScarto As Double
    Private pPNominale As Double
    Private pPChiusura As Double
    Private pEfflusso As Double
    Private pScarico As Double
    Private pPotMax As Double

    'tab Dati avanzati
    Private pAltezza As Double
    Private pPeso As Double
    Private pTMax As Double
    Private pTMin As Double

    'TAB Certificati
    Private pDoc As String = ""

    'TAB Info extra
    Private pImmagine As Byte()

    Sub New()
        MyBase.New()
        ' Id 0 marks an unsaved valve, and WriteOnDB inserts whenever it sees it.
        Id = 0
    End Sub

    ''' <summary>
    ''' Holds -1 after loading a row whose IDProduttore is null. WriteOnDB sends Nothing for any
    ''' value not above 0, so a null survives a load-and-save round trip.
    ''' </summary>
    Property IDProduttore As Integer
        Get
            Return pIDProduttore
        End Get
        Set(value As Integer)
            pIDProduttore = value
        End Set
    End Property
    Property Modello As String
        Get
            Return pModello
        End Get
        Set(value As String)
            pModello = value
        End Set
    End Property
    Property PED As String
        Get
            Return pPED
        End Get
        Set(value As String)
            pPED = value
        End Set
    End Property
    Property AttaccoEntrata As AttaccoStandard
        Get
            Return pAttEntrata
        End Get
        Set(value As AttaccoStandard)
            pAttEntrata = value
        End Set
    End Property
    Property AttaccoUscita As AttaccoStandard
        Get
            Return pAttUscita
        End Get
        Set(value As AttaccoStandard)
            pAttUscita = value
        End Set
    End Property
    Property EntrataMinima As Double
        Get
            Return pEntrataMin
        End Get
        Set(value As Double)
            pEntrataMin = value
        End Set
    End Property
    Property UscitaMinima As Double
        Get
            Return pUscitaMin
        End Get
        Set(value As Double)
            pUscitaMin = value
        End Set
    End Property
    Property PressioneTaratura As Double
        Get
            Return pPTaratura
        End Get
        Set(value As Double)
            pPTaratura = value
        End Set
    End Property
    Property Sovrappressione As Double
        Get
            Return pSovrap
        End Get
        Set(value As Double)
            pSovrap = value
        End Set
    End Property
    Property Scarto As Double
        Get
            Return pScarto
        End Get
        Set(value As Double)
            pScarto = value
        End Set
    End Property
    Property PressioneNominale As Double
        Get
            Return pPNominale
        End Get
        Set(value As Double)
            pPNominale = value
        End Set
    End Property
    Property PressioneChiusura As Double
        Get
            Return pPChiusura
        End Get
        Set(value As Double)
            pPChiusura = value
        End Set
    End Property
    Property KEfflusso As Double
        Get
            Return pEfflusso
        End Get
        Set(value As Double)
            pEfflusso = value
        End Set
    End Property
    Property PorataScarico As Double
        Get
            Return pScarico
        End Get
        Set(value As Double)
            pScarico = value
        End Set
    End Property
    Property PotenzaMax As Double
        Get
            Return pPotMax
        End Get
        Set(value As Double)
            pPotMax = value
        End Set
    End Property

    Property Altezza As Double
        Get
            Return pAltezza
        End Get
        Set(value As Double)
            pAltezza = value
        End Set
    End Property

    Property Peso As Double
        Get
            Return pPeso
        End Get
        Set(value As Double)
            pPeso = value
        End Set
    End Property

    Property TMax As Double
        Get
            Return pTMax
        End Get
        Set(value As Double)
            pTMax = value
        End Set
    End Property

    Property TMin As Double
        Get
            Return pTMin
        End Get
        Set(value As Double)
            pTMin = value
        End Set
    End Property

    Property Documenti As String
        Get
            Return pDoc
        End Get
        Set(value As String)
            pDoc = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing when the Immagine column is null, and is written back as is.
    ''' </summary>
    Property Immagine As Byte()
        Get
            Return pImmagine
        End Get
        Set(value As Byte())
            pImmagine = value
        End Set
    End Property


    ''' <summary>
    ''' The database path is passed in here, whereas CostoVAN keeps its own. If GetValvola fails, On
    ''' Error Resume Next skips the assignment, row stays Nothing, and the method returns False.
    ''' </summary>
    Public Function RetrieveFromDb(IDValvola As Integer, nomeDB As String) As Boolean
        On Error Resume Next
        Dim row As DataRow = DAValvolaSicurezza.GetValvola(nomeDB, IDValvola)
        Return RecuperaDatiFromRow(row)
    End Function

    ''' <summary>
    ''' Columns read with a direct conversion are treated as required: a null there throws, the
    ''' exception is logged, and the assignments after it are skipped. Optional columns go through
    ''' IIf with a default instead.
    ''' </summary>
    Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
        If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False
        Try
            'tab dati principali
            Id = CInt(row("IDValvola"))
            Nome = CStr(row("Nome"))
            Modello = CStr(row("Modello"))
            ' The stored integer is cast without a range check. AttaccoStandardToString covers how
            ' values outside the enum are displayed.
            AttaccoEntrata = CType(CInt(row("EntrataPOLLICI")), AttaccoStandard)
            EntrataMinima = CDbl(row("EntrataMinMM"))
            AttaccoUscita = CType(CInt(row("UscitaPOLLICI")), AttaccoStandard)
            PressioneTaratura = CDbl(row("PTaraturaBAR"))
            Sovrappressione = CDbl(row("Sovrappressione"))
            ' PressioneNominale round-trips through the PScaricoBAR column, not a column named
            ' after the property.
            PressioneNominale = CDbl(row("PScaricoBAR"))
            Scarto = CDbl(row("Scarto"))
            PressioneChiusura = CDbl(row("PChiusuraBAR"))
            KEfflusso = CDbl(row("KEfflusso"))
            PorataScarico = CDbl(row("PortataScaricoKGH"))
            PotenzaMax = CDbl(row("PotenzialitaKW"))
            ' IIf evaluates both branches, which is harmless here because reading a null column
            ' yields DBNull rather than throwing. Null becomes -1 so the IDProduttore > 0 test in
            ' WriteOnDB can tell it apart from a real key.
            IDProduttore = IIf(row.IsNull("IDProduttore"), -1, row("IDProduttore"))
            Codice = IIf(row.IsNull("Codice"), "", row("Codice"))
            PED = IIf(row.IsNull("PED"), "", row("PED"))
            'tab dati avanzati
            UscitaMinima = IIf(row.IsNull("UscitaMinMM"), 0, row("UscitaMinMM"))
            'tab Doc
            Documenti = IIf(row.IsNull("Documenti"), "", row("Documenti"))
            'tab varie
            Altezza = IIf(row.IsNull("AltezzaMM"), 0, row("AltezzaMM"))
            Peso = IIf(row.IsNull("PesoKG"), 0, row("PesoKG"))
            TMax = IIf(row.IsNull("TempMaxC"), 0, row("TempMaxC"))
            TMin = IIf(row.IsNull("TempMinC"), 0, row("TempMinC"))
            'tab info
            GUID = row("GUID")
            Cloud = row("Cloud")
            Autore = row("Autore")
            Visibile = row("Visibile")
            Bloccato = row("Bloccato")
            Programma = row("Programma")
            RicavatoDa = row("RicavatoDa")
            Preferito = row("Preferito")
            Note = IIf(row.IsNull("Note"), "", row("Note"))
            Immagine = IIf(row.IsNull("Immagine"), Nothing, row("Immagine"))

        Catch ex As Exception
            Strumenti.LogWriter.Log.WriteException(ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns False only when no file exists at nomeDB. Under On Error Resume Next a failing
    ''' parameter lookup or database call is skipped, and the method still returns True.
    ''' </summary>
    Public Function WriteOnDB(nomeDB As String) As Boolean
        On Error Resume Next
        If Not IO.File.Exists(nomeDB) Then Return False
        ' Captured before anything changes, so the branch below reflects the state on entry.
        Dim bIsNew As Boolean = Me.Id = 0
        Using commandParameters As SqlServerCe.SqlCeCommand = DAValvolaSicurezza.GetCommandParameters
            With commandParameters.Parameters
                .Item("@Nome").Value = Nome
                'tab dati principali
                .Item("@Modello").Value = Modello
                ' Enums are written as their integer values, which matches the CType read in
                ' RecuperaDatiFromRow.
                .Item("@EntrataPOLLICI").Value = AttaccoEntrata
                .Item("@EntrataMinMM").Value = EntrataMinima
                .Item("@UscitaPOLLICI").Value = AttaccoUscita
                .Item("@UscitaMinMM").Value = UscitaMinima
                .Item("@PTaraturaBAR").Value = PressioneTaratura
                .Item("@Sovrappressione").Value = Sovrappressione
                .Item("@PScaricoBAR").Value = PressioneNominale
                .Item("@Scarto").Value = Scarto
                .Item("@PChiusuraBAR").Value = PressioneChiusura
                .Item("@KEfflusso").Value = KEfflusso
                .Item("@PortataScaricoKGH").Value = PorataScarico
                .Item("@PotenzialitaKW").Value = PotenzaMax
                'tab dati avanzati
                .Item("@AltezzaMM").Value = Altezza
                .Item("@PesoKG").Value = Peso
                .Item("@TempMaxC").Value = TMax
                .Item("@TempMinC").Value = TMin
                'tab produttore
                .Item("@IDProduttore").Value = IIf(IDProduttore > 0, IDProduttore, Nothing)
                .Item("@Codice").Value = IIf(String.IsNullOrEmpty(Codice), Nothing, Codice)
                'tab certificati
                .Item("@PED").Value = IIf(String.IsNullOrEmpty(PED), Nothing, PED)
                .Item("@Documenti").Value = IIf(String.IsNullOrEmpty(Documenti), Nothing, Documenti)
                'tab dati info
                .Item("@Cloud").Value = Cloud
                ' DataModifica, Autore and Programma are stamped from the clock and program
                ' settings on every save, so the Autore and Programma loaded from the row are not
                ' written back. Percorso is always an empty string.
                .Item("@DataModifica").Value = DateTime.Now
                .Item("@Autore").Value = Strumenti.Abilitazione.CodiceClienteStrong
                .Item("@Percorso").Value = ""
                .Item("@Visibile").Value = Visibile
                .Item("@Bloccato").Value = Bloccato
                .Item("@Programma").Value = Strumenti.Programma.ProgressivoProgramma
                .Item("@Preferito").Value = Preferito
                .Item("@Note").Value = IIf(String.IsNullOrEmpty(Note), Nothing, Note)
                .Item("@Immagine").Value = Immagine

                ' A new record gets a fresh GUID and takes RicavatoDa from
                ' Strumenti.Programma.RicavatoDaUtente. An update keeps the loaded GUID and
                ' RicavatoDa and supplies @IDValvola as the key.
                If bIsNew Then
                    .Item("@GUID").Value = System.Guid.NewGuid.ToString
                    .Item("@RicavatoDa").Value = Strumenti.Programma.RicavatoDaUtente
                    ' InsertNew's result becomes Id, so later saves of this object update the row
                    ' just inserted rather than adding another.
                    Id = DAValvolaSicurezza.InsertNew(nomeDB, commandParameters)
                Else
                    .Item("@IDValvola").Value = Id
                    .Item("@GUID").Value = Me.GUID
                    .Item("@RicavatoDa").Value = RicavatoDa
                    DAValvolaSicurezza.Update(nomeDB, commandParameters)
                End If
            End With
        End Using
        Return True
    End Function

End Class
End Namespace
