' Holds the wizard's chosen intervention, question and file name in one DatiWizard instance,
' created on first read of clWizardone.DatiWizard and shared from then on.
Namespace Wizard
<Serializable>
Public Class DatiWizard

    Public Property Intervento As TipoIntervento
    Public Property Domanda As Domande
    Public Property FileName As String = String.Empty

End Class

Public Class clWizardone
    Private Shared datiWiz As DatiWizard

    Private Sub New()

    End Sub

    Public Shared ReadOnly Property DatiWizard As DatiWizard
        Get
            If datiWiz Is Nothing Then datiWiz = New DatiWizard
            Return datiWiz
        End Get
    End Property

End Class
End Namespace
