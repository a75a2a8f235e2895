''' <summary>
''' Holds third-page figures as strings, mostly value/limit pairs per letter H, W, V, C and L, each
''' with a tot and an nren variant, such as EPHtot with EPHtotLim. Impianti is created with the
''' page.
''' </summary>
Public Class APE_Pagina3

    Public L90_EnergiaEsportata As String
    Public L90_VettoreEnergetico_EnergiaEsportata As String
    Public VolLordoEd As String
    Public SlordaDisp As String
    Public FattFormaEd As String
    Public EPi_involSenzaUM As String
    Public Legge90_ASolEst_ASupUtile As String
    Public Legge90_Yie As String
    ''' <summary>
    ''' Created together with the page, so its eight lists are ready to fill.
    ''' </summary>
    Public Impianti As New TabellaImpiantiJSON
    Public EPHtot As String
    Public EPHtotLim As String
    Public EPHnren As String
    Public EPHnrenLim As String
    Public EPWtot As String
    Public EPWtotLim As String
    Public EPWnren As String
    Public EPWnrenLim As String
    Public EPVtot As String
    Public EPVtotLim As String
    Public EPVnren As String
    Public EPVnrenLim As String
    Public EPCtot As String
    Public EPCtotLim As String
    Public EPCnren As String
    Public EPCnrenLim As String
    Public EPLtot As String
    Public EPLtotLim As String
    Public EPLnren As String
    Public EPLnrenLim As String
    ''' <summary>
    ''' Has no matching value field here; APE_Pagina1 holds Ep_gl_tot and APE_Pagina2 holds
    ''' Ep_gl_tot_Lim.
    ''' </summary>
    Public Ep_gl_nrenLim As String
End Class
