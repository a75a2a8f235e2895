' Maps a service or a fuel category to a fixed display colour, first as an HTML hex string of the
' form "#RRGGBB". getColoreServizio then turns the service string into a System.Drawing.Color, so
' both forms of a service colour always match. Any enum value not listed in either function falls
' back to the same grey "#CCCCCC".
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Data.SqlServerCe
Imports LOGICAL.Strumenti.clDB
Imports LOGICAL.Strumenti.clBusinessException
Imports LOGICAL.Strumenti.clMail
Imports LOGICAL.Strumenti.clNazione
Imports LOGICAL.Strumenti.clProvincia
Imports LOGICAL.Strumenti.clCittaPiuVecchia
Imports LOGICAL.Strumenti.clCitta
Imports LOGICAL.Strumenti.clComune
Imports LOGICAL.Strumenti.clParentela
Imports LOGICAL.Strumenti.clClassiServizio
Imports LOGICAL.Strumenti.clQualifiche
Imports LOGICAL.Strumenti.clValutale
Imports LOGICAL.Strumenti.clVoceTabellaPC
Imports LOGICAL.Strumenti.clTabellaPC
Imports LOGICAL.Strumenti.clAnagrafiche
Imports LOGICAL.Strumenti.clSocieta
Imports LOGICAL.Strumenti.clUbicazione
Imports LOGICAL.Strumenti.clTitolo
Imports LOGICAL.Strumenti.clProfessione
Imports LOGICAL.Strumenti.clIndirizzo
Imports LOGICAL.Strumenti.clVariabile
Imports LOGICAL.Strumenti.clAnagraficaRuoli
Imports LOGICAL.Strumenti.clTipoOperaDestinataria
Imports LOGICAL.Strumenti.clRagioneSociale
Imports LOGICAL.Strumenti.clLocazione
Imports LOGICAL.Strumenti.clRuoliLocazione
Imports LOGICAL.Strumenti.clTipoPresenzaImmobiliModelloUnirig
Imports LOGICAL.Strumenti.clPresenzaImmobiliModelloUnirig
Imports LOGICAL.Strumenti.clSezImmobiliModelloUnirig
Imports LOGICAL.Strumenti.clDatiSezImmobiliModelloUnirig
Imports LOGICAL.Strumenti.clFunzioniSoftware
Imports LOGICAL.Strumenti.clFrasiDocumenti
Imports LOGICAL.Strumenti.clPeriodi
Imports LOGICAL.Strumenti.clImmobile
Imports LOGICAL.Strumenti.clTipoDocumento
Imports LOGICAL.Strumenti.clClassificaDocumento
Imports LOGICAL.Strumenti.clCategoriaPrimariaDocumento
Imports LOGICAL.Strumenti.clCategoriaSecondariaDocumento
Imports LOGICAL.Strumenti.clAziendaUtenze
Imports LOGICAL.Strumenti.clParametriFiscali
Imports LOGICAL.Strumenti.clDocumento
Imports LOGICAL.Strumenti.clCompletatore
Imports LOGICAL.Strumenti.clDiscoverDevice

Imports Servizi.Imports_Servizi
Imports System.Security.Cryptography
Imports System.Web.Services
Imports System.Web

Partial Public Class clDati


   ''' <summary>
   ''' Returns a hard-coded six-digit hex string for each listed E_SINGOLO_SERVIZIO member.
   ''' getColoreServizio parses this result, so every string returned here must stay in a form that
   ''' ColorTranslator.FromHtml accepts.
   ''' </summary>
   Public Shared Function getColoreServizio_HEX(ByVal singoloServizio As E_SINGOLO_SERVIZIO) As String
      Select Case singoloServizio
         Case E_SINGOLO_SERVIZIO.H
            Return "#c65152"
         Case E_SINGOLO_SERVIZIO.W
            Return "#333333"
         Case E_SINGOLO_SERVIZIO.L
            Return "#FF963C"
         Case E_SINGOLO_SERVIZIO.C
            Return "#5282C6"
         Case E_SINGOLO_SERVIZIO.V
            Return "#A489C5"
         Case E_SINGOLO_SERVIZIO.T
            Return "#AAD2FF"
         ' Values without a colour of their own, including ones added to the enum later, get
         ' neutral grey instead of an error.
         Case Else
            Return "#CCCCCC"
      End Select
   End Function

   ''' <summary>
   ''' Builds each colour from decimal red, green and blue values, turning each into hex with Hex.
   ''' Each part becomes two uppercase digits only because every value is 16 or more, except the
   ''' padded zero. A value under 16 would give one digit and a colour string that is too short.
   ''' </summary>
   Public Shared Function getColoreCombustibile_HEX(categoria As clCombustibile.E_CATEGORIA) As String
      Select Case categoria
         Case clCombustibile.E_CATEGORIA.Gas_naturale
            ' Hex(129)="81", Hex(166)="A6" and Hex(180)="B4", giving "#81A6B4".
            Return String.Format("#{0}{1}{2}", Hex(129), Hex(166), Hex(180))
         Case clCombustibile.E_CATEGORIA.Biomassa_solida
            ' Hex(0) returns the single character "0", so PadLeft makes it "00". Without it the
            ' result would be the five-digit "#CC660" instead of "#CC6600".
            Return String.Format("#{0}{1}{2}", Hex(204), Hex(102), Hex(0).PadLeft(2, "0"c))
         Case clCombustibile.E_CATEGORIA.Energia_elettrica
            Return String.Format("#{0}{1}{2}", Hex(151), Hex(222), Hex(107))
         Case clCombustibile.E_CATEGORIA.Gasolio
            Return String.Format("#{0}{1}{2}", Hex(201), Hex(168), Hex(105))
         Case clCombustibile.E_CATEGORIA.GPL
            Return String.Format("#{0}{1}{2}", Hex(158), Hex(199), Hex(198))
         Case clCombustibile.E_CATEGORIA.Olio_combustibile
            Return String.Format("#{0}{1}{2}", Hex(255), Hex(204), Hex(102))
         Case clCombustibile.E_CATEGORIA.Teleriscaldamento
            Return String.Format("#{0}{1}{2}", Hex(189), Hex(174), Hex(213))
         Case clCombustibile.E_CATEGORIA.Carbone
            Return String.Format("#{0}{1}{2}", Hex(153), Hex(153), Hex(153))
         Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
            Return String.Format("#{0}{1}{2}", Hex(215), Hex(164), Hex(147))
         Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
            Return String.Format("#{0}{1}{2}", Hex(122), Hex(90), Hex(82))
         Case clCombustibile.E_CATEGORIA.Teleraffrescamento
            Return String.Format("#{0}{1}{2}", Hex(117), Hex(187), Hex(202))
         ' Same grey fallback as the service colours, so unmapped fuels match unmapped services.
         Case Else
            Return "#CCCCCC"
      End Select
   End Function


   ''' <summary>
   ''' Parses the hex string from getColoreServizio_HEX into a Color. This keeps one table of
   ''' service colours for both the string and the Color form.
   ''' </summary>
   Public Shared Function getColoreServizio(ByVal singoloServizio As E_SINGOLO_SERVIZIO) As Color
      Return ColorTranslator.FromHtml(getColoreServizio_HEX(singoloServizio))
   End Function




End Class
