' Declares the controls and private state of a user control built on LogicalUserControl, and
' releases its component container when disposed. The WithEvents fields let Handles clauses bind
' events to the buttons, labels and link label. Every field keeps its type's default (Nothing, 0
' or False) until assigned, and the public restituisciTotale event is the way listeners receive
' notifications.
Option Explicit On
Option Infer Off

Imports System.Threading
Imports System.Globalization
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi

Namespace TERMOLOG.Computi
    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class ctrCompilaComputo
        Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl
        ''' <summary>
        ''' Container for designer-created components; Dispose releases it only when it has been
        ''' created.
        ''' </summary>
        Private components As System.ComponentModel.IContainer
        Friend WithEvents btnImportaDaCIC As DevComponents.DotNetBar.ButtonX
        Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
        Friend WithEvents btnApriCIC As DevComponents.DotNetBar.ButtonX
        Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
        Friend WithEvents PanelDescrizione As System.Windows.Forms.Panel
        Friend WithEvents LabelDescrizione As DevComponents.DotNetBar.LabelX
        Friend WithEvents btnMostraCodici As DevComponents.DotNetBar.ButtonX
        Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
        Friend WithEvents lblIntervento As DevComponents.DotNetBar.LabelX
        Friend WithEvents lblScenario As DevComponents.DotNetBar.LabelX
        Friend WithEvents BtnEspandi As DevComponents.DotNetBar.ButtonX
        Friend WithEvents lblCaricamento As System.Windows.Forms.Label
        Dim ctrQTO1 As ctrQTO


        Private listinoSelezionato As Catalogo
        Private pNomeProgetto As String
        Private pNomeProgettoCompleto As String
        Private pNomePreventivo As String
        Private pNomeScenario As String

        Private t As Token
        ''' <summary>
        ''' One As clause covers all three names, so each is a String that starts as Nothing.
        ''' </summary>
        Private licenza, user, password As String
        Private pFolderTemp As String
        Private pGuidComputo As String
        Private pTotale As Double
        Private prodottoDroppato As LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto

        Dim Listini As Cataloghi
        Dim dictQTO As Dictionary(Of String, Computi.clQTO.E_QTO)
        Dim dizListiniCaricatiCerca As Dictionary(Of String, Boolean)
        Dim threadProgress As Thread
        Dim contaErrori As Integer

        Dim pBASEURL As String
        Dim pProgetti As LOGICAL_STR_TeamSystem.CPM.JSON.ProjectsJSON

        Dim plistaRagg As List(Of Dictionary(Of String, String))
        Dim groups As LOGICAL_STR_TeamSystem.CPM.JSON.ProjectGroups

        Dim UnitàDefault, UnitàDefaultDesc As String
        Dim CategoriaDefault, CategoriaDefaultDesc As String

        Dim InterventoDefault, InterventoDefaultDesc As String
        ''' <summary>
        ''' Being constants, both flags are fixed at True when compiled, so any test on them always
        ''' takes the same branch.
        ''' </summary>
        Const abilitaIVA As Boolean = True
        Const abilitaRaggruppatori As Boolean = True
        Public noUI As Boolean
        ''' <summary>
        ''' Raised with RaiseEvent; handlers must match the signature of
        ''' restituisciTotaleEventHandler.
        ''' </summary>
        Public Event restituisciTotale As restituisciTotaleEventHandler

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                ' When disposing is False the call comes from the finalizer, where managed objects
                ' such as the container must not be touched.
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                ' Placed in Finally so the base class still disposes even if releasing the
                ' container throws.
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class
End Namespace
