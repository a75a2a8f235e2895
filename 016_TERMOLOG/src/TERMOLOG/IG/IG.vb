Namespace TERMOLOG.IG

    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

#Region "EVENTI"

#Region "F_Callout"
#End Region

#Region "F_Immagine"
#End Region

#Region "F_Ostacolo"
#End Region

#Region "F_Pilastro"
#End Region

#Region "F_CampoGeotermico"
#End Region

#Region "F_CentraleGenerazione"
#End Region

#Region "F_Colonnina"
#End Region

#Region "F_Illuminazione"
#End Region

#End Region

    End Class

End Namespace
