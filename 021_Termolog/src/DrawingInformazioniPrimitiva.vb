''' <summary>
''' How a drawn primitive is filled, as the structure window (frmInserisciStrutturaIG) keeps it in TipoFill:
''' a System.Drawing.Drawing2D.HatchStyle, or Vuoto (53, past the last hatch style) for a plain solid fill.
''' </summary>
Public Class DrawingInformazioniPrimitiva
    Public Enum E_TIPO_HATCH
        Vuoto = 53
    End Enum
End Class
