Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Oggetto

Imports TERMOLOG.Archivi.LibLocali.CosteDiCalcolo
Imports TERMOLOG.Archivi.LibWall
Imports TERMOLOG.Archivi.LibFloor
Imports TERMOLOG.Archivi.LibRoof
Imports TERMOLOG.Archivi.LibOpaque
Imports TERMOLOG.Archivi.LibFrame
Imports TERMOLOG.Archivi.Libtubazioni
Imports TERMOLOG.Archivi.Libtubazioni.CTubo
Imports TERMOLOG.Archivi.Libtubazioni.CTubo.CCollettore
Imports TERMOLOG.Archivi.Libtubazioni.CTubo.CRadiatore

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

#Region "Crea Elmento"

#End Region


End Class
End Namespace
