' Defines an expansion vessel record that can be loaded from and saved to a SQL Server Compact
' database file, on top of fields inherited from Base. RetrieveFromDb fetches one DataRow through
' ArchivioGenerale.DAVasiEspansione and passes it to RecuperaDatiFromRow, which copies each column
' into the properties. WriteOnDB goes the other way: it fills the named parameters of a command
' from the same data access class, then inserts or updates. Id is the shared state that links the
' two paths: zero means the vessel has never been saved, and WriteOnDB replaces it with the id
' returned by the insert.
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Strumenti

Namespace Elementi

Public Class VasoEspansione
    Inherits Base

    ''' <summary>
    ''' The explicit values are what is stored in the Tipo column and cast back on load, so changing
    ''' a number changes the meaning of existing records.
    ''' </summary>
    Public Enum TipoVasoEspansione
        Aperto = 0
        AutoPressurizzato = 1
        ADiaframma = 2
        ' named by the INAIL program (019)
        Chiuso = 3
        ''' <summary>
        ''' Chiuso and prePressurizzato have no case in TipoVasoToString, so they display as an
        ''' empty string.
        ''' </summary>
        prePressurizzato = 4

    End Enum

    ''' <summary>
    ''' The members take the implicit values 0 to 25 in declaration order, and that integer is what
    ''' the RaccordoPOLLICI column holds. Inserting or reordering a member shifts every stored
    ''' diameter after it.
    ''' </summary>
    Public Enum DiametroStandard
        UnOttavo '1/8''
        UnQuarto '1/4''
        TreOttavi '3/8''
        UnMezzo '1/2''
        CinqueOttavi '5/8''
        TreQuarti '3/4''
        SetteOttavi '7/8''
        Uno '1''
        UnoUnOttavo '1 e 1/8''
        UnoUnQuarto '1 e 1/4''
        UnoTreOttavi '1 e 3/8''
        UnoUnMezzo '1 e 1/2''
        UnoTreQuarti '1 e 3/4''
        Due '2''
        DueUnQuarto '2 e 1/4''
        DueUnMezzo '2 e 1/2''
        DueTreQuarti '2 e 3/4''
        Tre
        TreUnQuarto
        TreUnMezzo
        TreTreQuarti
        Quattro
        QuattroUnMezzo '4 e 1/2''
        Cinque
        CinqueUnMezzo '5 e 1/2''
        Sei
    End Enum

    ''' <summary>
    ''' Backing fields for the properties below. Modello, Documenti and Disegni start as empty
    ''' strings, while Dimensioni starts as Nothing until it is set or loaded.
    ''' </summary>
    Private pIDProduttore As Integer
    Private pModello As String = ""
    Private pTipo As TipoVasoEspansione
    Private pCapacita As Decimal
    Private pVolAcqua As Decimal
    Private pPMax As Decimal
    Private pDimensioni As String
    Private pDiamRaccordo As DiametroStandard
    Private pRaccordoM As Boolean
    Private pPeso As Decimal
    Private pPPrecarica As Decimal
    Private pTMax As Decimal
    Private pTMin As Decimal
    Private pDoc As String = ""
    Private pDis As String = ""
    ''' <summary>
    ''' Raw image bytes exactly as read from the Immagine column; Nothing when the column is null or
    ''' nothing has been loaded.
    ''' </summary>
    Private pImmagine() As Byte

    ''' <summary>
    ''' Returns the display label for a vessel type. Any value not listed, including types 3 and 4,
    ''' gives an empty string.
    ''' </summary>
    Public Shared Function TipoVasoToString(tipo As TipoVasoEspansione) As String
        Select Case tipo
            Case TipoVasoEspansione.Aperto : Return "Aperto"
            Case TipoVasoEspansione.AutoPressurizzato : Return "Auto pressurizzato"
            Case TipoVasoEspansione.ADiaframma : Return "A diaframma"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Maps each enum member to its size in inches, written with "e" between the whole number and
    ''' the fraction. For example, member 9 (UnoUnQuarto) gives "1 e 1/4". An out-of-range integer
    ''' cast to the enum gives an empty string.
    ''' </summary>
    Public Shared Function DiametroStandardToString(diametro As DiametroStandard) As String
        Select Case diametro
            Case DiametroStandard.UnOttavo : Return "1/8"
            Case DiametroStandard.UnQuarto : Return "1/4"
            Case DiametroStandard.TreOttavi : Return "3/8"
            Case DiametroStandard.UnMezzo : Return "1/2"
            Case DiametroStandard.CinqueOttavi : Return "5/8"
            Case DiametroStandard.TreQuarti : Return "3/4"
            Case DiametroStandard.SetteOttavi : Return "7/8"
            Case DiametroStandard.Uno : Return "1"
            Case DiametroStandard.UnoUnOttavo : Return "1 e 1/8"
            Case DiametroStandard.UnoUnQuarto : Return "1 e 1/4"
            Case DiametroStandard.UnoTreOttavi : Return "1 e 3/8"
            Case DiametroStandard.UnoUnMezzo : Return "1 e 1/2"
            Case DiametroStandard.UnoTreQuarti : Return "1 e 3/4"
            Case DiametroStandard.Due : Return "2"
            Case DiametroStandard.DueUnQuarto : Return "2 e 1/4"
            Case DiametroStandard.DueUnMezzo : Return "2 e 1/2"
            Case DiametroStandard.DueTreQuarti : Return "2 e 3/4"
            Case DiametroStandard.Tre : Return "3"
            Case DiametroStandard.TreUnQuarto : Return "3 e 1/4"
            Case DiametroStandard.TreUnMezzo : Return "3 e 1/2"
            Case DiametroStandard.TreTreQuarti : Return "3 e 3/4"
            Case DiametroStandard.Quattro : Return "4"
            Case DiametroStandard.QuattroUnMezzo : Return "4 e 1/2"
            Case DiametroStandard.Cinque : Return "5"
            Case DiametroStandard.CinqueUnMezzo : Return "5 e 1/2"
            Case DiametroStandard.Sei : Return "6"
            Case Else : Return ""
        End Select
    End Function

    Public Sub New()
        MyBase.New
        ' Id 0 is the marker that makes WriteOnDB insert a new row instead of updating one.
        Me.Id = 0
    End Sub

    Public Property IDProduttore() As Integer
        Get
            Return pIDProduttore
        End Get
        Set(ByVal value As Integer)
            pIDProduttore = value
        End Set
    End Property

    Public Property Modello() As String
        Get
            Return pModello
        End Get
        Set(ByVal value As String)
            pModello = value
        End Set
    End Property

    Public Property Tipo() As TipoVasoEspansione
        Get
            Return pTipo
        End Get
        Set(ByVal value As TipoVasoEspansione)
            pTipo = value
        End Set
    End Property

    Public Property Capacita() As Decimal
        Get
            Return pCapacita
        End Get
        Set(ByVal value As Decimal)
            pCapacita = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the VolAcquaInitLT column and written back to it; the property name and the
    ''' backing field name differ.
    ''' </summary>
    Public Property VolAcquaInit() As Decimal
        Get
            Return pVolAcqua
        End Get
        Set(ByVal value As Decimal)
            pVolAcqua = value
        End Set
    End Property

    Public Property PMax() As Decimal
        Get
            Return pPMax
        End Get
        Set(ByVal value As Decimal)
            pPMax = value
        End Set
    End Property

    Public Property Dimensioni() As String
        Get
            Return pDimensioni
        End Get
        Set(ByVal value As String)
            pDimensioni = value
        End Set
    End Property

    Public Property DiametroRaccordo() As DiametroStandard
        Get
            Return pDiamRaccordo
        End Get
        Set(ByVal value As DiametroStandard)
            pDiamRaccordo = value
        End Set
    End Property

    Public Property RaccordoMaschio() As Boolean
        Get
            Return pRaccordoM
        End Get
        Set(ByVal value As Boolean)
            pRaccordoM = value
        End Set
    End Property

    Public Property Peso() As Decimal
        Get
            Return pPeso
        End Get
        Set(ByVal value As Decimal)
            pPeso = value
        End Set
    End Property

    Public Property PPrecarica() As Decimal
        Get
            Return pPPrecarica
        End Get
        Set(ByVal value As Decimal)
            pPPrecarica = value
        End Set
    End Property

    Public Property TMax() As Decimal
        Get
            Return pTMax
        End Get
        Set(ByVal value As Decimal)
            pTMax = value
        End Set
    End Property

    Public Property TMin() As Decimal
        Get
            Return pTMin
        End Get
        Set(ByVal value As Decimal)
            pTMin = value
        End Set
    End Property

    Public Property Documenti() As String
        Get
            Return pDoc
        End Get
        Set(ByVal value As String)
            pDoc = value
        End Set
    End Property

    Public Property Disegni() As String
        Get
            Return pDis
        End Get
        Set(ByVal value As String)
            pDis = value
        End Set
    End Property

    Public Property Immagine() As Byte()
        Get
            Return pImmagine
        End Get
        Set(ByVal value As Byte())
            pImmagine = value
        End Set
    End Property

    ''' <summary>
    ''' Whether this returns True or False depends entirely on RecuperaDatiFromRow; this method does
    ''' no checking of its own on the fetched row.
    ''' </summary>
    Public Function RetrieveFromDb(IDVaso As Integer, nomeDB As String) As Boolean
        ' On Error Resume Next
        Dim riga As DataRow = ArchivioGenerale.DAVasiEspansione.GetVaso(nomeDB, IDVaso)
        Return RecuperaDatiFromRow(riga)
    End Function

    Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
        ' A missing row, or a row whose table has no columns, is the only case that gives False.
        ' Nothing is assigned in that case, so the object keeps its previous values.
        If ((row Is Nothing) OrElse (row.Table.Columns.Count = 0)) Then Return False
        Try

            ' Columns read here without an IsNull check are cast directly. If one holds DBNull,
            ' the cast throws and control jumps to the catch, leaving the properties assigned up
            ' to that point set.
            Me.Id = CInt(row.Item("IDVaso"))
            Me.Nome = CStr(row.Item("Nome"))
            Me.Modello = CStr(row.Item("Modello"))
            ' The stored integers are cast straight to the enums without a range check, so an
            ' unknown value is kept as is and converts to an empty string for display.
            Me.Tipo = CType(row.Item("Tipo"), TipoVasoEspansione)
            Me.Capacita = CDec(row.Item("CapacitaLT"))
            Me.VolAcquaInit = CDec(row.Item("VolAcquaInitLT"))
            Me.PMax = CDec(row.Item("PressioneMaxBAR"))
            Me.DiametroRaccordo = CType(row.Item("RaccordoPOLLICI"), DiametroStandard)
            Me.RaccordoMaschio = CBool(row.Item("RaccordoMaschio"))
            Me.Peso = CDec(row.Item("PesoKG"))
            Me.PPrecarica = CDec(row.Item("PressionePrecaricaBAR"))
            Me.TMax = CDec(row.Item("TempMaxC"))
            Me.TMin = CDec(row.Item("TempMinC"))

            ' A null producer becomes -1 here. WriteOnDB sends only positive ids, so -1 goes back
            ' to the database as Nothing.
            Me.IDProduttore = CInt(IIf(row.IsNull("IDProduttore"), -1, row.Item("IDProduttore")))
            Me.Codice = CStr(IIf(row.IsNull("Codice"), "", row.Item("Codice")))
            Me.Dimensioni = CStr(IIf(row.IsNull("DimensioniMM"), "", row.Item("DimensioniMM")))

            Me.Documenti = CStr(IIf(row.IsNull("Documenti"), "", row.Item("Documenti")))
            Me.Disegni = CStr(IIf(row.IsNull("Disegni"), "", row.Item("Disegni")))

            ' GUID and RicavatoDa are kept on the object so that an update can write the same
            ' values back unchanged.
            Me.GUID = CStr(row.Item("GUID"))
            Me.Cloud = CBool(row.Item("Cloud"))
            Me.Autore = CStr(row.Item("Autore"))
            Me.Visibile = CBool(row.Item("Visibile"))
            Me.Bloccato = CBool(row.Item("Bloccato"))
            Me.Programma = CStr(row.Item("Programma"))
            Me.RicavatoDa = CStr(row.Item("RicavatoDa"))
            Me.Preferito = CBool(row.Item("Preferito"))
            Me.Note = CStr(IIf(row.IsNull("Note"), "", row.Item("Note")))

            ' IIf evaluates both branches, but reading a null column returns DBNull rather than
            ' throwing, so this stays a plain null-to-Nothing mapping.
            Me.Immagine = CType(IIf(row.IsNull("Immagine"), Nothing, row.Item("Immagine")), Byte())

            Return True
        Catch ex As Exception
            ' The catch also returns True, so the return value only separates a missing or
            ' column-less row from a row that was present.
            LogWriter.Log.WriteException(ex)
            Return True
        End Try

    End Function

    ''' <summary>
    ''' Returns False only when the database file does not exist. Once the command is built it
    ''' returns True, whether the row was inserted or updated.
    ''' </summary>
    Public Function WriteOnDB(nomeDB As String) As Boolean
        ' On Error Resume Next
        If Not File.Exists(nomeDB) Then Return False

        ' Captured before any database call, because the insert branch overwrites Id.
        Dim nuova As Boolean = (Me.Id = 0)

        ' The command comes with its parameters already declared. Each named parameter set below
        ' must exist in it, or the Item lookup fails.
        Using cmd As SqlCeCommand = ArchivioGenerale.DAVasiEspansione.GetCommandParameters()
            With cmd.Parameters
                .Item("@Nome").Value = Me.Nome
                .Item("@Modello").Value = Me.Modello

                .Item("@Tipo").Value = Me.Tipo
                .Item("@CapacitaLT").Value = Me.Capacita
                .Item("@VolAcquaInitLT").Value = Me.VolAcquaInit
                .Item("@PressioneMaxBAR").Value = Me.PMax

                .Item("@RaccordoPOLLICI").Value = Me.DiametroRaccordo
                .Item("@RaccordoMaschio").Value = Me.RaccordoMaschio

                .Item("@PesoKG").Value = Me.Peso
                .Item("@PressionePrecaricaBAR").Value = Me.PPrecarica
                .Item("@TempMaxC").Value = Me.TMax
                .Item("@TempMinC").Value = Me.TMin

                ' Empty text fields and non-positive producer ids are passed as Nothing instead of
                ' their values. This mirrors the load side, which turns nulls back into "" and -1.
                .Item("@IDProduttore").Value = IIf(Me.IDProduttore > 0, Me.IDProduttore, Nothing)
                .Item("@Codice").Value = IIf(String.IsNullOrEmpty(Me.Codice), Nothing, Me.Codice)
                .Item("@DimensioniMM").Value = IIf(String.IsNullOrEmpty(Me.Dimensioni), Nothing, Me.Dimensioni)
                .Item("@Documenti").Value = IIf(String.IsNullOrEmpty(Me.Documenti), Nothing, Me.Documenti)
                .Item("@Disegni").Value = IIf(String.IsNullOrEmpty(Me.Disegni), Nothing, Me.Disegni)

                .Item("@Cloud").Value = Me.Cloud
                .Item("@DataModifica").Value = DateTime.Now()
                ' Autore and Programma are taken from the current licence and program on every
                ' save, not from the loaded properties. An update therefore replaces the stored
                ' author and program.
                .Item("@Autore").Value = Abilitazione.CodiceClienteStrong()
                .Item("@Percorso").Value = ""
                .Item("@Visibile").Value = Me.Visibile
                .Item("@Bloccato").Value = Me.Bloccato
                .Item("@Programma").Value = TERMOLOG.Strumenti.Programma.ProgressivoProgramma()
                .Item("@Preferito").Value = Me.Preferito
                .Item("@Note").Value = IIf(String.IsNullOrEmpty(Me.Note), Nothing, Me.Note)

                ' The byte array is passed exactly as held, including Nothing when no image is
                ' set.
                .Item("@Immagine").Value = Me.Immagine

                If nuova Then
                    ' Only a new record gets a fresh GUID and an origin from the current user. It
                    ' then takes the id returned by InsertNew, so a second call to WriteOnDB on
                    ' this object updates instead of inserting again.
                    .Item("@GUID").Value = System.Guid.NewGuid().ToString()
                    .Item("@RicavatoDa").Value = TERMOLOG.Strumenti.Programma.RicavatoDaUtente()
                    Me.Id = ArchivioGenerale.DAVasiEspansione.InsertNew(nomeDB, cmd)
                Else
                    ' Updates target the row by IDVaso and resend the GUID and RicavatoDa held on
                    ' the object, which were loaded by RecuperaDatiFromRow.
                    .Item("@IDVaso").Value = Me.Id
                    .Item("@GUID").Value = Me.GUID
                    .Item("@RicavatoDa").Value = Me.RicavatoDa
                    ArchivioGenerale.DAVasiEspansione.Update(nomeDB, cmd)
                End If
            End With
        End Using
        Return True
    End Function

End Class
End Namespace
