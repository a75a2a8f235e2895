' Generates and checks codes for apartments and radiators across every building, and provides
' lookups over the building, apartment, room and radiator hierarchy. Each routine walks that
' hierarchy again from Edifici, so its result reflects the current state. The only stored result
' is the radiator dictionary that CostruisciDizionarioRadiatori rebuilds. The renaming routines
' gather the codes already in use, then call the Nuovo generators, which take the highest number
' after the "UI-" or "RAD-" prefix and add one. Most routines run under On Error Resume Next, so a
' failing step, such as adding a duplicate dictionary key, is skipped and the walk continues.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Namespace Contabilizzazione

    Partial Public Class Condominio
        Implements IXmlSerializable, ICloneable

#Region "Membri privati"
#End Region

#Region "Membri pubblici"
#End Region

#Region "Proprietà pubbliche"
#End Region

#Region "Funzioni e sub privati"

#End Region

#Region "Funzioni e sub pubblici"
        ''' <summary>
        ''' Renames radiators of the given apartment whose code is already used by another apartment
        ''' or by an earlier radiator of the same apartment. The apartment itself is matched by GUID
        ''' and skipped while collecting, so its codes are judged in the second loop.
        ''' </summary>
        Public Sub CambiaCodiciRadiatori(appa As Appartamento)
            On Error Resume Next
            Dim cod As New Dictionary(Of String, String)
            For Each edif As Edificio In Edifici
                For Each appa1 As Appartamento In edif.Appartamenti
                    If appa1.GUID = appa.GUID Then Continue For
                    For Each amb As Ambiente In appa1.Ambienti
                        For Each rad As Radiatore In amb.Radiatori
                            ' A code repeated among other apartments makes Add throw; Resume Next
                            ' skips it and the walk continues, because one entry per code is
                            ' enough for the check.
                            cod.Add(rad.Codice, rad.Codice)
                        Next
                    Next
                Next
            Next

            For Each amb As Ambiente In appa.Ambienti
                For Each rad As Radiatore In amb.Radiatori
                    If cod.ContainsKey(rad.Codice) Then
                        ' CodiceRadiatoreNuovo scans every radiator, including this one. After the
                        ' assignment, the next call in this loop returns a higher number. For
                        ' example, with RAD-9 as the top code, two clashing radiators become
                        ' RAD-10 and then RAD-11.
                        rad.Codice = Me.CodiceRadiatoreNuovo
                        cod.Add(rad.Codice, rad.Codice)
                    Else
                        ' The code is recorded even when it is kept, so a later radiator in this
                        ' apartment with the same code is renamed.
                        cod.Add(rad.Codice, rad.Codice)
                    End If
                Next
            Next

        End Sub
        ''' <summary>
        ''' Only the single apartment code is checked; the apartment's GUID keeps its own current
        ''' code out of the set.
        ''' </summary>
        Public Sub CambiaCodiciAppartamenti(appa As Appartamento)
            On Error Resume Next

            '*** Costruisco la lista dei codici degli appartamenti
            Dim cod As New Dictionary(Of String, String)
            For Each edif As Edificio In Edifici
                For Each appa1 As Appartamento In edif.Appartamenti
                    If appa1.GUID = appa.GUID Then Continue For
                    cod.Add(appa1.Codice, appa1.Codice)
                Next
            Next

            '*** Se il codice esiste già, lo cambio
            If cod.ContainsKey(appa.Codice) Then appa.Codice = Me.CodiceAppartamentoNuovo

        End Sub
        ''' <summary>
        ''' When ultimoCodice is given, the first three characters are dropped and the numeric rest
        ''' is used directly. For example, "UI-12" yields "UI-13" without a scan.
        ''' </summary>
        Public Function CodiceAppartamentoNuovo(Optional ultimoCodice As String = "") As String
            On Error Resume Next
            Dim n As Integer = 0

            If ultimoCodice <> "" Then
                ultimoCodice = ultimoCodice.Substring(3)
                If IsNumeric(ultimoCodice) Then n = CInt(ultimoCodice)
            End If

            '*** Cerco la prima codifica libera
            If n = 0 Then
                For Each edif As Edificio In Edifici
                    For Each appa As Appartamento In edif.Appartamenti
                        If appa.Codice <> "" AndAlso IsNumeric(appa.Codice.Substring(3)) Then n = CInt(Math.Max(CInt(appa.Codice.Substring(3)), n))
                    Next
                Next
            End If
            n += 1
            Return "UI-" & n.ToString

        End Function

        ''' <summary>
        ''' Returns True when another apartment, identified by a different GUID, already holds the
        ''' code, which lets the caller keep an apartment's own code while editing it.
        ''' </summary>
        Public Function CodiceAppartamentoEsistente(codice As String, guid As String) As Boolean
            On Error Resume Next
            Dim n As Integer = 1

            '*** Se il codice è vuoto esco perche non lo cercherà
            If codice = "" Then Return True

            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    If codice = appa.Codice AndAlso appa.GUID <> guid Then Return True
                Next
            Next

            Return False

        End Function

        ''' <summary>
        ''' Same scheme as CodiceAppartamentoNuovo, with a four-character "RAD-" prefix stripped
        ''' before parsing and a scan over every radiator of every room.
        ''' </summary>
        Public Function CodiceRadiatoreNuovo(Optional ultimoCodice As String = "") As String
            On Error Resume Next
            Dim n As Integer = 0

            If ultimoCodice <> "" Then
                ultimoCodice = ultimoCodice.Substring(4)
                If IsNumeric(ultimoCodice) Then n = CInt(ultimoCodice)
            End If

            '*** Cerco l'ultimo codice (come numero)
            If n = 0 Then
                For Each edif As Edificio In Edifici
                    For Each appa As Appartamento In edif.Appartamenti
                        For Each amb As Ambiente In appa.Ambienti
                            For Each rad As Radiatore In amb.Radiatori
                                Dim x As String = rad.Codice.Substring(4)
                                If IsNumeric(x) Then n = CInt(Math.Max(CInt(x), n))
                            Next
                        Next
                    Next
                Next
            End If

            '*** Aggiungo 1 e costruisco il codice
            n += 1
            Return "RAD-" & n.ToString

        End Function

        ''' <summary>
        ''' Returns the first radiator with the matching GUID, or Nothing. Without error trapping,
        ''' any exception during the walk reaches the caller.
        ''' </summary>
        Public Function GetRadiatore(guid As String) As Radiatore
            For Each edif In Edifici
                For Each appa In edif.Appartamenti
                    For Each amb In appa.Ambienti
                        For Each rad In amb.Radiatori
                            If guid = rad.GUID Then Return rad
                        Next
                    Next
                Next
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Any radiator other than the one with the given GUID that carries the same code makes the
        ''' result True.
        ''' </summary>
        Public Function CodiceRadiatoreEsistente(codice As String, guid As String) As Boolean
            On Error Resume Next
            Dim n As Integer = 1

            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    For Each amb As Ambiente In appa.Ambienti
                        For Each rad As Radiatore In amb.Radiatori
                            If codice = rad.Codice AndAlso rad.GUID <> guid Then Return True
                        Next
                    Next
                Next
            Next

            Return False

        End Function

        Public Function CodiceRipartitoreEsistente(codice As String, guid As String) As Boolean
            On Error Resume Next

            '*** Se il codice è vuoto esco perche non lo cercherà
            If codice = "" Then Return False

            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    For Each amb As Ambiente In appa.Ambienti
                        For Each rad As Radiatore In amb.Radiatori
                            If codice = rad.Ripartitore.Codice AndAlso rad.GUID <> guid Then Return True
                        Next
                    Next
                Next
            Next

            Return False

        End Function

        ''' <summary>
        ''' Maps each non-empty distributor code to its radiator's GUID. When a code repeats, Add
        ''' fails and is skipped, so the first radiator met in building, apartment and room order
        ''' keeps the entry.
        ''' </summary>
        Public Function GetCodiciRipartitori() As Dictionary(Of String, String)
            On Error Resume Next
            Dim d As New Dictionary(Of String, String)
            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    For Each amb As Ambiente In appa.Ambienti
                        For Each rad As Radiatore In amb.Radiatori
                            If rad.Ripartitore.Codice <> "" Then d.Add(rad.Ripartitore.Codice, rad.GUID)
                        Next
                    Next
                Next
            Next
            Return d
        End Function

        ''' <summary>
        ''' Selects apartments by the UnitaPartecipante flag.
        ''' </summary>
        Public Function GetListaUIPartecipanti() As List(Of String)
            Dim l As New List(Of String)

            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    If appa.UnitaPartecipante Then l.Add(appa.GUID)
                Next
            Next

            Return l

        End Function

        ''' <summary>
        ''' Only apartments whose Partecipante is exactly NonPartecipa_Autorizza are listed; any
        ''' other value of the enum is left out.
        ''' </summary>
        Public Function GetListaUINonPartecipanti() As List(Of String)
            Dim l As New List(Of String)

            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    If appa.Partecipante = Appartamento.E_PARTECIPANTE.NonPartecipa_Autorizza Then l.Add(appa.GUID)
                Next
            Next

            Return l

        End Function

        ''' <summary>
        ''' Puts the heating, W and C meter codes of all apartments in one map to the owning GUID.
        ''' ContainsKey keeps the first apartment for a shared code. Empty codes are not filtered,
        ''' so "" appears once.
        ''' </summary>
        Public Function GetCodiciContatori() As Dictionary(Of String, String)
            On Error Resume Next
            Dim d As New Dictionary(Of String, String)
            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    If Not d.ContainsKey(appa.CodiceContatore_H) Then d.Add(appa.CodiceContatore_H, appa.GUID)
                    If Not d.ContainsKey(appa.CodiceContatore_W) Then d.Add(appa.CodiceContatore_W, appa.GUID)
                    If Not d.ContainsKey(appa.CodiceContatore_C) Then d.Add(appa.CodiceContatore_C, appa.GUID)
                Next
            Next
            Return d
        End Function
        Public Sub Esporta_CSV(nomefile As String)
            Dim sb As New StringBuilder
            Dim out As New StringBuilder
            Dim sep As String = ";"

            out.AppendLine("Edificio" & sep & "Unità immobiliare" & sep & "Nome" & sep & "Cognome" & sep & "Millesimi" & sep & "Piano" & sep & "Interno" & sep & "Scala" & sep & "Locale" & sep & "Ripartitore" & sep & "L" & sep & "H" & sep & "P" & sep & "Numero elementi" & sep & "Potenza")

            For Each edif As Edificio In Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    For Each amb As Ambiente In appa.Ambienti
                        sb = New StringBuilder
                        sb.Append(edif.Nome & sep & appa.Codice & sep & appa.Occupante.Nome & sep & appa.Occupante.Cognome & sep & Str(appa.Millesimi).Trim & sep & appa.Piano & sep & appa.Interno & sep & appa.Scala & sep & amb.Nome & sep)
                        If amb.Radiatori.Count > 0 Then
                            For Each rad As Radiatore In amb.Radiatori
                                out.AppendLine(sb.ToString & rad.Ripartitore.Codice & sep & rad.Larghezza.ToString & sep & rad.Altezza.ToString & sep & rad.Profondità.ToString & sep & rad.NumeroElementi.ToString & sep & CInt(rad.PotenzaRadiatore).ToString)
                            Next
                        Else
                            out.AppendLine(sb.ToString & sep & sep & sep & sep & sep & sep & sep)
                        End If

                    Next
                Next
            Next

            out = New StringBuilder
            ' Readings come from the first season's buildings, not from this instance's Edifici.
            For Each edif As Edificio In Contabilizzazione.Stagioni(0).Edifici
                For Each appa As Appartamento In edif.Appartamenti
                    For Each amb As Ambiente In appa.Ambienti
                        sb = New StringBuilder
                        If amb.Radiatori.Count > 0 Then
                            For Each rad As Radiatore In amb.Radiatori
                                ' Str always writes a period as the decimal separator and a
                                ' leading space for non-negative numbers, hence Trim. For example,
                                ' L1 = 123.5 and L2 = 140 give "R1;123.5;140;1;" for distributor
                                ' R1.
                                out.AppendLine((rad.Ripartitore.Codice & sep & CStr(Str(rad.LetturaRipartitori.L1)).Trim & sep & CStr(Str(rad.LetturaRipartitori.L2)).Trim & sep & "1" & sep))
                            Next
                        End If

                    Next
                Next
            Next

            ' The file is overwritten if present and written as UTF-8 without a byte order mark.
            File.WriteAllText(nomefile, out.ToString)

        End Sub
        ''' <summary>
        ''' Replaces the field with a new map from radiator GUID to "code|room|apartment|building".
        ''' A repeated GUID makes Add throw with no error trapping, which leaves the dictionary
        ''' partly filled.
        ''' </summary>
        Public Sub CostruisciDizionarioRadiatori()
            pDizionarioRadiatori = New Dictionary(Of String, String)
            For Each edificio As Edificio In Edifici
                For Each appa As Appartamento In edificio.Appartamenti
                    For Each amb As Ambiente In appa.Ambienti
                        For Each rad As Radiatore In amb.Radiatori
                            pDizionarioRadiatori.Add(rad.GUID, rad.Codice & "|" & amb.Nome & "|" & appa.Nome & "|" & edificio.Nome)
                        Next
                    Next
                Next
            Next

        End Sub

#End Region

    End Class

End Namespace
