Namespace Edificio
    ''' <summary>cmbTipologiaDiffusore's first item (0, "Informazione non nota") by the name the plant wizard sets.</summary>
    Partial Public Class clLocale_Ventilazione_PortataMeccanica
        Public Enum E_TipologiaDiffusore
            nessunoSpecificare = 0
        End Enum
    End Class
End Namespace
