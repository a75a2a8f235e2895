' Groups the legal compliance checks of a certification into serializable objects and reduces them
' to one pass/fail flag. clVerificheLegge adds a fixed set of check objects on top of clVerifiche.
' Its Verificato override returns False as soon as a check is required but not verified.
' clVerificheLegge90 adds per-item lists, a Dlgs_199 group switched on by a global program flag,
' and regional checks. clVerificheLeggeCAM derives from clVerificheBase and wraps Legge 90 and
' CENED2 instances along with its own check lists. Both concrete classes save to and read from an
' XML file in the global temp folder, whose name comes from the certification GUID, an optional
' scenario GUID and a fixed entity name.
Imports System.Xml.Serialization

Namespace VerificheDiLegge
    ''' <summary>
    ''' Abstract layer shared by clVerificheLegge90. Each check field is created with New, so a
    ''' fresh or deserialized object already has an instance to read. Verificato uses these
    ''' properties without null checks, so none of them may be set to Nothing.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class clVerificheLegge
        Inherits clVerifiche

        ''' <summary>
        ''' Protected, so only derived classes can build an instance; it only runs the base
        ''' constructor.
        ''' </summary>
        Protected Sub New()
            MyBase.New
        End Sub

#Region "Proprietà estese da MustInherit Compliant"
        ''' <summary>
        ''' Evaluates the checks in a fixed order and stops at the first failure. A check counts
        ''' only when its VerificaRichiesta is True, and a check that is not required is ignored
        ''' whatever its Verificata says. Example: Ep.VerificaRichiesta = True and Ep.Verificata =
        ''' False returns False even if every other check passes.
        ''' </summary>
        Public Overrides ReadOnly Property Verificato() As Boolean
            Get
                ' The checks inherited from clVerifiche are tested first; if they fail, no
                ' property of this class is read.
                If Not MyBase.Verificato Then Return False

                If InerziaTermica.VerificaRichiesta AndAlso Not InerziaTermica.Verificata Then Return False

                If TrasmittanzaPartizioni.VerificaRichiesta AndAlso Not TrasmittanzaPartizioni.Verificata Then Return False
                If ASolEst.VerificaRichiesta AndAlso Not ASolEst.Verificata Then Return False


                If Ep.VerificaRichiesta AndAlso Not Ep.Verificata Then Return False

                If RendimentoImpianto.VerificaRichiesta AndAlso Not RendimentoImpianto.Verificata Then Return False
                If Eta.VerificaRichiesta AndAlso Not Eta.Verificata Then Return False

                If Cip.VerificaRichiesta AndAlso Not Cip.Verificata Then Return False

                ' The Dlgs_28 checks form alternatives. When Epi is required, Epi alone decides
                ' the group and QrW, QrGL and Phv are skipped even if they are required. When Epi
                ' is not required, each of the three is tested on its own. Example: Epi not
                ' required, QrW required and verified, Phv required but not verified gives False.
                If Dlgs_28_Epi.VerificaRichiesta Then
                    If Not Dlgs_28_Epi.Verificata Then Return False
                Else
                    If Dlgs_28_QrW.VerificaRichiesta AndAlso Not Dlgs_28_QrW.Verificata Then Return False
                    If Dlgs_28_QrGL.VerificaRichiesta AndAlso Not Dlgs_28_QrGL.Verificata Then Return False
                    If Dlgs_28_Phv.VerificaRichiesta AndAlso Not Dlgs_28_Phv.Verificata Then Return False

                End If

                ' Reached only when no required check failed; if nothing at all is required and
                ' the base passes, the result is True.
                Return True
            End Get
        End Property
#End Region

#Region "Sviluppo a valle dal MustInherit Compliant"
        ''' <summary>
        ''' The New initializer is what lets Verificato read InerziaTermica directly; the same holds
        ''' for every check field below.
        ''' </summary>
        Private _InerziaTermica As New clVerificaDoppia
        Public Property InerziaTermica() As clVerificaDoppia
            Get
                Return (_InerziaTermica)
            End Get
            Set(ByVal value As clVerificaDoppia)
                _InerziaTermica = value
            End Set
        End Property

        Private _TrasmittanzaPartizioni As New clVerificaValorePrima
        Public Property TrasmittanzaPartizioni() As clVerificaValorePrima
            Get
                Return (_TrasmittanzaPartizioni)
            End Get
            Set(ByVal value As clVerificaValorePrima)
                _TrasmittanzaPartizioni = value
            End Set
        End Property

        Private _ASolEst As New clVerifica
        Public Property ASolEst() As clVerifica
            Get
                Return (_ASolEst)
            End Get
            Set(ByVal value As clVerifica)
                _ASolEst = value
            End Set
        End Property

        Private _Ep As New clVerifica
        Public Property Ep() As clVerifica
            Get
                Return (_Ep)
            End Get
            Set(ByVal value As clVerifica)
                _Ep = value
            End Set
        End Property

        Private _RendimentoImpianto As New clVerificaRendimentiImpianti
        Public Property RendimentoImpianto() As clVerificaRendimentiImpianti
            Get
                Return (_RendimentoImpianto)
            End Get
            Set(ByVal value As clVerificaRendimentiImpianti)
                _RendimentoImpianto = value
            End Set
        End Property

        Private _Eta As New clVerifica
        Public Property Eta() As clVerifica
            Get
                Return (_Eta)
            End Get
            Set(ByVal value As clVerifica)
                _Eta = value
            End Set
        End Property

        Private _Cip As New clVerifica
        Public Property Cip() As clVerifica
            Get
                Return (_Cip)
            End Get
            Set(ByVal value As clVerifica)
                _Cip = value
            End Set
        End Property

        Private _Dlgs_28_QrW As New clVerifica
        Public Property Dlgs_28_QrW() As clVerifica
            Get
                Return (_Dlgs_28_QrW)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_28_QrW = value
            End Set
        End Property

        Private _Dlgs_28_QrGL As New clVerifica
        Public Property Dlgs_28_QrGL() As clVerifica
            Get
                Return (_Dlgs_28_QrGL)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_28_QrGL = value
            End Set
        End Property

        Private _Dlgs_28_Phv As New clVerifica
        Public Property Dlgs_28_Phv() As clVerifica
            Get
                Return (_Dlgs_28_Phv)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_28_Phv = value
            End Set
        End Property

        Private _Dlgs_28_Epi As New clVerifica
        Public Property Dlgs_28_Epi() As clVerifica
            Get
                Return (_Dlgs_28_Epi)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_28_Epi = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Concrete Legge 90 set. It adds list-based checks, the Dlgs_199 group, DGP_162 and regional
    ''' checks to the inherited ones, and saves itself as its own XML file.
    ''' </summary>
    <Serializable()>
    Public Class clVerificheLegge90
        Inherits clVerificheLegge


        Public Sub New()
            MyBase.New

        End Sub

#Region "Proprietà estese da MustInherit Compliant"
        ''' <summary>
        ''' Runs the whole inherited chain first, then the checks added here, using the same rule:
        ''' required and not verified means False.
        ''' </summary>
        Public Overrides ReadOnly Property Verificato() As Boolean
            Get

                If Not MyBase.Verificato Then Return False


                ' RendimentoImpiantoUI has no initializer and can be Nothing, in which case it is
                ' skipped. An empty list adds no condition. Any single element that is required
                ' and not verified fails the whole result.
                If RendimentoImpiantoUI IsNot Nothing Then
                    For Each doppia As clVerificaRendimentiImpianti In RendimentoImpiantoUI
                        If doppia.VerificaRichiesta AndAlso Not doppia.Verificata Then Return False
                    Next
                End If
                ' Same handling as the list above: a Nothing or empty EtaUI imposes nothing.
                If EtaUI IsNot Nothing Then
                    For Each doppia As clVerifica In EtaUI
                        If doppia.VerificaRichiesta AndAlso Not doppia.Verificata Then Return False
                    Next
                End If

                ' The Dlgs_199 checks count only when the global program flag DataDIA_DLgs199 is
                ' True; otherwise all four are ignored even if required. Inside the group, Epi
                ' overrides the other three exactly as in the Dlgs_28 group.
                If TERMOLOG.Archivi.ClGlobal.prog.DataDIA_DLgs199 Then
                    If Dlgs_199_Epi.VerificaRichiesta Then
                        If Not Dlgs_199_Epi.Verificata Then Return False
                    Else
                        If Dlgs_199_QrW.VerificaRichiesta AndAlso Not Dlgs_199_QrW.Verificata Then Return False
                        If Dlgs_199_QrGL.VerificaRichiesta AndAlso Not Dlgs_199_QrGL.Verificata Then Return False
                        If Dlgs_199_Phv.VerificaRichiesta AndAlso Not Dlgs_199_Phv.Verificata Then Return False

                    End If
                End If
                ' DGP_162 and the regional checks are evaluated whatever the global flag says,
                ' each only when it is required.
                If DGP_162.VerificaRichiesta AndAlso Not DGP_162.Verificata Then Return False

                If Emilia_EtaU.VerificaRichiesta AndAlso Not Emilia_EtaU.Verificata Then Return False
                If Emilia_EtaGn.VerificaRichiesta AndAlso Not Emilia_EtaGn.Verificata Then Return False
                If Piemonte_Trasmittanza.VerificaRichiesta AndAlso Not Piemonte_Trasmittanza.Verificata Then Return False
                If Piemonte_Copertura.VerificaRichiesta AndAlso Not Piemonte_Copertura.Verificata Then Return False
                Return True
            End Get
        End Property
#End Region

#Region "Sviluppo a valle dal MustInherit Compliant"

        ''' <summary>
        ''' No initializer: stays Nothing until assigned, which Verificato allows for.
        ''' </summary>
        Private _RendimentoImpiantoUI As List(Of clVerificaRendimentiImpianti)
        Public Property RendimentoImpiantoUI() As List(Of clVerificaRendimentiImpianti)
            Get
                Return (_RendimentoImpiantoUI)
            End Get
            Set(ByVal value As List(Of clVerificaRendimentiImpianti))
                _RendimentoImpiantoUI = value
            End Set
        End Property

        ''' <summary>
        ''' Also starts as Nothing; Verificato checks for that before looping.
        ''' </summary>
        Private _EtaUI As List(Of clVerifica)
        Public Property EtaUI() As List(Of clVerifica)
            Get
                Return (_EtaUI)
            End Get
            Set(ByVal value As List(Of clVerifica))
                _EtaUI = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the lists, the Dlgs_199 fields start with an instance, because Verificato reads
        ''' them without a null check whenever the global flag is on.
        ''' </summary>
        Private _Dlgs_199_QrW As New clVerifica
        Public Property Dlgs_199_QrW() As clVerifica
            Get
                Return (_Dlgs_199_QrW)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_199_QrW = value
            End Set
        End Property

        Private _Dlgs_199_QrGL As New clVerifica
        Public Property Dlgs_199_QrGL() As clVerifica
            Get
                Return (_Dlgs_199_QrGL)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_199_QrGL = value
            End Set
        End Property

        Private _Dlgs_199_Phv As New clVerifica
        Public Property Dlgs_199_Phv() As clVerifica
            Get
                Return (_Dlgs_199_Phv)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_199_Phv = value
            End Set
        End Property
        Private _Dlgs_199_Epi As New clVerifica
        Public Property Dlgs_199_Epi() As clVerifica
            Get
                Return (_Dlgs_199_Epi)
            End Get
            Set(ByVal value As clVerifica)
                _Dlgs_199_Epi = value
            End Set
        End Property

#Region "Proprietà estese da MustInherit NON Compliant"

        ''' <summary>
        ''' DGP_162 uses clVerificaDoppia, while most other checks in this class use plain
        ''' clVerifica.
        ''' </summary>
        Private _DGP_162 As New clVerificaDoppia
        Public Property DGP_162() As clVerificaDoppia
            Get
                Return (_DGP_162)
            End Get
            Set(ByVal value As clVerificaDoppia)
                _DGP_162 = value
            End Set
        End Property

        Private _Emilia_EtaU As New clVerifica
        Public Property Emilia_EtaU() As clVerifica
            Get
                Return (_Emilia_EtaU)
            End Get
            Set(ByVal value As clVerifica)
                _Emilia_EtaU = value
            End Set
        End Property

        Private _Emilia_EtaGn As New clVerifica  'per le puntuali era stata adottata la tipologia clVerificaDoppiaLimite
        Public Property Emilia_EtaGn() As clVerifica
            Get
                Return (_Emilia_EtaGn)
            End Get
            Set(ByVal value As clVerifica)
                _Emilia_EtaGn = value
            End Set
        End Property

        ''' <summary>
        ''' Piemonte_Trasmittanza uses the clVerificaTrasmittanza type; Verificato reads only its
        ''' VerificaRichiesta and Verificata, like any other check.
        ''' </summary>
        Private _Piemonte_Trasmittanza As New clVerificaTrasmittanza
        Public Property Piemonte_Trasmittanza() As clVerificaTrasmittanza
            Get
                Return (_Piemonte_Trasmittanza)
            End Get
            Set(ByVal value As clVerificaTrasmittanza)
                _Piemonte_Trasmittanza = value
            End Set
        End Property

        Private _Piemonte_Copertura As New clVerifica
        Public Property Piemonte_Copertura() As clVerifica
            Get
                Return (_Piemonte_Copertura)
            End Get
            Set(ByVal value As clVerifica)
                _Piemonte_Copertura = value
            End Set
        End Property

#End Region


#End Region

#Region "METODI USATI in CALC"
        '******************************************************************************
        ' Procedure : RecuperaNomeXML 
        ' DateTime  : 05/01/2009 17:52
        '******************************************************************************
        Overloads Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal GUID_Certificazione As String, ByVal GUID_SCENARIO As String) As String
            ' Errors are not raised here. If the base helper fails, the declaration leaves NomeXML
            ' as Nothing and that is returned.
            On Error Resume Next

            ' Fixed entity name that the base helper combines with the folder and GUIDs. Serialize
            ' and DeSerialize both build the path through this function, so they always agree on
            ' the file.
            Dim NomeEntita As String = "VerificheLegge90"
            Dim NomeXML As String = clVerificheBase.RecuperaNomeXML(FolderTemp, GUID_Certificazione, GUID_SCENARIO, NomeEntita)

            Return NomeXML
        End Function
        '******************************************************************************
        Overloads Sub Serialize(ByVal GUID_Certificazione As String, Optional ByVal GUID_SCENARIO As String = "")
            ' An error does not stop this method, so the stream is still closed; the last error is
            ' then raised to the caller. FileMode.Create replaces any earlier file with the
            ' same name.
            On Error Resume Next

            ' The path depends on the global temp folder and the GUID pair. An omitted scenario is
            ' an empty string, so calls with and without a scenario address different files.
            Dim NomeXML As String = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID_Certificazione, GUID_SCENARIO)
            Dim objStreamWriter As New IO.FileStream(NomeXML, IO.FileMode.Create)
            ' Serializer built for the concrete type; DeSerialize must use the same type to read
            ' the file back.
            Dim objXMLserial As New XmlSerializer(GetType(clVerificheLegge90))
            objXMLserial.Serialize(objStreamWriter, Me)
            objStreamWriter.Close()
            ' Err.Number is non-zero if any statement above failed. On Error GoTo 0 turns off
            ' Resume Next, so the following Throw reaches the caller instead of being skipped.
            If Err.Number <> 0 Then
                Dim exSalvataggio As Exception = Err.GetException()
                On Error GoTo 0
                Throw exSalvataggio
            End If
        End Sub
        '******************************************************************************
        Overloads Shared Function DeSerialize(ByVal GUID_Certificazione As String, Optional ByVal GUID_SCENARIO As String = "") As clVerificheLegge90
            ' Same path logic as Serialize. A missing file returns Nothing rather than raising an
            ' error, so callers must test the result.
            Dim NomeXML As String = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID_Certificazione, GUID_SCENARIO)
            If Not IO.File.Exists(NomeXML) Then
                Return Nothing
            End If

            Dim objXMLserial As New XmlSerializer(GetType(clVerificheLegge90))
            ' Opens an existing file only. The Try/Finally closes the stream even when Deserialize
            ' fails, for example on malformed XML, and that exception still propagates.
            Dim objStreamReader As New IO.FileStream(NomeXML, IO.FileMode.Open)

            Dim objVerifielleCal As clVerificheLegge90
            Try
                objVerifielleCal = CType(objXMLserial.Deserialize(objStreamReader), clVerificheLegge90)
            Finally
                objStreamReader.Close()
            End Try


            ' The GUIDs come from the arguments and overwrite whatever deserialization produced,
            ' so the object matches the file it was read from.
            objVerifielleCal.GUID_Certificazione = GUID_Certificazione
            objVerifielleCal.GUID_SCENARIO = GUID_SCENARIO

            Return objVerifielleCal
        End Function
#End Region


    End Class


    ''' <summary>
    ''' CAM set, derived from clVerificheBase rather than clVerificheLegge. It holds nested Legge 90
    ''' and CENED2 instances plus CAM lists and single checks, and saves itself as one XML file per
    ''' certification.
    ''' </summary>
    <Serializable()>
    Public Class clVerificheLeggeCAM
        Inherits clVerificheBase

        Public Sub New()
            MyBase.New

        End Sub

#Region "Proprietà estese da MustInherit Compliant"
        ''' <summary>
        ''' Only the base checks decide the result; none of the lists, single checks or nested
        ''' instances in this class are consulted here.
        ''' </summary>
        Public Overrides ReadOnly Property Verificato() As Boolean
            Get

                If Not MyBase.Verificato Then Return False

                Return True
            End Get
        End Property
#End Region

#Region "Proprietà NON derivate da clVerificheBase"
        ''' <summary>
        ''' Nested Legge 90 instance with no initializer, so it may be Nothing. DeSerialize copies
        ''' the certification GUID into it when present.
        ''' </summary>
        Private _IstanzaVerifiche90 As clVerificheLegge90
        Public Property IstanzaVerifiche90() As clVerificheLegge90
            Get
                Return (_IstanzaVerifiche90)
            End Get
            Set(ByVal value As clVerificheLegge90)
                _IstanzaVerifiche90 = value
            End Set
        End Property
        ''' <summary>
        ''' Several Legge 90 instances. DeSerialize may replace an empty list with Nothing, so
        ''' readers must allow for both.
        ''' </summary>
        Private _IstanzaVerificheUI90 As List(Of clVerificheLegge90)
        Public Property IstanzaVerificheUI90() As List(Of clVerificheLegge90)
            Get
                Return (_IstanzaVerificheUI90)
            End Get
            Set(ByVal value As List(Of clVerificheLegge90))
                _IstanzaVerificheUI90 = value
            End Set
        End Property
        ''' <summary>
        ''' Nested CENED2 instance, Nothing until assigned. DeSerialize gives it the certification
        ''' GUID when present.
        ''' </summary>
        Private _IstanzaVerificheCENED2 As clVerificheLeggeCENED2
        Public Property IstanzaVerificheCENED2() As clVerificheLeggeCENED2
            Get
                Return (_IstanzaVerificheCENED2)
            End Get
            Set(ByVal value As clVerificheLeggeCENED2)
                _IstanzaVerificheCENED2 = value
            End Set
        End Property

        ''' <summary>
        ''' The CAM lists and single checks start as non-null instances, unlike the nested Legge 90
        ''' and CENED2 references above.
        ''' </summary>
        Private _TemperaturaOperanteLocali As New List(Of clVerificaOraria)
        Public Property TemperaturaOperanteLocali() As List(Of clVerificaOraria)
            Get
                Return (_TemperaturaOperanteLocali)
            End Get
            Set(ByVal value As List(Of clVerificaOraria))
                _TemperaturaOperanteLocali = value
            End Set
        End Property

        Private _TemperaturaOperanteLocali2022 As New clVerifica
        Public Property TemperaturaOperanteLocali2022() As clVerifica
            Get
                Return (_TemperaturaOperanteLocali2022)
            End Get
            Set(ByVal value As clVerifica)
                _TemperaturaOperanteLocali2022 = value
            End Set
        End Property

        Private _FattoreLuceDiurnaUI As New List(Of clVerifica)
        Public Property FattoreLuceDiurnaUI() As List(Of clVerifica)
            Get
                Return (_FattoreLuceDiurnaUI)
            End Get
            Set(ByVal value As List(Of clVerifica))
                _FattoreLuceDiurnaUI = value
            End Set
        End Property

        Private _IlluminamentoNaturaleUI As New List(Of clVerificaDoppiaPercentuale)
        Public Property IlluminamentoNaturaleUI() As List(Of clVerificaDoppiaPercentuale)
            Get
                Return (_IlluminamentoNaturaleUI)
            End Get
            Set(ByVal value As List(Of clVerificaDoppiaPercentuale))
                _IlluminamentoNaturaleUI = value
            End Set
        End Property
        Private _TrasmissioneSolare As New List(Of clVerificaOraria)
        Public Property TrasmissioneSolare() As List(Of clVerificaOraria)
            Get
                Return (_TrasmissioneSolare)
            End Get
            Set(ByVal value As List(Of clVerificaOraria))
                _TrasmissioneSolare = value
            End Set
        End Property

        Private _RapportoAeroIlluminanteUI As New List(Of clVerifica)
        Public Property RapportoAeroIlluminanteUI() As List(Of clVerifica)
            Get
                Return (_RapportoAeroIlluminanteUI)
            End Get
            Set(ByVal value As List(Of clVerifica))
                _RapportoAeroIlluminanteUI = value
            End Set
        End Property

        Private _RicambiAriaUI As New List(Of clVerificaValorePrima)
        Public Property RicambiAriaUI() As List(Of clVerificaValorePrima)
            Get
                Return (_RicambiAriaUI)
            End Get
            Set(ByVal value As List(Of clVerificaValorePrima))
                _RicambiAriaUI = value
            End Set
        End Property
        Private _VMCn50UI As New List(Of clVerificaDoppia)
        Public Property VMCn50UI() As List(Of clVerificaDoppia)
            Get
                Return (_VMCn50UI)
            End Get
            Set(ByVal value As List(Of clVerificaDoppia))
                _VMCn50UI = value
            End Set
        End Property


        Private _Disassemblabilità As New clVerificaValorePrima
        Public Property Disassemblabilità() As clVerificaValorePrima
            Get
                Return (_Disassemblabilità)
            End Get
            Set(ByVal value As clVerificaValorePrima)
                _Disassemblabilità = value
            End Set
        End Property
        Private _MateriaRiciclata As New clVerificaValorePrima
        Public Property MateriaRiciclata() As clVerificaValorePrima
            Get
                Return (_MateriaRiciclata)
            End Get
            Set(ByVal value As clVerificaValorePrima)
                _MateriaRiciclata = value
            End Set
        End Property
        Private _ComponenteRiciclato As New clVerificaValorePrima
        Public Property ComponenteRiciclato() As clVerificaValorePrima
            Get
                Return (_ComponenteRiciclato)
            End Get
            Set(ByVal value As clVerificaValorePrima)
                _ComponenteRiciclato = value
            End Set
        End Property
#End Region

#Region "METODI USATI in CALC"
        '******************************************************************************
        ' Procedure : RecuperaNomeXML 
        ' DateTime  : 05/01/2009 17:52
        '******************************************************************************
        Overloads Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal GUID_Certificazione As String) As String
            ' Errors are swallowed. If the base helper fails, the function's implicit return value
            ' is still Nothing.
            On Error Resume Next

            Dim NomeEntita As String = "VerificheLeggeCAM"
            ' The scenario is always String.Empty, so there is exactly one CAM file per
            ' certification GUID.
            RecuperaNomeXML = clVerificheBase.RecuperaNomeXML(FolderTemp, GUID_Certificazione, String.Empty, NomeEntita)
        End Function
        '******************************************************************************
        Overloads Sub Serialize(ByVal GUID_Certificazione As String)
            ' An error does not stop this method, so the stream is still closed; the last error is
            ' then raised to the caller. FileMode.Create replaces any earlier CAM file for this
            ' certificazione.
            On Error Resume Next

            ' Same path function as DeSerialize, which keeps writing and reading paired on the
            ' same file.
            Dim NomeXML As String = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID_Certificazione)
            Dim objStreamWriter As New IO.FileStream(NomeXML, IO.FileMode.Create)
            Dim objXMLserial As New XmlSerializer(GetType(clVerificheLeggeCAM))
            objXMLserial.Serialize(objStreamWriter, Me)
            objStreamWriter.Close()
            ' Resetting with On Error GoTo 0 before Throw makes the stored error propagate instead
            ' of being resumed.
            If Err.Number <> 0 Then
                Dim exSalvataggio As Exception = Err.GetException()
                On Error GoTo 0
                Throw exSalvataggio
            End If
        End Sub
        '******************************************************************************
        Overloads Shared Function DeSerialize(ByVal GUID_Certificazione As String) As clVerificheLeggeCAM
            ' A missing file returns Nothing without error; callers must handle it.
            Dim NomeXML As String = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID_Certificazione)
            If Not IO.File.Exists(NomeXML) Then
                Return Nothing
            End If

            Dim objXMLserial As New XmlSerializer(GetType(clVerificheLeggeCAM))
            ' The Finally below closes this stream even if deserialization throws.
            Dim objStreamReader As New IO.FileStream(NomeXML, IO.FileMode.Open)

            Dim objVerifielleCAM As clVerificheLeggeCAM
            Try
                objVerifielleCAM = CType(objXMLserial.Deserialize(objStreamReader), clVerificheLeggeCAM)
            Finally
                objStreamReader.Close()
            End Try


            ' The certification GUID is pushed from the argument into the wrapper and into each
            ' nested instance that exists. No scenario GUID is set on any of them.
            objVerifielleCAM.GUID_Certificazione = GUID_Certificazione
            If objVerifielleCAM.IstanzaVerifiche90 Is Nothing = False Then
                objVerifielleCAM.IstanzaVerifiche90.GUID_Certificazione = GUID_Certificazione
            End If
            ' An empty IstanzaVerificheUI90 is reset to Nothing only when IstanzaVerifiche90
            ' exists. Example: 0 items with IstanzaVerifiche90 set gives Nothing. 0 items with
            ' IstanzaVerifiche90 Nothing keeps the empty list. A non-empty list is never changed.
            If objVerifielleCAM.IstanzaVerificheUI90 Is Nothing = False Then
                If objVerifielleCAM.IstanzaVerificheUI90.Count = 0 Then
                    If objVerifielleCAM.IstanzaVerifiche90 Is Nothing = False Then
                        objVerifielleCAM.IstanzaVerificheUI90 = Nothing
                    End If
                End If
            End If
            ' Same GUID propagation for the CENED2 instance, skipped when it is Nothing.
            If objVerifielleCAM.IstanzaVerificheCENED2 Is Nothing = False Then
                objVerifielleCAM.IstanzaVerificheCENED2.GUID_Certificazione = GUID_Certificazione
            End If

            Return objVerifielleCAM
        End Function
#End Region
    End Class



End Namespace
