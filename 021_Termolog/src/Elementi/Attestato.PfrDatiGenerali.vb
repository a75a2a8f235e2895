' Looks up a generator among the thermal plants of the global building, turns an image into a
' Base64 string, and defines the data types used when compiling the certificate.
' daIdGeneratoreCenedAGeneratoreBase reads Archivi.ClGlobal.edificio directly, so that building
' must be loaded before it is called. pfr, coll_pfr and DatiGenerali are plain holders: they store
' values and apply no checks of their own.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.ArchiviUI
Imports System.Drawing
Imports Syncfusion.Windows.Forms.Chart
Imports TERMOLOG.Solare
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports DevComponents.DotNetBar.SuperGrid
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Elementi.Calcoli
Imports LibraryEvidenzia

Namespace Elementi

    Partial Public Class Attestato

        ''' <summary>
        ''' Scans plants, then their generators, in list order and returns the first whose ID_Cened
        ''' equals id_cened exactly (case-sensitive). With riscRaff True a generator qualifies
        ''' through Serve_H or Serve_W; with False only Serve_C counts. For example, with riscRaff
        ''' False, a generator whose ID matches but has Serve_C False is skipped.
        ''' </summary>
        Public Function daIdGeneratoreCenedAGeneratoreBase(id_cened As String, riscRaff As Boolean, listaGUIDSI As List(Of String)) As clGeneratoreBase_XML
            '21/01/2019 ritorna il generatore XML associato a un Cened
            For Each c In Archivi.ClGlobal.edificio.CentraliTermiche
                ' Plants without a generator list are skipped rather than dereferenced.
                If IsNothing(c.generatori_XML) Then Continue For
                ' A plant is searched if any one of its three GUIDs appears in listaGUIDSI. An
                ' empty list therefore excludes every plant, and the function returns Nothing.
                If listaGUIDSI.Contains(c.GUID_SI_H) = False AndAlso listaGUIDSI.Contains(c.GUID_SI_W) = False AndAlso listaGUIDSI.Contains(c.GUID_SI_C) = False Then Continue For
                For i = 0 To c.generatori_XML.Count - 1
                    If riscRaff = True Then
                        If c.generatori_XML(i).Serve_H = False AndAlso c.generatori_XML(i).Serve_W = False Then Continue For
                    Else
                        If c.generatori_XML(i).Serve_C = False Then Continue For
                    End If
                    ' First match wins, so a duplicate ID_Cened further on is never returned.
                    If id_cened = c.generatori_XML(i).ID_Cened Then Return c.generatori_XML(i)
                Next
            Next
            ' Reached when nothing matches, so callers must handle Nothing.
            Return Nothing
        End Function

        ''' <summary>
        ''' The whole encoded image is held in memory. Base64 output is 4*ceil(n/3) characters, so
        ''' 100 bytes of image give 136 characters.
        ''' </summary>
        Public Function ImageToBase64(ByVal image As Image, ByVal format As ImageFormat) As String
            Using ms As MemoryStream = New MemoryStream()
                ' Convert Image to byte[]
                image.Save(ms, format)
                Dim imageBytes As Byte() = ms.ToArray()

                ' Convert byte[] to Base64 String
                Dim base64String As String = Convert.ToBase64String(imageBytes)
                Return base64String
            End Using
        End Function

        Private Class cl_L90_DATI_DETTAGLIO_IMPIANTO
            Implements System.ICloneable
            Public TipoDiImpianto As String
            Public AnnoInstallazione As Integer
            Public VettoreEnergetico As String = ""
            Public CodiceCatastoRegionaleImpiantiTermici As String = ""
            Public Pn As Double
            Public TipoXMLAPE As Integer
            Public Qgnout As Double
            Public id_cened As String
            Public guid As String

            Public Function Clone() As Object Implements System.ICloneable.Clone
                ' Any failing assignment is skipped and the copy is still returned. Members are
                ' assigned one by one, so this is a member-wise copy.
                On Error Resume Next
                Dim cc As New cl_L90_DATI_DETTAGLIO_IMPIANTO
                cc.TipoDiImpianto = TipoDiImpianto
                cc.AnnoInstallazione = AnnoInstallazione
                cc.VettoreEnergetico = VettoreEnergetico
                cc.CodiceCatastoRegionaleImpiantiTermici = CodiceCatastoRegionaleImpiantiTermici
                cc.Pn = Pn
                cc.TipoXMLAPE = TipoXMLAPE
                cc.Qgnout = Qgnout
                cc.id_cened = id_cened
                cc.guid = guid
                Clone = cc
            End Function
        End Class

        ''' <summary>
        ''' Explicit values 0 to 2 fix the integers that stand for each choice.
        ''' </summary>
        Public Enum E_OGGETTO_ATTESTATO_LEGGE90
            INTERO_EDIFICIO = 0
            UNITA_IMMOBILIARE = 1
            GRUPPO_UI = 2
        End Enum

    End Class

    Friend Class pfr
        Private p_tipo As String
        Private p_potenza As Double
        Private p_codice As String
        ''' <summary>
        ''' The year is stored as a string here, whereas AnnoInstallazione in the detail class above
        ''' is an Integer.
        ''' </summary>
        Private p_anno As String
        ''' <summary>
        ''' A new instance starts with this flag False until a caller sets it.
        ''' </summary>
        Private p_boolusato As Boolean = False '18/02/2024

        Public Property Tipo() As String
            Set(ByVal value As String)
                p_tipo = value
            End Set
            Get
                Return p_tipo
            End Get
        End Property

        Public Property Anno() As String
            Set(ByVal value As String)
                p_anno = value
            End Set
            Get
                Return p_anno
            End Get
        End Property

        Public Property Codice() As String
            Set(ByVal value As String)
                p_codice = value
            End Set
            Get
                Return p_codice
            End Get
        End Property

        Public Property Potenza() As Double
            Set(ByVal value As Double)
                p_potenza = value
            End Set
            Get
                Return p_potenza
            End Get
        End Property

        Public Property Boolusato() As Boolean
            Set(ByVal value As Boolean)
                p_boolusato = value
            End Set
            Get
                Return p_boolusato
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Add and Item only forward to List(Of pfr). Because they are declared Overloads, a call
    ''' through a List(Of pfr) reference reaches the base members directly, with the same result.
    ''' </summary>
    Friend Class coll_pfr : Inherits List(Of pfr)
        Public Overloads Sub Add(ByVal item As pfr)
            MyBase.Add(item)

        End Sub
        Default Public Overloads Property Item(ByVal index As Integer) As pfr
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As pfr)
                MyBase.Item(index) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds whatever project is passed to its constructor, with no copy and no null check.
    ''' </summary>
    Public Class DatiGenerali : Inherits TERMOLOG.Archivi.Elementi.Base

        Public DatiProgetto As clProgetto

        Public Sub New(ByVal Progetto As clProgetto)
            MyBase.New()
            DatiProgetto = Progetto
        End Sub

    End Class

End Namespace
