' Binds the state of a Finestra object to the parameters of a SQL Server Compact command so that a
' caller can write one record from it. saveDataOnRecord appends parameters named @_c1 through
' @_c173 in ascending order. It reads the object's own fields and those of its paired
' primo/secondo geometry, frame, glass and solar-coefficient members. It never sets the command
' text or executes the command. Most text values pass through
' ControlliStringhe.controlloStringaDaRegistrare before binding, and the only object state it
' changes is DataModifica, when modificaData is True.
Imports TERMOLOG.Archivi.Database

Namespace Elementi

Partial Public Class Finestra
    Inherits Base

#Region " SALVATAGGIO SU DB "

    Private Sub saveDataOnRecord(ByRef cmd As SqlServerCe.SqlCeCommand, ByVal modificaData As Boolean)
        ' With Resume Next active, any statement that raises an error is skipped and the next line
        ' runs. For instance, a statement that reads a member of a primo or secondo object that is
        ' Nothing fails this way. No exception from these statements reaches the caller, so the
        ' caller gets no signal that a statement failed.
        On Error Resume Next

        ' Text values are passed through controlloStringaDaRegistrare with False as the second
        ' argument before binding. The same call is used for every NVarChar parameter except
        ' @_c104 and @_c157, which receive GUID and GUID_Nidiata directly.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Nome, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c2", SqlDbType.Bit)).Value = Me.Doppio
        ' From here most quantities are bound in pairs: the primo member's value takes the lower
        ' number and the secondo member's value takes the next one. For example, primoGeometria.Ag
        ' becomes @_c3 and secondoGeometria.Ag becomes @_c4. Each parameter is typed explicitly,
        ' while Value is assigned from the field as an Object. The caller's SQL must map each name
        ' to the right column.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = Me.primoGeometria.Ag
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Me.secondoGeometria.Ag

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = Me.primoGeometria.Af
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.secondoGeometria.Af

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = Me.primoGeometria.lg
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = Me.secondoGeometria.lg
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Me.primoTelaio.Uf
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = Me.secondoTelaio.Uf
        ' UW1 and UW2 come straight from the object rather than from a paired sub-object, although
        ' their numbers sit among the primo/secondo pairs.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = Me.UW1
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = Me.UW2

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = Me.primoVetro.Ug
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Me.secondoVetro.Ug

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c15", SqlDbType.Decimal)).Value = Me.primoVetro.psiG
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Me.secondoVetro.psiG

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = Me.primoGeometria.Altezza
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Me.secondoGeometria.Altezza

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Me.primoGeometria.Larghezza
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c20", SqlDbType.Decimal)).Value = Me.secondoGeometria.Larghezza

        ' NDivOrizz and NDivVert go out as Int, while Altezza, Larghezza and the Spess values go
        ' out as Decimal. Changing the SqlDbType of any line has to agree with the type of the
        ' column it is written to.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c21", SqlDbType.Int)).Value = Me.primoGeometria.NDivOrizz
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c22", SqlDbType.Int)).Value = Me.secondoGeometria.NDivOrizz
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c23", SqlDbType.Int)).Value = Me.primoGeometria.NDivVert
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c24", SqlDbType.Int)).Value = Me.secondoGeometria.NDivVert

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c25", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessSup
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c26", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessSup

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessInf
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessInf

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessLatSinistro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessLatSinistro

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessLatDestro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessLatDestro

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessDivOrizz
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c34", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessDivOrizz

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c35", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessDivVert
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c36", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessDivVert

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c37", SqlDbType.Decimal)).Value = Me.U
        ' TipoTapparella is passed through CInt so that the Int parameter receives a plain integer
        ' rather than the field's own type. ClassePermeabilita at @_c120 and CategoriaMiTE at
        ' @_c169 are handled the same way. For example, if the field holds an enum member declared
        ' with value 2, the stored value is 2.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c38", SqlDbType.Int)).Value = CInt(Me.TipoTapparella)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c39", SqlDbType.Int)).Value = Me.Permeabilita


        ' The solar-coefficient data is split across the two objects. primoCoeffTrasmSolare
        ' supplies @_c40 and @_c45, while secondoCoeffTrasmSolare supplies @_c71 and @_c72 much
        ' further down, so these pairs are not adjacent like the geometry ones.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c40", SqlDbType.Int)).Value = Me.primoCoeffTrasmSolare.indexTipoVetro


        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = Me.DR
        ' Each glass object's NomeOpaca_Vetro is passed through the same string helper: the first
        ' goes to @_c42 and the second to @_c43.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c42", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.primoVetro.NomeOpaca_Vetro, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c43", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.secondoVetro.NomeOpaca_Vetro, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = Me.Epsilon

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c45", SqlDbType.Decimal)).Value = Me.primoCoeffTrasmSolare.g_gl_n
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c46", SqlDbType.Bit)).Value = Me.Preferito
        ' The glass and frame indexes are bound in blocks rather than in alternating pairs. First
        ' come three values from primoVetro (@_c47 to @_c49), then the same three from
        ' secondoVetro (@_c50 to @_c52). Then come material, type and Spessore from primoTelaio,
        ' followed by the same three from secondoTelaio.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c47", SqlDbType.Int)).Value = Me.primoVetro.indexMaterialeTelaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c48", SqlDbType.Int)).Value = Me.primoVetro.indexDistanziatore
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c49", SqlDbType.Int)).Value = Me.primoVetro.indexProprieta
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c50", SqlDbType.Int)).Value = Me.secondoVetro.indexMaterialeTelaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c51", SqlDbType.Int)).Value = Me.secondoVetro.indexDistanziatore
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c52", SqlDbType.Int)).Value = Me.secondoVetro.indexProprieta
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c53", SqlDbType.Int)).Value = Me.primoTelaio.indexMateriale
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c54", SqlDbType.Int)).Value = Me.primoTelaio.indexTipo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c55", SqlDbType.Decimal)).Value = Me.primoTelaio.Spessore
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c56", SqlDbType.Int)).Value = Me.secondoTelaio.indexMateriale
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c57", SqlDbType.Int)).Value = Me.secondoTelaio.indexTipo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = Me.secondoTelaio.Spessore
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = Me.Fshut
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = Me.U
        ' IndicatiDallUtenteValoriFinali here and IndicatiDallUtenteVetroTelaio at @_c78 are
        ' separate Bit parameters, and each is read directly from its own field.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c61", SqlDbType.Bit)).Value = Me.IndicatiDallUtenteValoriFinali
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c62", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.immagine, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c63", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
        ' DataModifica is set to the current time when modificaData is true. Otherwise it is
        ' written with whatever value the object holds.
        If modificaData Then Me.DataModifica = Now
        ' The assignment above writes to Me.DataModifica rather than to a local, so the object
        ' keeps the timestamp it was bound with. As a result, a later read of DataModifica equals
        ' the value placed in @_c64 without any reload.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c64", SqlDbType.DateTime)).Value = Me.DataModifica
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c65", SqlDbType.Int)).Value = Me.Anno_Struttura
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c66", SqlDbType.Int)).Value = Me.IndiceZona_Struttura
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c67", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.DisperdeVerso, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c68", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Limiti_Archivio, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c69", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Comune_Archivio, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c70", SqlDbType.Bit)).Value = Me.siTrasm
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c71", SqlDbType.Int)).Value = Me.secondoCoeffTrasmSolare.indexTipoVetro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c72", SqlDbType.Decimal)).Value = Me.secondoCoeffTrasmSolare.g_gl_n
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = Me.Uw
        ' cmbSpessoreIntercapedine, cmbEmissivitaRs and cmbTipoSchermaturaSolare (@_c97) are bound
        ' as Int. Whatever these fields hold must therefore convert to an integer when the
        ' provider uses the parameter.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c74", SqlDbType.Int)).Value = Me.cmbSpessoreIntercapedine
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c75", SqlDbType.Int)).Value = Me.cmbEmissivitaRs
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c76", SqlDbType.Bit)).Value = Me.RadioNonTrattate
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c77", SqlDbType.Decimal)).Value = Me.Rs
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c78", SqlDbType.Bit)).Value = Me.IndicatiDallUtenteVetroTelaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c79", SqlDbType.Bit)).Value = Me.siTrasmVetro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c80", SqlDbType.Decimal)).Value = Me.Computo_RoTelaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c81", SqlDbType.Int)).Value = Me.ColoreFill
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c82", SqlDbType.Bit)).Value = Me.Riciclata
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c83", SqlDbType.Bit)).Value = Me.TelaioRinnovabile
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c84", SqlDbType.Decimal)).Value = Me.primoGeometria.profondita_telaio
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c85", SqlDbType.Decimal)).Value = Me.secondoGeometria.profondita_telaio

        ' Each geometry's Tipo, SopraLuce, Altezza2 and Larghezza2 are bound as a block of four.
        ' The block for primoGeometria comes first (@_c86 to @_c89), followed by the block for
        ' secondoGeometria (@_c90 to @_c93).
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c86", SqlDbType.Int)).Value = Me.primoGeometria.Tipo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c87", SqlDbType.Bit)).Value = Me.primoGeometria.SopraLuce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c88", SqlDbType.Decimal)).Value = Me.primoGeometria.Altezza2
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c89", SqlDbType.Decimal)).Value = Me.primoGeometria.Larghezza2

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c90", SqlDbType.Int)).Value = Me.secondoGeometria.Tipo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c91", SqlDbType.Bit)).Value = Me.secondoGeometria.SopraLuce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c92", SqlDbType.Decimal)).Value = Me.secondoGeometria.Altezza2
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c93", SqlDbType.Decimal)).Value = Me.secondoGeometria.Larghezza2


        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c94", SqlDbType.Int)).Value = Me.primoGeometria.numLati
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c95", SqlDbType.Int)).Value = Me.secondoGeometria.numLati

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c96", SqlDbType.Bit)).Value = Me.boolNessunaSchermaturaMobile
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c97", SqlDbType.Int)).Value = Me.cmbTipoSchermaturaSolare
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c98", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.testoSchermatureMobili, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c99", SqlDbType.Decimal)).Value = Me.ggl_sh_su_ggl
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c100", SqlDbType.Decimal)).Value = Me.ggl_sh_b
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c101", SqlDbType.Decimal)).Value = Me.ggl_sh_d

        ' Entries 0 to 23 of pboolTapparellaAlzata are flattened into one semicolon-terminated
        ' string for a single NVarChar column. CType gives each entry's string form, which for
        ' Boolean entries is True or False. If entries 0 and 1 are True and the rest False, the
        ' result is "True;True;False;...;", with 24 items and a trailing semicolon. Splitting that
        ' string on ";" yields 25 pieces, the last one empty.
        Dim striga As String = ""
        For y As Integer = 0 To 23
            ' If the array has fewer than 24 elements, the out-of-range read raises an error that
            ' Resume Next skips. The loop then carries on, and the string simply holds fewer
            ' entries.
            striga = striga & CType(Me.pboolTapparellaAlzata(y), String) & ";"
        Next
        ' The joined string passes through the same controlloStringaDaRegistrare call as the other
        ' text before binding.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c102", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(striga, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c103", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c104", SqlDbType.NVarChar)).Value = Me.GUID
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c105", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Codice, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c106", SqlDbType.Bit)).Value = Me.Protetto
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c107", SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c108", SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c109", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c110", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c111", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c112", SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c113", SqlDbType.Bit)).Value = Me.StrutturaOggettoIntervento
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c114", SqlDbType.Decimal)).Value = Me.UPrima
        ' UNI_10077 is a per-frame flag: primoTelaio's value goes to @_c115 and secondoTelaio's to
        ' @_c116.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c115", SqlDbType.Bit)).Value = Me.primoTelaio.UNI_10077
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c116", SqlDbType.Bit)).Value = Me.secondoTelaio.UNI_10077
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c117", SqlDbType.Decimal)).Value = Me.Uso_OreGiornoApertura
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c118", SqlDbType.Decimal)).Value = Me.Uso_PercentualeAreaCalcolo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c119", SqlDbType.Decimal)).Value = Me.Uso_AltezzaAreaApribile
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c120", SqlDbType.Int)).Value = CInt(Me.ClassePermeabilita)

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c121", SqlDbType.Decimal)).Value = Me.hre
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c122", SqlDbType.Decimal)).Value = Me.hce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c123", SqlDbType.Decimal)).Value = Me.hri
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c124", SqlDbType.Decimal)).Value = Me.hci

        ' The sopraluce/sottoluce block is bound in full for primoGeometria (@_c125 to @_c140),
        ' then repeated in the same order for secondoGeometria (@_c141 to @_c156). A field added
        ' to one block needs a matching field in the other. Inserting a parameter mid-list shifts
        ' every later @_c number, and the caller's SQL would then have to be renumbered too.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c125", SqlDbType.Decimal)).Value = Me.primoGeometria.AltezzaSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c126", SqlDbType.Decimal)).Value = Me.primoGeometria.AltezzaSottoluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c127", SqlDbType.Bit)).Value = Me.primoGeometria.Sottoluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c128", SqlDbType.Int)).Value = Me.primoGeometria.formaSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c129", SqlDbType.Bit)).Value = Me.primoGeometria.SopraluceOpaco
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c130", SqlDbType.Bit)).Value = Me.primoGeometria.SottoluceOpaco
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c131", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessoreSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c132", SqlDbType.Decimal)).Value = Me.primoGeometria.SpessoreSottoluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c133", SqlDbType.Decimal)).Value = Me.primoGeometria.LambdaSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c134", SqlDbType.Decimal)).Value = Me.primoGeometria.LambdaSottoluce

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c135", SqlDbType.Decimal)).Value = Me.primoGeometria.Afu
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c136", SqlDbType.Decimal)).Value = Me.primoGeometria.Agu
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c137", SqlDbType.Decimal)).Value = Me.primoGeometria.lgu
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c138", SqlDbType.Decimal)).Value = Me.primoGeometria.Afd
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c139", SqlDbType.Decimal)).Value = Me.primoGeometria.Agd
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c140", SqlDbType.Decimal)).Value = Me.primoGeometria.lgd

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c141", SqlDbType.Decimal)).Value = Me.secondoGeometria.AltezzaSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c142", SqlDbType.Decimal)).Value = Me.secondoGeometria.AltezzaSottoluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c143", SqlDbType.Bit)).Value = Me.secondoGeometria.Sottoluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c144", SqlDbType.Int)).Value = Me.secondoGeometria.formaSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c145", SqlDbType.Bit)).Value = Me.secondoGeometria.SopraluceOpaco
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c146", SqlDbType.Bit)).Value = Me.secondoGeometria.SottoluceOpaco
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c147", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessoreSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c148", SqlDbType.Decimal)).Value = Me.secondoGeometria.SpessoreSottoluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c149", SqlDbType.Decimal)).Value = Me.secondoGeometria.LambdaSopraluce
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c150", SqlDbType.Decimal)).Value = Me.secondoGeometria.LambdaSottoluce

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c151", SqlDbType.Decimal)).Value = Me.secondoGeometria.Afu
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c152", SqlDbType.Decimal)).Value = Me.secondoGeometria.Agu
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c153", SqlDbType.Decimal)).Value = Me.secondoGeometria.lgu
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c154", SqlDbType.Decimal)).Value = Me.secondoGeometria.Afd
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c155", SqlDbType.Decimal)).Value = Me.secondoGeometria.Agd
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c156", SqlDbType.Decimal)).Value = Me.secondoGeometria.lgd

        ' GUID_Nidiata is bound as the raw field value, the same way GUID is bound at @_c104.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c157", SqlDbType.NVarChar)).Value = Me.GUID_Nidiata

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c158", SqlDbType.Decimal)).Value = Me.TrasmTau
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c159", SqlDbType.Decimal)).Value = Me.Riciclo
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c160", SqlDbType.Decimal)).Value = Me.Riciclabile

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c161", SqlDbType.Bit)).Value = Me.siDisCAM
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c162", SqlDbType.Int)).Value = Me.indiceRivestimentoVetro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c163", SqlDbType.Int)).Value = Me.P_Vetro
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c164", SqlDbType.Bit)).Value = Me.AutoGenerata
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c165", SqlDbType.Bit)).Value = Me.Sync

        ' Panes_H and Panes_V are stored as NVarChar text after passing through the string helper,
        ' the same way the other text fields are.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c166", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Panes_H, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c167", SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Me.Panes_V, False)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c168", SqlDbType.Bit)).Value = Me.Complessa

        ' The final group binds CategoriaMiTE through CInt and then the cost and IVA values as
        ' Decimal. @_c173 is the last name added, so the caller's statement is matched against the
        ' names @_c1 to @_c173.
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c169", SqlDbType.Int)).Value = CInt(Me.CategoriaMiTE)
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c170", SqlDbType.Decimal)).Value = Me.CostoMiTE
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c171", SqlDbType.Decimal)).Value = Me.CostoNonMiTE

        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c172", SqlDbType.Decimal)).Value = Me.IVA
        cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c173", SqlDbType.Decimal)).Value = Me.CostoSchermaturaMiTE

    End Sub

#End Region

End Class

End Namespace
