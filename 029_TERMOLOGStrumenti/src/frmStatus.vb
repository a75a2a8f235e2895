''' <summary>
''' The progress window of the long jobs of every part: RensaTra's frmStatusX, prepared with a number of steps.
''' </summary>
Public Class frmStatus
    Inherits RensaTra.frmStatusX

    ''' <summary>Starts again from 0 with the given number of steps and text.</summary>
    Public Sub Prepara(ByVal passi As Integer, ByVal stato As String)
        Value = 0
        Maximum = passi
        Me.Stato = stato
    End Sub

    Public ReadOnly Property ProgressBar1 As RensaTra.Controlli.LogicalProgress
        Get
            Return GetProgressBar()
        End Get
    End Property

    Public Property AnnullaAbilitato As Boolean
        Get
            Return AnnullaVisibile
        End Get
        Set(value As Boolean)
            AnnullaVisibile = value
        End Set
    End Property

    ' the names the CanneFumarie program (010) gives the status label, the cancel button and Annullato
    Public Shadows ReadOnly Property lblStato As RensaTra.Controlli.LogicalLabel
        Get
            Return GetLabelStato()
        End Get
    End Property
    
    Public ReadOnly Property butAnnulla As System.Windows.Forms.Button
        Get
            Return GetButtonAnnulla()
        End Get
    End Property
    
    Public ReadOnly Property Fermati As Boolean
        Get
            Return Annullato
        End Get
    End Property
End Class
