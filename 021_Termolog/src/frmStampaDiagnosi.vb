' Partial declaration of a designer-generated form deriving from RensaTra.LogicalForm, holding its
' checkbox and link-label controls plus public and private state (Eyeshot 3D entities, an envelope
' instance, an hourly calculation engine, string dictionaries, GUIDs, selected scenarios, output
' file name and flags).
Imports RensaTra
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Elementi
Imports System.Web.Script.Serialization
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Geometry
Imports System.ComponentModel
Imports System.IO.Compression
Imports devDept.Graphics
Imports ww
Imports TERMOLOG.Archivi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStampaDiagnosi
    Inherits RensaTra.LogicalForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class stay attached to these
    ''' controls even when the fields are reassigned.
    ''' </summary>
    Friend WithEvents chkAllVetriInt As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllSerramentiInt As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllStruttureOpacheInt As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents chkAllPontiTermiciFEMInt As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllPontiTermiciFEM As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Holds Eyeshot entities; with no initializer it stays Nothing until a caller assigns a list.
    ''' </summary>
    Public Property Disegno3D As List(Of Entity)

    Public Property istanzaINVOLUCRO_SDF_TAILORED As clInvolucro

    Private pChiamatoDa As clDiagnosiPerStampa.E_TIPO_STAMPA
    Public MotoreOrario As TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    ''' <summary>
    ''' These dictionaries have no initializer, so each is Nothing until assigned from outside or
    ''' elsewhere in the class.
    ''' </summary>
    Public dictLocalizzazione As Dictionary(Of String, String)
    Public dictRilievoFotoInv As Dictionary(Of String, String)
    Public dictRilievoFotoImp As Dictionary(Of String, String)
    Public dictDatiForm As Dictionary(Of String, String)
    Private pGUID As String
    Private pGUIDscenari As String
    Private scenari As Scenari
    Public listaGUIDScenariSelezionati As List(Of String)

    Public nomeFileFinale As String
    ''' <summary>
    ''' These Boolean fields start as False until code sets them.
    ''' </summary>
    Private normalizza As Boolean
    Private nomeImmagineDiagnosi As String
    Private chiestoAggiuntaScatti3d As Boolean

End Class
