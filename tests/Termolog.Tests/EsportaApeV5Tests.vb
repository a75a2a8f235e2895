Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports TERMOLOG.Archivi
Imports Xunit

' The extended APE V5 export's identifiers, cadastral sub-units and pre-export checks.
Public Class EsportaApeV5Tests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Esegui(o As Object, nome As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(nome, Tutti).Invoke(o, args)
    End Function

    ''' <summary>A braced id of exactly 38 characters and a description of exactly 100 are written whole; a longer
    ''' description is cut to 100 characters, not 99.</summary>
    <Fact> Sub Id_e_descrizione_al_limite_restano_interi()
        Dim esporta = FormatterServices.GetUninitializedObject(GetType(Termolog.EstesoV5))
        Dim id = "{" & Guid.NewGuid().ToString().ToUpper() & "}"
        Assert.Equal(id, Esegui(esporta, "GetCampoID", id))
        Dim cento = New String("a"c, 100)
        Assert.Equal(cento, Esegui(esporta, "GetDescrizione100", cento))
        Assert.Equal(cento, Esegui(esporta, "GetDescrizione100", cento & "b"))
    End Sub

    ''' <summary>Sub-units "1;3,5;7,10;11,9": the ranges after the first and the loose number give exactly
    ''' 5, 6, 7, 10, 11, 9 in altriSubalterni, with no empty entry after them.</summary>
    <Fact> Sub Subalterni_oltre_il_primo_intervallo_senza_voci_vuote()
        Dim esporta = FormatterServices.GetUninitializedObject(GetType(Termolog.EstesoV5))
        Dim metodo = GetType(Termolog.EstesoV5).GetMethod("SetSubalterni", Tutti)
        Dim args = {Activator.CreateInstance(metodo.GetParameters()(0).ParameterType.GetElementType()), "1;3,5;7,10;11,9"}
        metodo.Invoke(esporta, args)
        Dim altri = CType(args(0).GetType().GetProperty("altriSubalterni").GetValue(args(0)), String())
        Assert.Equal({"5", "6", "7", "10", "11", "9"}, altri)
    End Sub

    ''' <summary>The whole-building check with no unit and a lift linked to another unit: the missing transport
    ''' link is reported, not counted as linked.</summary>
    <Fact> Sub Controllo_edificio_senza_trasporto_associato_lo_segnala()
        Dim d = Path.Combine(Path.GetTempPath(), "g116_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Dim p As New clProgetto(d, True) With {.EdificioNonDotatoDiImpianto_TRA_2013 = False}
        Dim edi As New Edificio.Edificio(True)
        edi.Trasporto_Ascensori.Add(New Ascensore With {.GUID_UI = Guid.NewGuid().ToString(), .potenza = 5, .Cd_input = 2})
        Dim prima = ClGlobal.edificio
        ClGlobal.edificio = edi
        Try
            Dim errori = New Termolog.EstesoV5(edi, edi.GUID, d, p).EsportaCertificatoXML_Controllo(p, Nothing, 50)
            Assert.Contains("nessun sistema di trasporto associato", errori)
        Finally
            ClGlobal.edificio = prima
        End Try
    End Sub

    ''' <summary>A room's floor on the ground made of a precalculated structure of the report: the ground boundary lists it as
    ''' an opaque surface with the structure's name and U, the dispersion's area and the precalculated source 0.</summary>
    <Fact> Sub Pavimento_precalcolato_verso_terreno_esportato()
        Dim d = Path.Combine(Path.GetTempPath(), "g126_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Archivi", "relazione.sdf"), Path.Combine(d, "relazione.rel"))
        TERMOLOG.Archivi.AggiornaDB.AggiornaRelazioneSDF(Path.Combine(d, "relazione.rel"))
        Dim prec As New TERMOLOG.Archivi.Elementi.Precalcolata With {.Nome = "Solaio a terra", .Tipo = TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO, .U = 0.8}
        Assert.True(prec.writeOnDB(TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(d)))
        Dim disp As New TERMOLOG.Archivi.Edificio.clDispersione_11300 With {.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, .IDStruttura = prec.Id, .U = 0.8, .AreaNetta = 20, .beta = 180}
        Dim esporta = FormatterServices.GetUninitializedObject(GetType(Termolog.EstesoV5))
        GetType(Termolog.EstesoV5).GetField("foldertemp", Tutti).SetValue(esporta, d)
        Dim metodo = GetType(Termolog.EstesoV5).GetMethod("DispersioniTerreno", Tutti)
        Dim args = {disp, Nothing, Nothing, disp.OutINV, 0, 0, Activator.CreateInstance(metodo.GetParameters()(6).ParameterType.GetElementType())}
        metodo.Invoke(esporta, args)
        Dim superfici = CType(args(6).GetType().GetProperty("superficieOpaca").GetValue(args(6)), Array)
        Assert.Equal(1, CInt(args(5)))
        Dim s = superfici.GetValue(0)
        Assert.Equal("Solaio a terra", CStr(s.GetType().GetProperty("descrizione").GetValue(s)))
        Assert.Equal(1, CInt(s.GetType().GetProperty("tipo").GetValue(s)))
        Assert.Equal(0.8, CDbl(s.GetType().GetProperty("trasmittanza").GetValue(s)), 3)
        Assert.Equal(20.0, CDbl(s.GetType().GetProperty("superficieDisperdente").GetValue(s)), 3)
        Assert.Equal(0, CInt(s.GetType().GetProperty("fonteTrasmittanza").GetValue(s)))
    End Sub

End Class
