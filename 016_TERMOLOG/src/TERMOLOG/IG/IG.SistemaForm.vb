' Reacts to a change of the current editing mode held in p_Modo. It picks the snap behaviour for
' that mode, turns off the selection rectangle when panning, and then notifies listeners. The work
' is done by one private routine of the partial IG user control, which shares p_Modo, D2DImpianto
' and the Cambiato_Modo event with the control's other parts. The snap selection is attempted
' before the event is raised, so handlers see the snap already set for the new mode.
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Expects p_Modo to hold the new mode before it is called. It takes no arguments and returns
    ''' nothing; its only effects are the snap state, the pan rectangle flag and the event.
    ''' </summary>
    Private Sub Modo_SistemaForm()
        ' Any runtime error in the steps below is skipped and execution goes on with the next
        ' statement, so Cambiato_Modo is still raised even if a snap or drawing call fails.
        On Error Resume Next
        ' Runs for every mode, including modes with no case below, so those modes still get their
        ' snap chosen.
        Call Snap_SelezionaInBaseAlModo()

        ' Every case except E_PAN calls the same snap routine again, so for those modes it runs
        ' twice. A mode that matches no case does nothing further here.
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA, _
            E_MODO.E_INSERT_MURO_VETRATO, _
            E_MODO.E_INSERT_TERMINALE_EMISSIONE_h, _
            E_MODO.E_INSERT_CENTRALE, _
            E_MODO.E_COPIA, _
            E_MODO.E_SPECCHIA, _
            E_MODO.E_RUOTA, _
            E_MODO.E_TAGLIA, _
            E_MODO.E_COLONNINA, _
            E_MODO.E_ILLUMINAZIONE
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_MISURA_L
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_SEZIONE
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_MURO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_TRAMEZZO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_PORTA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_COPERTURA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_COPERTURA_ANGOLO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_SOFFITTO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_PAVIMENTIO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_PONTEH
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_ALLINEA_STRUTTURE_SFONDO, E_MODO.E_ALLINEA_STRUTTURE_SFONDO2
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_OSTACOLO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_OSTACOLO_POLIGONALE, E_MODO.E_INSERT_PILASTRO, E_MODO.E_INSERT_PARAPETTO, E_MODO.E_INSERT_CAMPO_GEOTERMICO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_AGGETTOH
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_AGGETTOV
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_PONTEV
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERISCI_SONDA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_FINESTRA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_FINESTRASUP, E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO, E_MODO.E_INSERT_PANNELLO_TERMICO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_LOCALE, E_MODO.E_INSERT_POLILINEA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_INSERT_ZONANON
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_RICONOSCI_LOCALE_DADXF
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_RICONOSCI_ZNR_DAPUNTO, E_MODO.E_RICONOSCI_ZNR_DAPUNTI
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_RICONOSCI_ZNR_DADXF

                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_SPEZZA_MURO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_POLIGONO_INSERT_PUNTO, E_MODO.E_POLIGONO_ERASE_PUNTO
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_POLIGONO_ERASE_AREA
                Call Snap_SelezionaInBaseAlModo()
            Case E_MODO.E_PAN
                ' While panning, the selection rectangle of the D2DImpianto view is switched off.
                ' This case does not repeat the snap call.
                D2DImpianto.VisualizzaRettangoloDiSelezione = False


        End Select
        ' Raised last, after the snap and display state are updated, and passes the current mode
        ' to subscribers.
        RaiseEvent Cambiato_Modo(p_Modo)
    End Sub
End Class
End Namespace
