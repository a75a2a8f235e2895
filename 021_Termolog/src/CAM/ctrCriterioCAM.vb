' Wraps the inherited verification row so that it stands for one CAM criterion. Assigning
' CriterioCAM fills the inherited Codice and Titolo from clCAM. The base EseguiCalcolo event is
' re-raised as Calcola, together with that criterion. The constructor sets verified rows to bright
' green.
Option Strict On
Option Explicit On
Option Infer On

Namespace CAM
Public Class ctrCriterioCAM
    Inherits RensaTra.Controlli.ctrVerifica
#Region "VARIABILI PROTETTE"
    Private criterio As clCAM.CRITERI_CAM = clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2
#End Region

#Region "PROPRIETA'"
    ' Proprietà per definire il criterio da mostrare
    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2)> _
    <System.ComponentModel.Description("Imposta il criterio da visualizzare.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property CriterioCAM() As clCAM.CRITERI_CAM
        Get
            Return criterio
        End Get
        Set(value As clCAM.CRITERI_CAM)
            criterio = value
            ' Codice and Titolo are refreshed only here. The field's initial default does not pass
            ' through this setter, so both stay unset until CriterioCAM is assigned.
            Codice = clCAM.Criterio_Codice(criterio)
            Titolo = clCAM.Criterio_Titolo(criterio)
        End Set
    End Property
#End Region

#Region "EVENTI PUBBLICI"
    Public Event Calcola(sender As Object, criterio As clCAM.CRITERI_CAM)
#End Region

#Region "INIT FORM"
    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()


        ' Imposta il colore standard delle righe verificate
        ColoreRiga = Strumenti.CostantiColori.VERDE_BRILLANTE
    End Sub
#End Region
#Region "EVENTI PRIVATI"
    ''' <summary>
    ''' Adds the current criterion to the forwarded event, so one Calcola handler can serve several
    ''' of these controls and still tell which criterion to compute.
    ''' </summary>
    Private Sub ctrCriterioCAM_EseguiCalcolo(sender As Object) Handles MyBase.EseguiCalcolo
        RaiseEvent Calcola(Me, CriterioCAM)
    End Sub
#End Region

End Class
End Namespace
