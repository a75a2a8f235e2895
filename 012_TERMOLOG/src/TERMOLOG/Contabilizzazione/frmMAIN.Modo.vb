Namespace TERMOLOG.Contabilizzazione

    ''' <summary>
    ''' Form principale dell'applicazione
    ''' </summary>
    Partial Public Class frmMAIN
        Inherits DevComponents.DotNetBar.RibbonForm

        ''' <summary>
        ''' Defines the E_MODO
        ''' </summary>
        Public Enum E_MODO
            ''' <summary>
            ''' Defines the E_SHOW_LASTFILES
            ''' </summary>
            E_SHOW_LASTFILES = 0

            ''' <summary>
            ''' Defines the E_PROGETTO_APERTO
            ''' </summary>
            E_PROGETTO_APERTO = 1
        End Enum

    End Class

End Namespace
