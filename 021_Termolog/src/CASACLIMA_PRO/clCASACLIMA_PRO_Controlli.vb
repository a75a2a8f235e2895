' Checks that the building's graphic dispersions carry unique codes. ControllaCodici empties the
' base class's shared caches, opens the connection and loads every graphic dispersion. Skipping
' the kinds that are not checked, it returns False at the first repeated code and True otherwise.
' Its CaricaDati and Compila are empty, so calling Esporta on this class writes nothing.
Option Strict On
Option Explicit On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Namespace CASACLIMA_PRO

    Public Class clCASACLIMA_PRO_Controlli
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
            'Nulla - Override per impedire la compilazione automatica
        End Sub
#End Region

        Public Function ControllaCodici() As Boolean
            On Error Resume Next
            ' Clearing first makes the Opaca lookups below read current structure data instead of
            ' objects cached by an earlier export.
            clCASACLIMA_PRO_Base.Clear()
            Me.ApriConnessione()

            Dim dwList As New clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
            dwList.RetrieveFromDB_TutteLeDispersioniGrafiche(Me.cnn)
            If dwList.Count > 0 Then
                Dim _opaca As Archivi.Elementi.Opaca
                Dim codici As New List(Of String)
                For Each _wd As Archivi.Edificio.clDispersione_11300 In dwList
                    ' Not checked: adjacencies, PONTE structures, opaque structures whose Verso is
                    ' AltriAmbienti, and opaque structures of type VETRO or _CasaClimaPRO_Ignora;
                    ' every other structure type is checked.
                    If _wd.tipo = Archivi.Edificio.clDispersione_11300.E_TIPO_DISPERSIONE.Adiacenza Then Continue For
                    If _wd.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then Continue For
                    If _wd.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                        If ClGlobal.VERSO_DaStringaAEnum(_wd.Verso) = ClGlobal.E_VERSO.AltriAmbienti Then Continue For

                        ' The connection is already open here, so the lookup reuses it rather than
                        ' opening and closing its own.
                        _opaca = Me.Opaca(_wd.IDStruttura)
                        If _opaca.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.VETRO OrElse
                            _opaca.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO._CasaClimaPRO_Ignora Then Continue For
                    End If

                    ' Example: codes P1, P2, P1 in that order return False at the third entry, and
                    ' the connection is closed on that exit too.
                    If codici.Contains(_wd.Codice) Then
                        Me.ChiudiConnessione()
                        Return False
                    Else
                        codici.Add(_wd.Codice)
                    End If
                Next
            End If

            Me.ChiudiConnessione()
            Return True
        End Function

    End Class

End Namespace
