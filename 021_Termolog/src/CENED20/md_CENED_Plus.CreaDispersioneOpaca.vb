Namespace CENED20
Partial Module md_CENED_Plus
    ''' <summary>
    ''' Builds the loss entry of an opaque element of a CENED zone or sunspace without writing it, like
    ''' CreaDispersioneCassonetto: the wall type is the precalculated structure idStruttura with
    ''' transmittance U; the area, count, exposure and tilt come from the element (late bound, so both the
    ''' zone and the sunspace element types serve). The caller sets Verso and the solar screen.
    ''' </summary>
    Private Function CreaDispersioneOpaca(progettoCorrente As Archivi.clProgetto,
                                          folderTemp As String,
                                          idStruttura As Integer,
                                          U As Double,
                                          nomeParete As String,
                                          idZona As Integer,
                                          idLocale As Integer,
                                          elemento As Object) As Archivi.Edificio.clDispersione_11300

        On Error Resume Next
        Dim dis As New Archivi.Edificio.clDispersione_11300()

        dis.IDZona = idZona
        dis.IDLocale = idLocale
        dis.Elemento_Disperdente = nomeParete
        dis.IDStruttura = idStruttura

        dis.U = U
        dis.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
        dis.tipo = 2

        dis.Verso = "Esterno"
        ' "H" becomes "-"; "O" becomes "W" for the orientation lookup, as for the other elements.
        dis.Direzione = IIf(elemento.esposizione = "H", "-", elemento.esposizione)
        dis.Direzione = dis.Direzione.Replace("O", "W")
        dis.AreaLorda = Val(elemento.superficie)
        dis.AreaNetta = dis.AreaLorda
        dis.Includi_Apportosolare = (dis.Verso = "Esterno")
        dis.schermo_OpacaPrecalcolata = 0
        If dis.Verso = "Esterno" Then dis.gamma = Archivi.Edificio.clDispersione_11300.From_Orientamento_To_Gamma(dis.Direzione)
        dis.beta = GetBeta(elemento.inclinazione)
        dis.NElementi = Val(elemento.quantita)
        dis.e = 1

        Return dis
    End Function
End Module
End Namespace
