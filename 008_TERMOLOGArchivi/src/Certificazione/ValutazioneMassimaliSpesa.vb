' Works out the spending caps and deductions for one building: one MassimaleUI holds the
' building-level caps and one more holds each unit's caps, keyed by the unit's GUID. The read-only
' totals add up the building and every unit with the same rule. If a Totale intervention is
' present, only that one counts; otherwise each intervention whose default indexer is true counts.
' Calcola first sets the bonus percentage on every intervention and then hands the instance to the
' helper for the chosen bonus type, which fills in the figures. Salva and Carica wrap WriteXml and
' ReadXml in a "Massimali" element that holds one "ed" child and one "ui" child per unit. The
' instance must be built with the two-argument constructor or loaded before any total is read,
' because the parameterless constructor leaves MassimaliEdificio as Nothing.
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti.AlertSystem

Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.BonusFiscali
Namespace Certificazione
<Serializable()>
<XmlRoot("VMS")>
Public Class ValutazioneMassimaliSpesa
    Implements ICloneable
    Implements IXmlSerializable

#Region " Properties "

    ''' <summary>
    ''' Building-level caps. They stay Nothing after the parameterless constructor until ReadXml
    ''' meets an "ed" element, and every total property dereferences them.
    ''' </summary>
    Public Property MassimaliEdificio As MassimaleUI

    ''' <summary>
    ''' Per-unit caps keyed by unit GUID. Dictionary.Add throws on a repeated key, so the
    ''' constructor and ReadXml cannot hold two units with the same GUID.
    ''' </summary>
    Public Property MassimaliUI As Dictionary(Of String, MassimaleUI)

    ''' <summary>
    ''' Neither this nor WarningVisualizzato is written by WriteXml or copied by Clone, so both
    ''' return to their constructor defaults after a save/load or a clone.
    ''' </summary>
    Public Property Warning As String

    Public Property WarningVisualizzato As Boolean

#End Region

#Region " ReadOnly Properties "

    ''' <summary>
    ''' Example: the building has Totale present at 10000, so its other interventions are ignored. A
    ''' unit without Totale has enabled interventions of 3000 and 2000 and a disabled one of 4000,
    ''' which gives 5000. The result is 15000. Sums are kept in Single, so very large totals lose
    ''' exactness in the low digits.
    ''' </summary>
    Public ReadOnly Property CostoComplessivo As Single
        Get
            Dim totale As Single = 0.0F

            ' When Totale is present it replaces the per-intervention figures rather than being
            ' added to them. The name suggests the check ignores the cost value, so a zero-cost
            ' Totale still takes precedence.
            If MassimaliEdificio.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                totale += MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).CostoComplessivo
            Else
                For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In MassimaliEdificio.Interventi.Keys
                    If MassimaliEdificio(tipoIntervento) Then
                        totale += MassimaliEdificio.Interventi(tipoIntervento).CostoComplessivo
                    End If
                Next
            End If

            ' Each unit chooses between Totale and its own enabled interventions on its own, so
            ' different units can follow different branches.
            For Each mUI As MassimaleUI In MassimaliUI.Values
                If mUI.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                    totale += mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).CostoComplessivo
                Else
                    For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In mUI.Interventi.Keys
                        If mUI(tipoIntervento) Then
                            totale += mUI.Interventi(tipoIntervento).CostoComplessivo
                        End If
                    Next
                End If
            Next

            Return totale
        End Get
    End Property

    ''' <summary>
    ''' Uses the same selection rule as CostoComplessivo, applied to each chosen intervention's
    ''' SpesaMassima.
    ''' </summary>
    Public ReadOnly Property SpesaMassima As Single
        Get
            Dim totale As Single = 0.0F

            If MassimaliEdificio.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                totale += MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).SpesaMassima
            Else
                For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In MassimaliEdificio.Interventi.Keys
                    If MassimaliEdificio(tipoIntervento) Then
                        totale += MassimaliEdificio.Interventi(tipoIntervento).SpesaMassima
                    End If
                Next
            End If

            For Each mUI As MassimaleUI In MassimaliUI.Values
                If mUI.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                    totale += mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).SpesaMassima
                Else
                    For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In mUI.Interventi.Keys
                        If mUI(tipoIntervento) Then
                            totale += mUI.Interventi(tipoIntervento).SpesaMassima
                        End If
                    Next
                End If
            Next

            Return totale
        End Get
    End Property

    ''' <summary>
    ''' Uses the same selection rule as CostoComplessivo, summing SpesaDetraibile.
    ''' </summary>
    Public ReadOnly Property SpesaDetraibile As Single
        Get
            Dim totale As Single = 0.0F

            If MassimaliEdificio.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                totale += MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).SpesaDetraibile
            Else
                For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In MassimaliEdificio.Interventi.Keys
                    If MassimaliEdificio(tipoIntervento) Then
                        totale += MassimaliEdificio.Interventi(tipoIntervento).SpesaDetraibile
                    End If
                Next
            End If

            For Each mUI As MassimaleUI In MassimaliUI.Values
                If mUI.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                    totale += mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).SpesaDetraibile
                Else
                    For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In mUI.Interventi.Keys
                        If mUI(tipoIntervento) Then
                            totale += mUI.Interventi(tipoIntervento).SpesaDetraibile
                        End If
                    Next
                End If
            Next

            Return totale
        End Get
    End Property

    ''' <summary>
    ''' Uses the same selection rule as CostoComplessivo, summing Detrazione.
    ''' </summary>
    Public ReadOnly Property Detrazione As Single
        Get
            Dim totale As Single = 0.0F

            If MassimaliEdificio.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                totale += MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).Detrazione
            Else
                For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In MassimaliEdificio.Interventi.Keys
                    If MassimaliEdificio(tipoIntervento) Then
                        totale += MassimaliEdificio.Interventi(tipoIntervento).Detrazione
                    End If
                Next
            End If

            For Each mUI As MassimaleUI In MassimaliUI.Values
                If mUI.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                    totale += mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).Detrazione
                Else
                    For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In mUI.Interventi.Keys
                        If mUI(tipoIntervento) Then
                            totale += mUI.Interventi(tipoIntervento).Detrazione
                        End If
                    Next
                End If
            Next

            Return totale
        End Get
    End Property

    ''' <summary>
    ''' Uses the same selection rule as CostoComplessivo, summing Rimanenza.
    ''' </summary>
    Public ReadOnly Property Rimanenza As Single
        Get
            Dim totale As Single = 0.0F

            If MassimaliEdificio.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                totale += MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).Rimanenza
            Else
                For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In MassimaliEdificio.Interventi.Keys
                    If MassimaliEdificio(tipoIntervento) Then
                        totale += MassimaliEdificio.Interventi(tipoIntervento).Rimanenza
                    End If
                Next
            End If

            For Each mUI As MassimaleUI In MassimaliUI.Values
                If mUI.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.Totale) Then
                    totale += mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).Rimanenza
                Else
                    For Each tipoIntervento As MassimaleIntervento.TipoInterventoMassimale In mUI.Interventi.Keys
                        If mUI(tipoIntervento) Then
                            totale += mUI.Interventi(tipoIntervento).Rimanenza
                        End If
                    Next
                End If
            Next

            Return totale
        End Get
    End Property

#End Region

#Region " Constructor(s) "

    ''' <summary>
    ''' Leaves MassimaliEdificio unset. ReadXml and Clone rely on this constructor and fill the
    ''' building caps afterwards.
    ''' </summary>
    Public Sub New()
        MassimaliUI = New Dictionary(Of String, MassimaleUI)
        Warning = String.Empty
        WarningVisualizzato = False
    End Sub

    ''' <summary>
    ''' No error handler is active here, so a repeated unit GUID in UnitàImmobiliariSuperbonus makes
    ''' Add throw to the caller.
    ''' </summary>
    Public Sub New(edificio As Edificio.Edificio, detrazioni As ValutazioneDetrazioni)
        Me.New()

        ' Only the building entry receives the detrazioni; unit entries are built from the unit
        ' alone.
        MassimaliEdificio = New MassimaleUI(edificio, detrazioni)

        For Each ui As Edificio.UnitàImmobiliare In edificio.UnitàImmobiliariSuperbonus
            MassimaliUI.Add(ui.GUID, New MassimaleUI(ui))
        Next
    End Sub

#End Region

#Region " Methods "

    Public Function GetSchema() As System.Xml.Schema.XmlSchema _
        Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        ' Returning Nothing is the usual IXmlSerializable answer when no schema is provided.
        Return Nothing
    End Function

    Public Sub Carica(fileName As String)
        ' Each failing statement is skipped, so the Close calls still run. A malformed file leaves
        ' a partly loaded object, and no error is reported.
        On Error Resume Next
        ' A missing file leaves the instance exactly as it was.
        If Not IO.File.Exists(fileName) Then Return
        Dim sr As New IO.StreamReader(fileName)
        Dim reader As New Xml.XmlTextReader(sr)
        ' The root name must match the one Salva writes.
        reader.ReadStartElement("Massimali")
        ReadXml(reader)
        reader.ReadEndElement()
        reader.Close()
        sr.Close()
    End Sub

    Public Sub ReadXml(reader As System.Xml.XmlReader) _
        Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next

        ' MassimaleUI.ReadXml runs while the reader is still on the "ed" start tag, and only then
        ' is the tag consumed. The end tag is read only if the reader lands on it, which covers
        ' both a self-closing "ed" and one with content.
        If reader.Name = "ed" Then
            If MassimaliEdificio Is Nothing Then MassimaliEdificio = New MassimaleUI()
            MassimaliEdificio.ReadXml(reader)
            reader.ReadStartElement("ed")
            If reader.Name = "ed" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

        ' Reads consecutive "ui" elements until the reader reaches any other node. Entries are
        ' added to the existing dictionary. Loading into a populated instance makes Add throw for
        ' a GUID already there; the error is skipped, so the earlier entry is kept.
        While reader.Name = "ui"
            Dim mUI As New MassimaleUI()
            mUI.ReadXml(reader)
            reader.ReadStartElement("ui")
            If reader.Name = "ui" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            MassimaliUI.Add(mUI.GUID, mUI)
        End While
    End Sub

    Public Sub Salva(fileName As String)
        ' The file is overwritten, and a failed save raises to the caller.
        On Error GoTo 0
        Dim sw As New IO.StreamWriter(fileName)
        Dim writer As New System.Xml.XmlTextWriter(sw)
        ' The wrapper name must match what Carica expects.
        writer.WriteStartElement("Massimali")
        WriteXml(writer)
        writer.WriteEndElement()
        writer.Close()
        sw.Close()
    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter) _
        Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        ' Errors are skipped. If MassimaliEdificio is Nothing, its WriteXml call fails, but the
        ' end tag is still written, which leaves an empty "ed" element.
        On Error Resume Next
        writer.WriteStartElement("ed")
        MassimaliEdificio.WriteXml(writer)
        writer.WriteEndElement()
        ' Units are written in dictionary enumeration order, and ReadXml re-adds them in that
        ' order.
        For Each mUI As MassimaleUI In MassimaliUI.Values
            writer.WriteStartElement("ui")
            mUI.WriteXml(writer)
            writer.WriteEndElement()
        Next
    End Sub

    ''' <summary>
    ''' Modifica il Percentuale Bonus per tutti gli interventi
    ''' </summary>
    ''' <param name="PercentualeBonus">PercentualeBonus da settare: 0-100</param>
    Public Sub SettaPercentualeBonus(PercentualeBonus As Single)
        ' Sets the same value on every intervention of the building and of each unit, including
        ' any Totale entry. Errors on one entry are skipped and the loop goes on.
        On Error Resume Next
        For Each keyTipoIntervento As MassimaleIntervento.TipoInterventoMassimale In MassimaliEdificio.Interventi.Keys
            MassimaliEdificio.Interventi(keyTipoIntervento).PercentualeBonus = PercentualeBonus
        Next
        For Each mUI As MassimaleUI In MassimaliUI.Values
            For Each keyTipoIntervento As MassimaleIntervento.TipoInterventoMassimale In mUI.Interventi.Keys
                mUI.Interventi(keyTipoIntervento).PercentualeBonus = PercentualeBonus
            Next
        Next
    End Sub

    ''' <summary>
    ''' Deep-copies the building caps and each unit's caps through MassimaleUI.Clone. If
    ''' MassimaliEdificio is Nothing, that call fails and is skipped, so the copy's building caps
    ''' are Nothing too.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim val As New ValutazioneMassimaliSpesa
        val.MassimaliEdificio = CType(MassimaliEdificio.Clone(), MassimaleUI)
        For Each mUI As MassimaleUI In MassimaliUI.Values
            val.MassimaliUI.Add(mUI.GUID, CType(mUI.Clone(), MassimaleUI))
        Next
        Return val
    End Function

#End Region


    ''' <summary>
    ''' Intended order: look up the access data for the bonus type, push its percentage onto every
    ''' intervention, then let the type-specific helper compute the caps, so the helpers work with
    ''' the new percentage. With Resume Next, if the lookup fails the percentage step is skipped,
    ''' and the helper still runs with the percentages already stored.
    ''' </summary>
    Public Sub Calcola(tipo As clSingoloBonus.E_TIPO_BONUS, detrazioni As ValutazioneDetrazioni, infoCompensi As Archivi.Compensi.ClassInfoPerc)
        On Error Resume Next
        Dim accessoDetrazione As AccessoDetrazione = detrazioni.DatiOutput.AccessoDetrazioni(tipo)
        SettaPercentualeBonus(accessoDetrazione.Bonus.Percentuale)

        ' The four superbonus variants share one helper, and only that helper receives
        ' infoCompensi. A type matching no Case changes nothing beyond the percentage.
        Select Case tipo
            Case clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90 _
                 , clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65

                helperValutazioneMassimali.CalcolaMassimali_SUPERBONUS(Me, detrazioni, infoCompensi)

            Case clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE
                helperValutazioneMassimali.CalcolaMassimali_BONUS_FACCIATE(Me)

            Case clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE
                ' Barrier works receive the detrazioni, as does the below-25 common-parts case;
                ' the other ecobonus helpers take only the instance.
                helperValutazioneMassimali.CalcolaMassimali_ECOBONUS_BARRIERE(Me, detrazioni)

            Case clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA
                helperValutazioneMassimali.CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(Me)

            Case clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25
                helperValutazioneMassimali.CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(Me)

            Case clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25
                helperValutazioneMassimali.CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOTTO_25(Me, detrazioni)

            Case clSingoloBonus.E_TIPO_BONUS.ECOBONUS
                helperValutazioneMassimali.CalcolaMassimali_ECOBONUS(Me)

            Case clSingoloBonus.E_TIPO_BONUS.BONUSCASA
                helperValutazioneMassimali.CalcolaMassimali_BONUSCASA(Me)

        End Select
    End Sub

End Class

End Namespace
