' Holds the first certificate page as public fields, mostly strings, so years, areas, volumes and
' coordinates stay in whatever text form the caller supplies. The Imports line brings clAnagrafica
' into scope for TecnicoBlower. The lists altriSub and datiCatGraffati are created with the
' object, so callers can add to them without a null check. Every other reference field starts as
' Nothing until assigned. The instance is reached through clApeHtml.pagina1.
Imports TERMOLOG.Archivi.Elementi

Public Class APE_Pagina1
    Public Res As Boolean
    Public NonRes As Boolean
    Public classEdificioSoloCodice As String
    Public codiceScuola As String
    Public Cen As Boolean
    Public Aut As Boolean
    Public Gup As Boolean
    Public nUnitaImm As String
    Public nuovaCostruzione As Boolean
    Public passaggioProp As Boolean
    Public locazione As Boolean
    Public ristruttImp As Boolean
    Public riqEner As Boolean
    Public altro As Boolean
    Public altroStr As String
    Public fotoEdificio As String
    Public Regione As String
    Public Comune As String
    Public Provincia As String
    Public IndirizzoEdificio As String
    Public NCivico As String
    Public nPiano As String
    Public Interno As String
    Public CoordinateGISLat As String
    Public CoordinateGISLon As String
    Public zonaClimatica_Lettera As String
    Public annoEdificio As String
    ''' <summary>
    ''' The year exists three ways, as text, as an Integer and as a flag, and nothing here keeps
    ''' them consistent, so a writer must update whichever one the reader consults.
    ''' </summary>
    Public annoEdificioCombo As Integer
    Public annoEdificioNonSo As Boolean
    Public SUtile As String
    Public SUtileRaff As String
    Public VolLordoEd As String
    Public VolLordoRaff As String
    Public comuneCatastale As String
    Public sezione As String
    Public foglio As String
    Public particella As String
    ''' <summary>
    ''' Four fixed subDA/subA pairs; any further values are kept in altriSub, whose length is not
    ''' bounded.
    ''' </summary>
    Public subDA1 As String
    Public subA1 As String
    Public subDA2 As String
    Public subA2 As String
    Public subDA3 As String
    Public subA3 As String
    Public subDA4 As String
    Public subA4 As String
    Public altriSub As New List(Of String)
    Public climInvernale As Boolean
    Public climEstiva As Boolean
    Public ventMeccanica As Boolean
    Public prodACS As Boolean
    Public Illuminazione As Boolean
    Public Trasporto As Boolean
    Public Legge90_Immagine_Fabbricato_Inverno As String
    Public Legge90_Immagine_Fabbricato_Estate As String
    Public Legge90_Immagine_Certificazione As String
    Public Legge90_Immagine_Progetto As String
    Public nzeb As Boolean
    ''' <summary>
    ''' Each entry is an APE_DatiGraffati; the list starts empty, not Nothing.
    ''' </summary>
    Public datiCatGraffati As New List(Of APE_DatiGraffati)
    Public Ep_gl_tot As String
    Public GradiGiorno As String
    Public Comune_CategoriaCatastale As String
    Public ObbligoBlowerDoorTest As String
    ''' <summary>
    ''' Stays Nothing until assigned, unlike the lists, so readers must check it before use.
    ''' </summary>
    Public TecnicoBlower As clAnagrafica
    Public DataBlowerDoorTest As String
    Public ValoreLimiteBlowerDoorTest As String
    Public ValoreMisuratoBlowerDoorTest As String
    ''' <summary>
    ''' Date is a value type, so an unset dataDIA reads as Date.MinValue rather than Nothing, while
    ''' numDIA stays a string.
    ''' </summary>
    Public dataDIA As Date
    Public numDIA As String
    ''' <summary>
    ''' Integer choice paired with a free-text companion string; tipCost and tipCostAltro repeat the
    ''' same pattern.
    ''' </summary>
    Public tipEdil As Integer
    Public tipEdilAltro As String
    Public tipCost As Integer
    Public tipCostAltro As String
    Public IrrSolMax As String
    Public Tintinv As String
    Public Uintinv As String
    Public Tintest As String
    Public Uintest As String
    Public TestoSw As String
    Public Ruolo As String
End Class
