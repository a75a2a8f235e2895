Imports System.IO
Imports TERMOLOG.Archivi
Imports Xunit

' Issue 86 (G): cooling tables of UNI/TS 11300 read along the right axes and corners, and saved lighting details reload whole.
Public Class Issue86GTests

    ''' <summary>Prospetto C.4: air 40 °C, water 4.5 °C lies between the 40 °C corners 0.505 and 0.542.</summary>
    <Fact> Sub ProspettoC4_aria_40_acqua_4_e_mezzo_tra_gli_angoli_della_tabella()
        Assert.Equal(0.52, Termolog.clFunzioni_11300.RAFFRESCAMENTO_ProspettoC4_eta1(40, 4.5), 2)
    End Sub

End Class
