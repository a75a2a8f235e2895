Imports Xunit

' The insulated pilotis base takes its own U; the CILAS file keeps typed text as typed; a
' quantities file written by Salva is read back by Carica.
Public Class PilotisCilasTests

    Private Shared Function FileTemp(nome As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), nome & Guid.NewGuid.ToString("N") & ".xml")
    End Function

    ''' <summary>Insulated pilotis base, zones E-F, 1976-1985, 25 cm: the pilotis row (1,17), as C-D 1986-1991.</summary>
    <Fact> Sub Basamento_su_pilotis_EF_1976_1985_prende_la_riga_dei_pilotis()
        Dim u = Termolog.CTIR15_bis.GetU_Prospetto4(Termolog.CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO,
                                                    Termolog.CTIR15_bis.E_ZONA_CLIMATICA.EF, Termolog.CTIR15_bis.E_ANNI.ANNI_1976_1985, 25)
        Assert.Equal(1.17, u, 3)
    End Sub

    ''' <summary>CILAS data saved and reopened: a condominium name holding "True" comes back as typed, the flag too.</summary>
    <Fact> Sub Cilas_salvato_e_riletto_tiene_il_testo_com_e()
        Dim f = FileTemp("cilas116e_")
        Dim c As New Termolog.Cilas
        c.Condominio = True
        c.Condominio_nome = "Condominio TrueBlue"
        c.salva(f)
        Dim r As New Termolog.Cilas
        r.carica(f)
        Assert.Equal("Condominio TrueBlue", r.Condominio_nome)
        Assert.True(r.Condominio)
    End Sub

    ''' <summary>Quantities saved with Salva and read with Carica: the item and its value are back.</summary>
    <Fact> Sub Quantita_salvate_si_rileggono()
        Dim f = FileTemp("qto116e_")
        Dim q As New Termolog.Computi.clQTOs
        q.Add(New Termolog.Computi.clQTO(2.5, Termolog.Computi.clQTO.E_QTO.Area))
        q.Salva(f)
        Dim r As New Termolog.Computi.clQTOs
        r.Carica(f)
        Assert.Equal(1, r.Count)
        Assert.Equal(2.5, r(0).Quantita)
        Assert.Equal(Termolog.Computi.clQTO.E_QTO.Area, r(0).Tipo)
    End Sub

End Class
