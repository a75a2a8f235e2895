' Holds the metering and cost-allocation settings for three services, H, W and C, and saves and
' loads them as a fixed XML element. Each service has its own enum that selects where accounting
' happens, plus Boolean flags and a few Double parameters. WriteXml and ReadXml must keep the same
' element order, because ReadXml reads positionally and only tests names for the optional
' elements. Clone gives an independent copy, and the shared combo filler lists the enum's
' descriptions for editing one of those three choices.
Namespace Contabilizzazione
<Serializable()> Public Class RipartizioneSpese_Contabilizzazione
    Implements Xml.Serialization.IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Values run 0, 1, 2 implicitly, then 3 explicitly. They are persisted as integers, so
    ''' renumbering an entry changes how existing files load.
    ''' </summary>
    Public Enum E_TIPO_CONTAB_GENERAZIONE
        <ComponentModel.Description("Contabilizzazione centralizzata")> CONTATORE_CALORE_CENTRALIZZATO = 0
        <ComponentModel.Description("Contabilizzazione di ogni singolo edificio")> CONTATORE_CALORE_EDIFICIO
        <ComponentModel.Description("Contabilizzazione di ogni singolo generatore")> CONTABILIZZAZIONE_SINGOLO_GENERATORE
        ' named by part 012 (heat accounting)
        Diretta = 3
    End Enum

    Private pContatoriDiCalore_H As Boolean = True
    Private pRiparitori_H As Boolean = True
    ''' <summary>
    ''' All three services start at per-building accounting (value 1) until a setter or ReadXml
    ''' changes them.
    ''' </summary>
    Private pTipoContab_ServizioH As E_TIPO_CONTAB_GENERAZIONE = E_TIPO_CONTAB_GENERAZIONE.CONTATORE_CALORE_EDIFICIO
    Private pTipoContab_ServizioW As E_TIPO_CONTAB_GENERAZIONE = E_TIPO_CONTAB_GENERAZIONE.CONTATORE_CALORE_EDIFICIO
    Private pTipoContab_ServizioC As E_TIPO_CONTAB_GENERAZIONE = E_TIPO_CONTAB_GENERAZIONE.CONTATORE_CALORE_EDIFICIO
    ''' <summary>
    ''' Defaults to True for a new object, but ReadXml sets it to False when the TetafComune element
    ''' is missing.
    ''' </summary>
    Private pTetafComune As Boolean = True
    Private pTetaf As Double = 15.0
    Private pTetaC As Double = 40.0
    Private pc_p As Double = 0.001162
    Private pInvolontarioSemplificato As Boolean = True
    ''' <summary>
    ''' These three values have no XML element, so ReadXml and WriteXml never touch them.
    ''' </summary>
    Private pQh_id_cli As Double
    Private pfd_cli As Double
    Private pPd_cli As Double
    Private pContatoriDiCalore_W As Boolean = True
    Private pcontatoriVolumetrici_W As Boolean = True
    Private pContatatoriCalore_C As Boolean = False

    ''' <summary>
    ''' Of these nine values only qclisls, qclidcls and qclidpls are persisted. The qacs and qcle
    ''' values keep whatever the object already held across a load.
    ''' </summary>
    Public Property qclisls As Double
    Public Property qclidpls As Double
    Public Property qclidcls As Double
    Public Property qacssls As Double
    Public Property qacsdpls As Double
    Public Property qacsdcls As Double
    Public Property qclesls As Double
    Public Property qcledpls As Double
    Public Property qcledcls As Double
    ''' <summary>
    ''' The value 48 is also the fallback ReadXml uses when the file has no TetaC2018 element.
    ''' </summary>
    Public Property TetaC2018 As Double = 48

    Public Property fd_cli As Double
        Get
            Return pfd_cli
        End Get
        Set(value As Double)
            pfd_cli = value
        End Set
    End Property

    Public Property Qh_id_cli As Double
        Get
            Return pQh_id_cli
        End Get
        Set(value As Double)
            pQh_id_cli = value
        End Set
    End Property

    Public Property Pd_cli As Double
        Get
            Return pPd_cli
        End Get
        Set(value As Double)
            pPd_cli = value
        End Set
    End Property

    Public Property InvolontarioSemplificato As Boolean
        Get
            Return pInvolontarioSemplificato
        End Get
        Set(value As Boolean)
            pInvolontarioSemplificato = value
        End Set
    End Property

    Public Property ContatoriDiCalore_W As Boolean
        Get
            Return pContatoriDiCalore_W
        End Get
        Set(value As Boolean)
            pContatoriDiCalore_W = value
        End Set
    End Property

    Public Property contatoriVolumetrici_W As Boolean
        Get
            Return pcontatoriVolumetrici_W
        End Get
        Set(value As Boolean)
            pcontatoriVolumetrici_W = value
        End Set
    End Property

    Public Property ContatatoriCalore_C As Boolean
        Get
            Return pContatatoriCalore_C
        End Get
        Set(value As Boolean)
            pContatatoriCalore_C = value
        End Set
    End Property

    Public Property c_p As Double
        Get
            Return pc_p
        End Get
        Set(value As Double)
            pc_p = value
        End Set
    End Property

    Public Property TetaC As Double
        Get
            Return pTetaC
        End Get
        Set(value As Double)
            pTetaC = value
        End Set
    End Property

    Public Property Tetaf As Double
        Get
            Return pTetaf
        End Get
        Set(value As Double)
            pTetaf = value
        End Set
    End Property

    Public Property TetafComune As Boolean
        Get
            Return pTetafComune
        End Get
        Set(value As Boolean)
            pTetafComune = value
        End Set
    End Property

    Public Property TipoContab_ServizioC As E_TIPO_CONTAB_GENERAZIONE

        Get
            Return pTipoContab_ServizioC
        End Get
        Set(value As E_TIPO_CONTAB_GENERAZIONE)
            pTipoContab_ServizioC = value
        End Set

    End Property

    Public Property TipoContab_ServizioW As E_TIPO_CONTAB_GENERAZIONE

        Get
            Return pTipoContab_ServizioW
        End Get
        Set(value As E_TIPO_CONTAB_GENERAZIONE)
            pTipoContab_ServizioW = value
        End Set

    End Property

    Public Property TipoContab_ServizioH As E_TIPO_CONTAB_GENERAZIONE
        Get
            Return pTipoContab_ServizioH
        End Get
        Set(value As E_TIPO_CONTAB_GENERAZIONE)
            pTipoContab_ServizioH = value
        End Set
    End Property

    Public Property ContatoriDiCalore_H As Boolean
        Get
            Return pContatoriDiCalore_H
        End Get
        Set(value As Boolean)
            pContatoriDiCalore_H = value
        End Set
    End Property

    Public Property Riparitori_H As Boolean
        Get
            Return pRiparitori_H
        End Get
        Set(value As Boolean)
            pRiparitori_H = value
        End Set
    End Property

    ''' <summary>
    ''' Returning Nothing is the usual result for IXmlSerializable, since the element layout is
    ''' fixed by ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any failed read or conversion is skipped, so that field keeps its previous value and
        ' reading continues with the next statement.
        On Error Resume Next
        ' If the reader is not on this element, nothing is consumed and every field keeps its
        ' current value.
        If reader.Name = "RipartizioneSpese_Contabilizzazione" Then

            reader.ReadStartElement("RipartizioneSpese_Contabilizzazione")
            ' The element is named ContatoriDiCalore but fills the H flag. CBool parses the "True"
            ' or "False" text that CStr wrote.
            pContatoriDiCalore_H = CBool(reader.ReadElementString("ContatoriDiCalore"))
            pRiparitori_H = CBool(reader.ReadElementString("Riparitori"))
            pContatoriDiCalore_W = CBool(reader.ReadElementString("ContatoriDiCalore_W"))
            pcontatoriVolumetrici_W = CBool(reader.ReadElementString("contatoriVolumetrici_W"))
            pContatatoriCalore_C = CBool(reader.ReadElementString("ContatatoriCalore_C"))
            ' CType does not check the range, so any stored integer is accepted as is. For
            ' example, "1" becomes CONTATORE_CALORE_EDIFICIO.
            pTipoContab_ServizioH = CType(CInt(reader.ReadElementString("TipoContab_ServizioH")), E_TIPO_CONTAB_GENERAZIONE)
            pTipoContab_ServizioW = CType(CInt(reader.ReadElementString("TipoContab_ServizioW")), E_TIPO_CONTAB_GENERAZIONE)
            pTipoContab_ServizioC = CType(CInt(reader.ReadElementString("TipoContab_ServizioC")), E_TIPO_CONTAB_GENERAZIONE)
            ' Val always parses with a dot as the decimal separator, whatever the culture, and
            ' skips leading spaces. This matches Str in WriteXml: Str(0.001162) writes " .001162"
            ' and Val reads it back as 0.001162.
            pTetaf = Val(reader.ReadElementString("Tetaf"))
            pTetaC = Val(reader.ReadElementString("TetaC"))
            ' TetaC2018 is optional and is detected by peeking at the current element's name
            ' before it is read.
            If reader.Name = "TetaC2018" Then
                Me.TetaC2018 = Val(reader.ReadElementString)
            Else
                Me.TetaC2018 = 48
            End If

            pc_p = Val(reader.ReadElementString("c_p"))
            ' The element is named InvolontarioDettagliato but holds pInvolontarioSemplificato
            ' unchanged, with no inversion either way.
            pInvolontarioSemplificato = CBool(reader.ReadElementString("InvolontarioDettagliato"))
            If reader.Name = "TetafComune" Then
                pTetafComune = CBool(reader.ReadElementString("TetafComune"))
            Else
                pTetafComune = False
            End If

            ' Only the first element of this group is checked by name. The next two reads accept
            ' whatever elements follow, in the order qclidcls then qclidpls, which is the order
            ' WriteXml uses.
            If reader.Name = "qclisls" Then
                Me.qclisls = Val(reader.ReadElementString)
                Me.qclidcls = Val(reader.ReadElementString)
                Me.qclidpls = Val(reader.ReadElementString)
            Else
                Me.qclisls = 0
                Me.qclidcls = 0
                Me.qclidpls = 0
            End If

            ' This consumes the closing tag, which leaves the reader after this object for the
            ' caller.
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' A failed write is skipped, so the output may lack that element. ReadXml would then
        ' misassign the required elements that follow it, because it reads them by position.
        On Error Resume Next
        ' The method writes its own wrapper element, and ReadXml expects that same wrapper.
        writer.WriteStartElement("RipartizioneSpese_Contabilizzazione")
        writer.WriteElementString("ContatoriDiCalore", CStr(pContatoriDiCalore_H))
        writer.WriteElementString("Riparitori", CStr(pRiparitori_H))
        writer.WriteElementString("ContatoriDiCalore_W", CStr(pContatoriDiCalore_W))
        writer.WriteElementString("contatoriVolumetrici_W", CStr(pcontatoriVolumetrici_W))
        writer.WriteElementString("ContatatoriCalore_C", CStr(pContatatoriCalore_C))
        ' Enums are written as their integer value, for example "1" for CONTATORE_CALORE_EDIFICIO.
        writer.WriteElementString("TipoContab_ServizioH", CStr(CInt(pTipoContab_ServizioH)))
        writer.WriteElementString("TipoContab_ServizioW", CStr(CInt(pTipoContab_ServizioW)))
        writer.WriteElementString("TipoContab_ServizioC", CStr(CInt(pTipoContab_ServizioC)))
        ' Str always uses a dot as the decimal separator and puts a leading space before
        ' non-negative numbers, so 15.0 is written as " 15".
        writer.WriteElementString("Tetaf", Str(pTetaf))
        writer.WriteElementString("TetaC", Str(pTetaC))
        writer.WriteElementString("TetaC2018", Str(TetaC2018))
        writer.WriteElementString("c_p", Str(pc_p))
        writer.WriteElementString("InvolontarioDettagliato", CStr(pInvolontarioSemplificato))
        writer.WriteElementString("TetafComune", CStr(pTetafComune))
        writer.WriteElementString("qclisls", Str(qclisls))
        writer.WriteElementString("qclidcls", Str(qclidcls))
        writer.WriteElementString("qclidpls", Str(qclidpls))
        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Every field is a Boolean, a Double or an enum, so a memberwise copy fully separates the
        ' clone from the original.
        Dim out_Renamed As RipartizioneSpese_Contabilizzazione = CType(Me.MemberwiseClone(), RipartizioneSpese_Contabilizzazione)
        Return out_Renamed
    End Function

    ''' <summary>
    ''' Clears the combo and adds one description per enum value. BeginUpdate and EndUpdate wrap the
    ''' refill so the control is not redrawn after each item.
    ''' </summary>
    Public Shared Sub RiempiCombo_TIPO_CONTAB_GENERAZIONE(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        combo.BeginUpdate()
        combo.Items.Clear()
        ' GetValues returns the values in ascending numeric order. Because the values are 0 to 3
        ' with no gaps, an item's position equals its numeric value, for example index 2 is
        ' CONTABILIZZAZIONE_SINGOLO_GENERATORE.
        For Each ty As E_TIPO_CONTAB_GENERAZIONE In [Enum].GetValues(GetType(E_TIPO_CONTAB_GENERAZIONE))
            Dim s As String = Globale.GetEnumDescription(ty)
            combo.Items.Add(s)
        Next
        combo.EndUpdate()
    End Sub

End Class
End Namespace
