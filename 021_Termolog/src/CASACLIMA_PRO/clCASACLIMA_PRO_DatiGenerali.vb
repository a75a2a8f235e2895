' Fills the general-data sheet: a title from the project file name, the municipality and address
' block, the DIA fields, then one five-row block per person linked to the project. Every value
' goes into column 3, at a row made of a block's base row from E_RIGA_DATI plus an offset from
' E_RIGA_COMUNE or E_RIGA_PERSONA. CaricaDati loads nothing. Municipality, province and person
' records are read directly while Compila runs.
Option Explicit On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace CASACLIMA_PRO

    Public Class clCASACLIMA_PRO_DatiGenerali
        Inherits clCASACLIMA_PRO_Base

        Public Sub New(GUID_UI As String)
            MyBase.New(GUID_UI)
        End Sub

#Region "Carica dati"
        Protected Overrides Sub CaricaDati()
            'Nulla - Override per impedire il caricamento automatico
        End Sub
#End Region

#Region "Compila"
        Protected Overrides Sub Compila()
            ' With On Error Resume Next, a failure while writing the general data does not stop
            ' the person blocks from being written.
            On Error Resume Next

            Me.CompilaDatiGenerali()
            Me.CompilaPersone()
        End Sub

        Private Sub CompilaDatiGenerali()
            On Error Resume Next

            ' Example: a project file named Casa gives "Casa InteroEdificio" for the whole
            ' building; for a unit, the unit's name follows instead.
            Dim nome As String = IO.Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente)
            If Me.InteroEdificio Then
                nome &= " InteroEdificio"
            Else
                nome &= " " & ClGlobal.edificio.UnitàImmobiliari.Find(Me.GUIDUI).Nome
            End If
            ' The title sits at offset 0 of the municipality block, i.e. row 2.
            Me.SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Comune, nome)

            ' Province (row 3) and municipality (row 4) are written only when a municipality with
            ' a positive ID is set; otherwise those cells are left untouched.
            If ClGlobal.prog.istanzaComune IsNot Nothing AndAlso ClGlobal.prog.istanzaComune.ID > 0 Then
                Me.SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Comune + E_RIGA_COMUNE.Provincia,
                              ArchivioGenerale.DAComune.GetNomeProvincia(Programma.Nome_db(), ClGlobal.prog.istanzaComune.Provincia))
                Me.SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Comune + E_RIGA_COMUNE.Comune, ClGlobal.prog.istanzaComune.Nome)
            End If

            ' Row 5 gets the street followed by the house number, with a separating space only
            ' when the number is not empty.
            Me.SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Comune + E_RIGA_COMUNE.Indirizzo,
                          ClGlobal.prog.Indirizzo & IIf(ClGlobal.prog.NCivico <> "", " " & ClGlobal.prog.NCivico, ""))

            'DIA
            Me.SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Concessione, ClGlobal.prog.DIA)
            ' The DIA date goes one row below the DIA number, at row 19, in the current culture's
            ' short date format.
            Me.SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Concessione + 1, ClGlobal.prog.DataDIA.ToShortDateString)
        End Sub

        Private Enum E_RIGA_DATI
            Comune = 2
            Calcolo = 8
            Proprietario = 13
            Concessione = 18
            Progettista = 21
            DirettoreLavori = 26
            Consulente = 31
            Committente = 36
            Note = 41
        End Enum
        ''' <summary>
        ''' Offsets within the block starting at E_RIGA_DATI.Comune, counted from 0.
        ''' </summary>
        Private Enum E_RIGA_COMUNE
            Denominazione
            Provincia
            Comune
            Indirizzo
            ParticellaFondiaria
            ParticellaEdificiale
        End Enum
        Private Enum E_COL_DATI
            Valore = 3
        End Enum

        Private Sub CompilaPersone()
            On Error Resume Next

            ' The record fetched with ID 0 and the True flag fills the Calcolo block only if it
            ' comes back with a positive ID.
            Dim persona As New clAnagrafica
            persona.RetrieveFromDbSqlce(0, True)
            If persona.ID > 0 Then
                Me.CompilaPersona(E_RIGA_DATI.Calcolo, persona, True)
            End If

            ' The other people come from IDs stored on the project and are written only when the
            ' ID is above 0. Progettista and DirettoreLavori use studio details, while
            ' Proprietario and Committente use home details.
            If ClGlobal.prog.IDProprietario > 0 Then
                persona = New clAnagrafica
                persona.RetrieveFromDbSqlce(ClGlobal.prog.IDProprietario, False)
                Me.CompilaPersona(E_RIGA_DATI.Proprietario, persona, False)
            End If
            If ClGlobal.prog.IDProgettistaIsolamentoTermico > 0 Then
                persona = New clAnagrafica
                persona.RetrieveFromDbSqlce(ClGlobal.prog.IDProgettistaIsolamentoTermico, False)
                Me.CompilaPersona(E_RIGA_DATI.Progettista, persona, True)
            End If
            If ClGlobal.prog.IDDirettoreLavoriIsolamentoEdificio > 0 Then
                persona = New clAnagrafica
                persona.RetrieveFromDbSqlce(ClGlobal.prog.IDDirettoreLavoriIsolamentoEdificio, False)
                Me.CompilaPersona(E_RIGA_DATI.DirettoreLavori, persona, True)
            End If
            If ClGlobal.prog.IDCommittente > 0 Then
                persona = New clAnagrafica
                persona.RetrieveFromDbSqlce(ClGlobal.prog.IDCommittente, False)
                Me.CompilaPersona(E_RIGA_DATI.Committente, persona, False)
            End If
        End Sub
        ''' <summary>
        ''' Writes rows base+0 to base+4. For Progettista at 21, the name goes to row 21 and the
        ''' contacts to row 25. The studio flag picks the studio or home province, town, address and
        ''' phone.
        ''' </summary>
        Private Sub CompilaPersona(nRiga As Integer, persona As clAnagrafica, studio As Boolean)
            On Error Resume Next
            If persona Is Nothing Then Exit Sub

            Me.SettaCella(E_COL_DATI.Valore, nRiga + E_RIGA_PERSONA.Nome, persona.ToString)
            Me.SettaCella(E_COL_DATI.Valore, nRiga + E_RIGA_PERSONA.Provincia,
                          ArchivioGenerale.DAComune.GetNomeProvincia(Programma.Nome_db(), CStr(IIf(studio, persona.prov_studio, persona.prov_abitazione))))
            Me.SettaCella(E_COL_DATI.Valore, nRiga + E_RIGA_PERSONA.Comune, IIf(studio, persona.citta_studio, persona.citta_abitazione))
            ' The home address is built first and replaced by the studio one when studio is True;
            ' the house number is added after a space only if not empty.
            Dim indirizzo As String = CStr(persona.indirizzo_abitazione & IIf(persona.CivicoAbitazione <> "", " " & persona.CivicoAbitazione, ""))
            If studio Then indirizzo = CStr(persona.indirizzo_studio & IIf(persona.CivicoStudio <> "", " " & persona.CivicoStudio, ""))
            Me.SettaCella(E_COL_DATI.Valore, nRiga + E_RIGA_PERSONA.Indirizzo, indirizzo)
            Me.SettaCella(E_COL_DATI.Valore, nRiga + E_RIGA_PERSONA.Contatti, Me.GetContatto(persona, studio))
        End Sub
        Private Enum E_RIGA_PERSONA
            Nome
            Provincia
            Comune
            Indirizzo
            Contatti
        End Enum
        Private Function GetContatto(persona As clAnagrafica, studio As Boolean) As String
            On Error Resume Next

            ' Gives phone/fax/email, where the phone is the landline or, if that is empty, the
            ' mobile. For example, an empty landline, mobile 333, empty fax and email m give
            ' "333//m". The same email field is used for studio and home.
            Dim teletrasmissione As String = "{0}/{1}/{2}" 'Telefono/Fax/Email
            If studio Then
                Dim telefono As String = persona.tel_studio
                If String.IsNullOrEmpty(telefono) Then telefono = persona.cell_studio
                Return String.Format(teletrasmissione, telefono, persona.fax_studio, persona.email)
            Else
                Dim telefono As String = persona.tel_abitazione
                If String.IsNullOrEmpty(telefono) Then telefono = persona.cell_abitazione
                Return String.Format(teletrasmissione, telefono, persona.fax_abitazione, persona.email)
            End If
        End Function
#End Region

    End Class

End Namespace
