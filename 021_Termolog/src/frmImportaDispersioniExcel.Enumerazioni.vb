' Maps the text labels for roof, window-frame and glazing types to enum values and back, and
' declares the enums for frame material, structure-table columns and structure kind. Each
' conversion comes in a pair. The string-to-enum function falls back to a fixed default member
' when the label matches none of its cases. The enum-to-string function returns String.Empty for
' any value it does not list. A listed label survives a round trip, but an unknown label comes
' back as the default member's label, not as the original text.
Imports RensaTra
Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.PropertyGrid.Settings
Imports Syncfusion.XlsIO.Implementation
Imports System.Runtime.InteropServices
Imports TERMOLOG.calcoloDispersioni
Imports TERMOLOG.GestioneCsite
Imports TERMOLOG.GestioneLibreria
Imports TERMOLOG.importa_xml_loader
Imports TERMOLOG.ImportExcelDispersioni

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm



#Region "Tipologia Strutture"





#End Region

#Region "Tabella Stratigrafie Documento"

    ''' <summary>
    ''' Frame materials are numbered 0 to 5. POLIURETANO is 0, so it is both the enum's default
    ''' value and the fallback used by TelaioSerramentoDaStringAEnum.
    ''' </summary>
    Public Enum E_TELAIO_SERRAMENTO
        POLIURETANO = 0
        PVC = 1
        LEGNO_DURO = 2
        LEGNO_TENERO = 3
        METALLO = 4
        METALLO_CON_TAGLIO_TERMICO = 5
    End Enum

#End Region

#Region "Strutture"

    ''' <summary>
    ''' Column indices for the structures table start at 1, so TIPO is column 1 and TRASMITTANZA is
    ''' column 6.
    ''' </summary>
    Private Enum COL_TAB_STRU
        TIPO = 1
        NOME = 2
        TIPOLOGIA_A = 3
        TIPOLOGIA_B = 4
        SPESSORE = 5
        TRASMITTANZA = 6
    End Enum

#End Region

    ' Tipo della struttura disperdente.
    Private Enum E_TIPO_STRUTTURA
        PARETE = 1
        FINESTRA = 2
        PAVIMENTO = 3
        COPERTURA = 4
        PORTA = 5
        CASSONETTO = 6
        SOFFITTO = 7
        ''' <summary>
        ''' PONTE has no explicit value, so it takes the previous member plus one: SOFFITTO is 7, so
        ''' PONTE is 8.
        ''' </summary>
        PONTE
    End Enum


#Region "Conversioni da stringa a enum"
#Region "Coperture Piane"
    ''' <summary>
    ''' Turns a flat-roof label into its enum member. Any label other than the two listed cases,
    ''' including Nothing or an empty string, gives COPERTURE_PIANE_NON_COIBENTATE.
    ''' </summary>
    Private Function TipologiaCoperturaPianaDaStringAEnum(ByVal valore As String) As CTIR15_bis.E_TIPO_PROSPETTO5
        Select Case valore
            Case "Strutture non coibentate"
                Return CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE

            ' The label "Strutture coibentate" also appears among the pitched-roof labels, so
            ' which enum it becomes depends only on which conversion is called.
            Case "Strutture coibentate"
                Return CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE
        End Select
        Return CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE
    End Function

    ''' <summary>
    ''' Reverses TipologiaCoperturaPianaDaStringAEnum for the two flat-roof members; any other
    ''' E_TIPO_PROSPETTO5 value returns String.Empty.
    ''' </summary>
    Private Function TipologiaCoperturaPianaDaEnumAStringa(ByVal valore As CTIR15_bis.E_TIPO_PROSPETTO5) As String
        Select Case valore
            Case CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE
                Return "Strutture non coibentate"

            Case CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE
                Return "Strutture coibentate"
        End Select
        Return String.Empty
    End Function
#End Region

#Region "Coperture a falde"
    ''' <summary>
    ''' Converts a pitched-roof label to its enum. Unmatched text defaults to
    ''' TETTO_FALDA_IN_LATERIZIO, so "xyz" converts to that member and back to "Tetto a falde in
    ''' laterizio non coibentato".
    ''' </summary>
    Private Function TipologiaCoperturaFaldeDaStringAEnum(ByVal valore As String) As CTIR15_bis.E_TIPO_PROSPETTO6
        Select Case valore
            Case "Tetto a falde in laterizio non coibentato"
                Return CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO
            Case "Tetto in legno non coibentato"
                Return CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_IN_LEGNO
            Case "Strutture coibentate"
                Return CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE
        End Select
        Return CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO
    End Function

    ''' <summary>
    ''' Here Case Else produces the empty-string result, with the same effect as the trailing Return
    ''' in the other enum-to-string functions.
    ''' </summary>
    Private Function TipologiaCoperturaFaldeDaEnumAStringa(ByVal valore As CTIR15_bis.E_TIPO_PROSPETTO6) As String
        Select Case valore
            Case CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO
                Return "Tetto a falde in laterizio non coibentato"
            Case CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_IN_LEGNO
                Return "Tetto in legno non coibentato"
            Case CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE
                Return "Strutture coibentate"
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Telaio serramento"
    ''' <summary>
    ''' The six frame labels map one-to-one onto E_TELAIO_SERRAMENTO; any other text yields
    ''' POLIURETANO.
    ''' </summary>
    Private Function TelaioSerramentoDaStringAEnum(ByVal valore As String) As E_TELAIO_SERRAMENTO
        Select Case valore
            Case "Poliuretano"
                Return E_TELAIO_SERRAMENTO.POLIURETANO
            Case "PVC"
                Return E_TELAIO_SERRAMENTO.PVC
            Case "Legno duro"
                Return E_TELAIO_SERRAMENTO.LEGNO_DURO
            Case "Legno tenero"
                Return E_TELAIO_SERRAMENTO.LEGNO_TENERO
            Case "Metallo"
                Return E_TELAIO_SERRAMENTO.METALLO
            Case "Metallo con taglio termico"
                Return E_TELAIO_SERRAMENTO.METALLO_CON_TAGLIO_TERMICO
        End Select
        Return E_TELAIO_SERRAMENTO.POLIURETANO
    End Function

    ''' <summary>
    ''' Every member of E_TELAIO_SERRAMENTO is listed, so String.Empty is reached only for an
    ''' integer outside 0 to 5 cast to the enum.
    ''' </summary>
    Private Function TelaioSerramentoADaEnumAStringa(ByVal valore As E_TELAIO_SERRAMENTO) As String
        Select Case valore
            Case E_TELAIO_SERRAMENTO.POLIURETANO
                Return "Poliuretano"
            Case E_TELAIO_SERRAMENTO.PVC
                Return "PVC"
            Case E_TELAIO_SERRAMENTO.LEGNO_DURO
                Return "Legno duro"
            Case E_TELAIO_SERRAMENTO.LEGNO_TENERO
                Return "Legno tenero"
            Case E_TELAIO_SERRAMENTO.METALLO
                Return "Metallo"
            Case E_TELAIO_SERRAMENTO.METALLO_CON_TAGLIO_TERMICO
                Return "Metallo con taglio termico"
        End Select
        Return String.Empty
    End Function
#End Region
#Region "Vetro serramento"
    ''' <summary>
    ''' The five glazing labels map to E_VETRO_SERRAMENTO members, and unmatched text gives
    ''' SINGOLO_VETRO. "Doppio vetro basso emissivo" maps to DOPPIO_VETRO_TRATTAMENTO, whose name
    ''' differs from the label.
    ''' </summary>
    Private Function VetroSerramentoDaStringAEnum(ByVal valore As String) As E_VETRO_SERRAMENTO
        Select Case valore
            Case "Vetro singolo"
                Return E_VETRO_SERRAMENTO.SINGOLO_VETRO
            Case "Doppio vetro"
                Return E_VETRO_SERRAMENTO.DOPPIO_VETRO
            Case "Doppio vetro basso emissivo"
                Return E_VETRO_SERRAMENTO.DOPPIO_VETRO_TRATTAMENTO
            Case "Triplo vetro"
                Return E_VETRO_SERRAMENTO.TRIPO_VETRO
            Case "Triplo vetro basso emissivo"
                Return E_VETRO_SERRAMENTO.TRIPLO_VETRO_BASSO_EMISSIVO
        End Select
        Return E_VETRO_SERRAMENTO.SINGOLO_VETRO
    End Function

    ''' <summary>
    ''' Reverses VetroSerramentoDaStringAEnum; any member outside its five cases yields
    ''' String.Empty.
    ''' </summary>
    Private Function VetroSerramentoDaEnumAStringa(ByVal valore As E_VETRO_SERRAMENTO) As String
        Select Case valore
            Case E_VETRO_SERRAMENTO.SINGOLO_VETRO
                Return "Vetro singolo"
            Case E_VETRO_SERRAMENTO.DOPPIO_VETRO
                Return "Doppio vetro"
            Case E_VETRO_SERRAMENTO.DOPPIO_VETRO_TRATTAMENTO
                Return "Doppio vetro basso emissivo"
            Case E_VETRO_SERRAMENTO.TRIPO_VETRO
                Return "Triplo vetro"
            Case E_VETRO_SERRAMENTO.TRIPLO_VETRO_BASSO_EMISSIVO
                Return "Triplo vetro basso emissivo"
        End Select
        Return String.Empty
    End Function
#End Region

#End Region


End Class
