' Holds six parameter sections (general data, accounting setup, energy carriers, generators,
' seasons, forecast expenses) and a block of public Double values. The sections are saved and
' loaded as one RipartizioneSpese XML element, each through its own ReadXml and WriteXml, always
' in the same order. CalcolaK sets each k coefficient to that service's share of the summed
' energy. It does this at building level and for each generator and energy carrier whose KAuto is
' set. Clone copies the whole object graph through a binary round trip.
Imports System.Xml.Serialization
Imports System.Xml
Imports Jayrock.Json
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Namespace Contabilizzazione
''' <summary>
''' Serializable is needed by Clone's BinaryFormatter, and every section type and whatever it
''' references must be serializable too, or Clone throws.
''' </summary>
<Serializable()> Public Class ParametriContabilizzazione
Implements System.Xml.Serialization.IXmlSerializable, System.ICloneable

    ''' <summary>
    ''' Each section starts as a new instance because ReadXml and WriteXml call into all six without
    ''' a null check, so none of these properties may be set to Nothing.
    ''' </summary>
    Private pDatiGenerali As New RipartizioneSpese_DatiGenerali
    Private pContabilizzazione As New RipartizioneSpese_Contabilizzazione
    Private pVettoriEnergetici As New VettoriEnergetici
    Private pGeneratori As New Generatori
    Private pStagioni As New Stagioni
    Private pSpesePrevisionali As New Spese
    Public Property SpesePrevisionali() As Spese
        Get
            Return Me.pSpesePrevisionali
        End Get
        Set(ByVal value As Spese)
            Me.pSpesePrevisionali = value
        End Set
    End Property
    Public Property Contabilizzazione() As RipartizioneSpese_Contabilizzazione
        Get
            Return Me.pContabilizzazione
        End Get
        Set(ByVal value As RipartizioneSpese_Contabilizzazione)
            Me.pContabilizzazione = value
        End Set
    End Property
    Public Property DatiGenerali() As RipartizioneSpese_DatiGenerali
        Get
            Return Me.pDatiGenerali
        End Get
        Set(ByVal value As RipartizioneSpese_DatiGenerali)
            Me.pDatiGenerali = value
        End Set
    End Property
    Public Property VettoriEnergetici() As VettoriEnergetici
        Get
            Return Me.pVettoriEnergetici
        End Get
        Set(ByVal value As VettoriEnergetici)
            Me.pVettoriEnergetici = value
        End Set
    End Property
    Public Property Generatori() As Generatori
        Get
            Return Me.pGeneratori
        End Get
        Set(ByVal value As Generatori)
            Me.pGeneratori = value
        End Set
    End Property
    Public Property Stagioni() As Stagioni
        Get
            Return Me.pStagioni
        End Get
        Set(ByVal value As Stagioni)
            Me.pStagioni = value
        End Set
    End Property
    ''' <summary>
    ''' These public fields are neither written by WriteXml nor read by ReadXml, so they do not
    ''' survive an XML save and load; Clone does copy them, since BinaryFormatter serializes every
    ''' field.
    ''' </summary>
    Public Se_cli As Double
    Public Se_acs As Double
    Public Se_cle As Double
    Public Se_ve As Double
    Public Scm_cli As Double
    Public Scm_acs As Double
    Public Scm_cle As Double
    Public Scm_ve As Double
    Public Scr_cli As Double
    Public Scr_acs As Double
    Public Scr_cle As Double
    Public Scr_ve As Double
    Public Sce_cli As Double
    Public Sce_acs As Double
    Public Sce_cle As Double
    Public Sce_ve As Double
    Public c_cli As Double
    Public c_acs As Double
    Public c_cle As Double
    Public c_ve As Double
    Public Qinv_cle_t As Double
    Public Qinv_cli_t As Double
    Public Qinv_acs_t As Double
    Public Qinv_ve_t As Double
    Public q_ui_cli_tot As Double
    Public q_ui_acs_tot As Double
    Public q_ui_cle_tot As Double
    Public q_ui_ve_tot As Double
    Public q_uc_cli_tot As Double
    Public q_uc_acs_tot As Double
    Public q_uc_cle_tot As Double
    Public q_uc_ve_tot As Double
    ''' <summary>
    ''' The XML shape is defined only by ReadXml and WriteXml, so no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads only when the reader is on a RipartizioneSpese element; on any other node it returns
    ''' without reading or advancing, and the sections keep their current contents.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        If reader.Name = "RipartizioneSpese" Then
            reader.ReadStartElement("RipartizioneSpese")
            ' Sections are read in the order WriteXml writes them, and each section's ReadXml must
            ' leave the reader on the next section's element for this sequence to work.
            pDatiGenerali.ReadXml(reader)
            pContabilizzazione.ReadXml(reader)
            pVettoriEnergetici.ReadXml(reader)
            pGeneratori.ReadXml(reader)
            pStagioni.ReadXml(reader)
            pSpesePrevisionali.ReadXml(reader)
            reader.ReadEndElement()
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        writer.WriteStartElement("RipartizioneSpese")
        pDatiGenerali.WriteXml(writer)
        pContabilizzazione.WriteXml(writer)
        pVettoriEnergetici.WriteXml(writer)
        pGeneratori.WriteXml(writer)
        pStagioni.WriteXml(writer)
        pSpesePrevisionali.WRiteXml(writer)
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' As in ReadXml and WriteXml, there is no On Error here, so a serialization failure reaches the
    ''' caller.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _M As MemoryStream = New MemoryStream
        Dim _BF As BinaryFormatter = New BinaryFormatter
        _BF.Serialize(_M, Me)
        ' The stream must be rewound before Deserialize, because Serialize leaves the position at
        ' its end.
        _M.Seek(0, SeekOrigin.Begin)
        Dim _Elemento As ParametriContabilizzazione = CType(_BF.Deserialize(_M), ParametriContabilizzazione)
        _M.Close()
        Return _Elemento
    End Function

    ''' <summary>
    ''' For each enabled service the coefficient is its energy over the total of all enabled
    ''' services, so the enabled k values sum to 1. For example, Qh_cli 60 and Qh_acs 40 with the
    ''' other two services off give Qh_tot 100, k_cli 0.6 and k_acs 0.4. A disabled service, or a
    ''' zero total, leaves the matching k unchanged rather than setting it to 0.
    ''' </summary>
    Public Sub CalcolaK()
        ' An error skips only the failing statement and the method carries on, so a failing step
        ' leaves its k untouched without notice.
        On Error Resume Next
        Dim Qh_cli As Double
        Dim Qh_acs As Double
        Dim Qh_cle As Double
        Dim Qh_v As Double
        Dim Qh_tot As Double
        '
        If Me.DatiGenerali.KAuto Then
            ' This block runs only when the building's KAuto is True. Generators and fuels below
            ' are recomputed only when their own KAuto is True.
            If Me.DatiGenerali.ServizioH Then Qh_cli = Me.DatiGenerali.Qh_cli
            If Me.DatiGenerali.ServizioW Then Qh_acs = Me.DatiGenerali.Qh_acs
            If Me.DatiGenerali.ServizioC Then Qh_cle = Me.DatiGenerali.Qh_cle
            If Me.DatiGenerali.ServizioV Then Qh_v = Me.DatiGenerali.Qh_v
            ' The locals start at 0, so a service that is switched off adds nothing to the total.
            Qh_tot = Qh_cli + Qh_acs + Qh_cle + Qh_v
            ' The Qh_tot > 0 test prevents a division by zero when every enabled service reports
            ' no energy.
            If Me.DatiGenerali.ServizioH And Qh_tot > 0 Then Me.DatiGenerali.k_cli = Qh_cli / Qh_tot
            If Me.DatiGenerali.ServizioW And Qh_tot > 0 Then Me.DatiGenerali.k_acs = Qh_acs / Qh_tot
            If Me.DatiGenerali.ServizioC And Qh_tot > 0 Then Me.DatiGenerali.k_cle = Qh_cle / Qh_tot
            If Me.DatiGenerali.ServizioV And Qh_tot > 0 Then Me.DatiGenerali.k_v = Qh_v / Qh_tot
        End If

        For Each Elemento As Contabilizzazione.Generatore In Me.Generatori
            If Elemento.KAuto Then
                ' The reset is needed because each If below assigns only when its service is on.
                ' Without it, a service that is off would reuse the previous element's or the
                ' building's value.
                Qh_cli = 0
                Qh_acs = 0
                Qh_cle = 0
                Qh_v = 0
                If Elemento.ServizioH Then Qh_cli = Elemento.Q_gn_cli
                If Elemento.ServizioW Then Qh_acs = Elemento.Q_gn_ACS
                If Elemento.ServizioC Then Qh_cle = Elemento.Q_gn_cle
                If Elemento.ServizioV Then Qh_v = Elemento.Q_gn_ve
                Qh_tot = Qh_cli + Qh_acs + Qh_cle + Qh_v
                If Elemento.ServizioH And Qh_tot > 0 Then Elemento.k_cli = Qh_cli / Qh_tot
                If Elemento.ServizioW And Qh_tot > 0 Then Elemento.k_acs = Qh_acs / Qh_tot
                If Elemento.ServizioC And Qh_tot > 0 Then Elemento.k_cle = Qh_cle / Qh_tot
                If Elemento.ServizioV And Qh_tot > 0 Then Elemento.k_v = Qh_v / Qh_tot
            End If
        Next

        ' The same share computation runs for each energy carrier, using its Qve values in place
        ' of generator energies.
        For Each Elemento As VettoreEnergetico In Me.VettoriEnergetici
            If Elemento.KAuto Then
                Qh_cli = 0
                Qh_acs = 0
                Qh_cle = 0
                Qh_v = 0
                If Elemento.ServizioH Then Qh_cli = Elemento.Qve_cli
                If Elemento.ServizioW Then Qh_acs = Elemento.Qve_acs
                If Elemento.ServizioC Then Qh_cle = Elemento.Qve_cle
                If Elemento.ServizioV Then Qh_v = Elemento.Qve_v
                Qh_tot = Qh_cli + Qh_acs + Qh_cle + Qh_v
                If Elemento.ServizioH And Qh_tot > 0 Then Elemento.k_cli = Qh_cli / Qh_tot
                If Elemento.ServizioW And Qh_tot > 0 Then Elemento.k_acs = Qh_acs / Qh_tot
                If Elemento.ServizioC And Qh_tot > 0 Then Elemento.k_cle = Qh_cle / Qh_tot
                If Elemento.ServizioV And Qh_tot > 0 Then Elemento.k_v = Qh_v / Qh_tot
            End If
        Next
    End Sub

    ''' <summary>
    ''' Field initializers run before this body, so a new object already holds all six sections and
    ''' the Double fields are 0.
    ''' </summary>
    Public Sub New()
        On Error Resume Next
    End Sub
End Class
End Namespace
