' Normalizes values read from the Excel import before they are assigned to project elements.
' validaVerso and normalizzaVerso each map a free-text boundary description to a fixed label, each
' with its own set of labels. normalizzaU turns a thermal-transmittance string into a Single.
' settaVetroTalaio fills a window's first frame and glass settings from two dictionaries keyed by
' the window name. The helpers share no state apart from those dictionaries, and they can be
' called in any order.
#Region "Imports"

Imports Termolog.Archivi.GestioneProgetto
Imports DevComponents.DotNetBar
Imports Termolog.Archivi.Elementi
Imports System.Drawing
Imports System.Collections.Generic
Imports DevComponents.AdvTree
Imports Termolog.Archivi.Database
Imports TERMOLOG.IFC_Export2.IfcGeometry
Imports Microsoft.VisualBasic.ApplicationServices
Imports Termolog.Archivi.Enumerazioni
Imports TERMOLOG.importatoreXMLV5.XML_Import

#End Region




Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm


#Region "IMPORTATORE EXCEL"



#Region "Dizionari"


#End Region


    ''' <param name="verso">
    ''' Esterno
    ''' Locale interno alla zona 
    '''Locale non dichiarato
    '''  Vano scale
    ''' Cantina
    ''' Garage
    '''Edificio confinante
    '''Cantina non riscaldata
    ''' Vano non dichiarato
    '''Scala non riscaldata
    ''' </param>
    Private Function validaVerso(verso As String) As String

        ' The cases are tested top to bottom and the first true one wins, so order matters.
        ' "Edificio confinante" is caught by the edificio/confinante test before the vano/scala
        ' test is reached.
        Select Case True

            Case verso.ToLower.Equals("esterno")

                Return "Esterno"

            Case verso.ToLower.Equals("serra solare")

                Return "Serra solare"

            ' This is a substring match. "Edificio confinante riscaldato" and "Confinante" both
            ' become "Edificio confinante".
            Case verso.ToLower.Contains("edificio") Or verso.ToLower.Contains("confinante")

                Return "Edificio confinante"
            Case verso.ToLower.Equals("cantina")
                Return "Cantina"
            Case verso.ToLower.Equals("garage")
                Return "Garage"

            ' "Vano non dichiarato" and "Scala non riscaldata" both contain a key word, so both
            ' become "Vano scale". "Cantina non riscaldata" matches no case.
            Case verso.ToLower.Contains("vano") Or verso.ToLower.Contains("scala") Or verso.ToLower.Contains("scale")

                Return "Vano scale"

            Case verso.ToLower.Equals("sottotetto")

                Return "Sottotetto"

            Case verso.ToLower.Equals("terreno")
                Return "Terreno"

            ' Unmatched text comes back with its original casing. For example, "Cantina non
            ' riscaldata" is returned unchanged. A Nothing input fails earlier, at the first
            ' ToLower call.
            Case Else


                Return verso
        End Select


    End Function


    Private Function normalizzaU(u As String) As Single

        ' Nothing gives 0, and so does any string that converts to zero. Other strings are
        ' converted with CDbl and CSng under the current culture's number format.
        If Not IsNothing(u) AndAlso Not CDbl(u) = 0 Then
            Return CSng(u)
        Else
            Return 0
        End If

    End Function

    Private Function normalizzaVerso(verso As String) As String

        ' Only exact matches are recognized, ignoring case. This differs from validaVerso, which
        ' uses substrings and passes unknown text through.
        Select Case verso.ToLower
            Case "esterno"

                Return "Esterno"
            Case "terreno"

                Return "Terreno"
            Case "locale interno alla zona"

                Return "Locale interno alla zona"
            Case "da zona non riscaldata verso esterno"
                Return "Da zona non riscaldata verso esterno"
            ' The returned label adds "riscaldato", so "edificio confinante" comes back as
            ' "Edificio confinante riscaldato".
            Case "edificio confinante"
                Return "Edificio confinante riscaldato"

            ' Every other value collapses to this single label, including "Cantina", "Garage" and
            ' "Vano scale".
            Case Else


                Return "Zona non riscaldata"

        End Select


    End Function


    Private Sub settaVetroTalaio(ByRef finestra As Finestra)

        ' When a statement fails, execution moves on to the next one. For example, if primoTelaio
        ' is Nothing, its assignments are skipped without any error being raised.
        On Error Resume Next

        If finestra Is Nothing Then Exit Sub

        ' This flag is set for every window that is not Nothing, whether or not its name has a
        ' dictionary entry.
        finestra.primoTelaio.UNI_10077 = True

        ' A window whose name is missing from dizFinestreTelaio keeps its current material, type
        ' and glass frame index.
        If dizFinestreTelaio.ContainsKey(finestra.Nome) Then
            Select Case dizFinestreTelaio(finestra.Nome)
                Case E_TELAIO_SERRAMENTO.POLIURETANO
                    finestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.POLIURETANO
                    finestra.primoVetro.indexMaterialeTelaio = 0
                Case E_TELAIO_SERRAMENTO.PVC
                    finestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                    finestra.primoVetro.indexMaterialeTelaio = 0
                ' The two wood cases share the same material and differ only in indexTipo, which
                ' is 0 for LEGNO_DURO and 1 for LEGNO_TENERO.
                Case E_TELAIO_SERRAMENTO.LEGNO_DURO
                    finestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.LEGNO
                    finestra.primoTelaio.indexTipo = 0
                    finestra.primoVetro.indexMaterialeTelaio = 0
                Case E_TELAIO_SERRAMENTO.LEGNO_TENERO
                    finestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.LEGNO
                    finestra.primoTelaio.indexTipo = 1
                    finestra.primoVetro.indexMaterialeTelaio = 0
                Case E_TELAIO_SERRAMENTO.METALLO
                    finestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                    finestra.primoTelaio.indexTipo = 1
                    finestra.primoVetro.indexMaterialeTelaio = 2

                ' The two metal cases also differ in indexTipo and in the glass frame index: plain
                ' metal uses 1 and 2, thermal-break metal uses 0 and 1.
                Case E_TELAIO_SERRAMENTO.METALLO_CON_TAGLIO_TERMICO
                    finestra.primoTelaio.indexMateriale = Finestra.E_TIPO_MATERIALE_TELAIO.METALLO
                    finestra.primoTelaio.indexTipo = 0
                    finestra.primoVetro.indexMaterialeTelaio = 1
            End Select

        End If


        ' The glass lookup is independent of the frame lookup. Each glass case sets three values
        ' together: indexProprieta, the glass display name and the solar transmission glass type.
        If dizFinestreVetro.ContainsKey(finestra.Nome) Then
            Select Case dizFinestreVetro(finestra.Nome)
                Case E_VETRO_SERRAMENTO.SINGOLO_VETRO
                    finestra.primoVetro.indexProprieta = 2
                    finestra.primoVetro.NomeOpaca_Vetro = "vetro singolo"
                    finestra.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                Case E_VETRO_SERRAMENTO.DOPPIO_VETRO
                    finestra.primoVetro.indexProprieta = 0
                    finestra.primoVetro.NomeOpaca_Vetro = "vetro doppio (4-12-4) argon"
                    finestra.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                Case E_VETRO_SERRAMENTO.DOPPIO_VETRO_TRATTAMENTO
                    finestra.primoVetro.indexProprieta = 1
                    finestra.primoVetro.NomeOpaca_Vetro = "vetro doppio (4-12-4) argon BE"
                    finestra.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                Case E_VETRO_SERRAMENTO.TRIPO_VETRO
                    finestra.primoVetro.indexProprieta = 0
                    finestra.primoVetro.NomeOpaca_Vetro = "vetro triplo (4-12-4-12-4) argon"
                    finestra.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                Case E_VETRO_SERRAMENTO.TRIPLO_VETRO_BASSO_EMISSIVO
                    finestra.primoVetro.indexProprieta = 1
                    finestra.primoVetro.NomeOpaca_Vetro = "vetro triplo (4-12-4-12-4) argon BE"
                    finestra.primoCoeffTrasmSolare.indexTipoVetro = Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
            End Select
        End If


    End Sub


#End Region


End Class
