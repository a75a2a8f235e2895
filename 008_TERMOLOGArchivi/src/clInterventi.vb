' Holds the renovation works chosen for a project. Each work has a Boolean selection flag and a
' _Costo amount, and most also have _IVA, _NonMite and _Rimanenza amounts; a few sizes are stored
' too, such as window area, PV power, battery capacity and charging point count. Some flags sit
' under a parent flag (IsolamentoOpachePiu25, IsolamentoOpacheMeno25, SostituzioneImpianto).
' HaIntervento, the cost sums and CheckCosti count a child flag only when its parent is also True,
' and they only read fields, while AzzeraCostiMite clears the secondary amounts. The class is
' persisted two ways: XmlSerializer uses the short i-codes on each property, while ReadXml and
' WriteXml use their own attribute names on an InterventiProgetto element.
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer maps the class to a root element named InterventiProgetto. This is the same
''' element name ReadXml and WriteXml handle, but their attribute names differ from the i-codes
''' below.
''' </summary>
<Serializable()>
<System.Xml.Serialization.XmlRoot("InterventiProgetto")>
Public Class clInterventi
    Implements ICloneable


    ''' <summary>
    ''' Parent flag for the first insulation group. Its horizontal (i2) and vertical (i4) sub-flags
    ''' and their costs count in HaIntervento, CostoOpache, CostoComplessivo and CheckCosti only
    ''' while this is True. The i-codes are the XmlSerializer attribute names, so renaming one
    ''' leaves that property at its default when older files are read.
    ''' </summary>
    <XmlAttributeAttribute("i1")> Public Property IsolamentoOpachePiu25 As Boolean
    <XmlAttributeAttribute("i2")> Public Property IsolamentoOpachePiu25Orizzontali As Boolean
    ''' <summary>
    ''' A _Costo amount enters the sums below only when its own flag, and any parent flag, is True.
    ''' A cost stored with its flag False is kept but ignored.
    ''' </summary>
    <XmlAttributeAttribute("i3")> Public Property IsolamentoOpachePiu25Orizzontali_Costo As Single
    <XmlAttributeAttribute("i4")> Public Property IsolamentoOpachePiu25Verticali As Boolean
    <XmlAttributeAttribute("i5")> Public Property IsolamentoOpachePiu25Verticali_Costo As Single

    ''' <summary>
    ''' Second insulation parent flag, gated like IsolamentoOpachePiu25. Both groups share the
    ''' IsolamentoOpacheOrizzontali_ and IsolamentoOpacheVerticali_ IVA, NonMite and Rimanenza
    ''' amounts declared further down.
    ''' </summary>
    <XmlAttributeAttribute("i11")> Public Property IsolamentoOpacheMeno25 As Boolean
    <XmlAttributeAttribute("i12")> Public Property IsolamentoOpacheMeno25Orizzontali As Boolean
    <XmlAttributeAttribute("i13")> Public Property IsolamentoOpacheMeno25Orizzontali_Costo As Single
    <XmlAttributeAttribute("i14")> Public Property IsolamentoOpacheMeno25Verticali As Boolean
    <XmlAttributeAttribute("i15")> Public Property IsolamentoOpacheMeno25Verticali_Costo As Single

    ''' <summary>
    ''' The ZNR covering and ZNR opaque insulation flags stand alone, with no parent flag, and count
    ''' toward CostoOpache as well as CostoComplessivo.
    ''' </summary>
    <XmlAttributeAttribute("i21")> Public Property IsolamentoCopertureZNR As Boolean
    <XmlAttributeAttribute("i22")> Public Property IsolamentoCopertureZNR_Costo As Single
    <XmlAttributeAttribute("i23")> Public Property IsolamentoOpacheZNR As Boolean
    <XmlAttributeAttribute("i24")> Public Property IsolamentoOpacheZNR_Costo As Single
    ''' <summary>
    ''' Serramenti and SchermatureMobili are standalone flags that count toward HaIntervento and
    ''' CostoComplessivo but not toward CostoOpache.
    ''' </summary>
    <XmlAttributeAttribute("i31")> Public Property Serramenti As Boolean
    <XmlAttributeAttribute("i32")> Public Property Serramenti_Costo As Single
    ''' <summary>
    ''' AreaSerramenti is a size, not an amount: no cost sum or check reads it, and ReadXml
    ''' overwrites it only when a SerA attribute is present.
    ''' </summary>
    <XmlAttributeAttribute("i33")> Public Property AreaSerramenti As Single
    ' used by 021 ctrTabConfronta.ApplicaScenario: window replacements on the common transparent surface, flag and summed cost
    <XmlAttributeAttribute("i36")> Public Property ModificaSerramentiSuSuperficieTrasparenteComune As Boolean
    ''' <summary>
    ''' Neither member of this pair is read by HaIntervento, the cost sums or CheckCosti, nor
    ''' written by WriteXml; only the XmlSerializer i36/i37 attributes persist them.
    ''' </summary>
    <XmlAttributeAttribute("i37")> Public Property ModificaSerramentiSuSuperficieTrasparenteComune_Costo As Single

    <XmlAttributeAttribute("i34")> Public Property SchermatureMobili As Boolean
    <XmlAttributeAttribute("i35")> Public Property SchermatureMobili_Costo As Single

    ''' <summary>
    ''' Parent flag of the plant group: TrasformazioneCentralizzato, riscaldamento, ACS and
    ''' raffrescamento count only while it is True. The i-codes here are not in declaration order
    ''' (i49/i50 come before i48), which does not matter to XmlSerializer because it matches
    ''' attributes by name.
    ''' </summary>
    <XmlAttributeAttribute("i41")> Public Property SostituzioneImpianto As Boolean
    <XmlAttributeAttribute("i42")> Public Property TrasformazioneCentralizzato As Boolean
    <XmlAttributeAttribute("i43")> Public Property TrasformazioneCentralizzato_Costo As Single
    <XmlAttributeAttribute("i44")> Public Property SostituzioneImpiantoRiscaldamento As Boolean
    <XmlAttributeAttribute("i45")> Public Property SostituzioneImpiantoRiscaldamento_Costo As Single
    <XmlAttributeAttribute("i46")> Public Property SostituzioneImpiantoACS As Boolean
    <XmlAttributeAttribute("i47")> Public Property SostituzioneImpiantoACS_Costo As Single
    <XmlAttributeAttribute("i49")> Public Property SostituzioneImpiantoRaffrescamento As Boolean
    <XmlAttributeAttribute("i50")> Public Property SostituzioneImpiantoRaffrescamento_Costo As Single
    ''' <summary>
    ''' InstallazioneTermoregolazione has no cost field and is not read by HaIntervento or by any
    ''' cost computation; it is only persisted.
    ''' </summary>
    <XmlAttributeAttribute("i48")> Public Property InstallazioneTermoregolazione As Boolean
    ''' <summary>
    ''' PV, batteries and charging points are standalone flags, and in CostoComplessivo their IVA
    ''' amount is added on top of the _Costo value.
    ''' </summary>
    <XmlAttributeAttribute("i51")> Public Property InstallazioneFotovoltaico As Boolean
    <XmlAttributeAttribute("i52")> Public Property InstallazioneFotovoltaico_Costo As Single
    <XmlAttributeAttribute("i53")> Public Property PotenzaFotovoltaico As Single

    <XmlAttributeAttribute("i54")> Public Property BatterieAccumulo As Boolean
    <XmlAttributeAttribute("i55")> Public Property BatterieAccumulo_Costo As Single
    ''' <summary>
    ''' PotenzaFotovoltaico, CapacitàBatterie and NumeroColonnine are stored and persisted, but no
    ''' sum or check in this class reads them.
    ''' </summary>
    <XmlAttributeAttribute("i56")> Public Property CapacitàBatterie As Single
    <XmlAttributeAttribute("i57")> Public Property InstallazioneSolareTermico As Boolean
    <XmlAttributeAttribute("i58")> Public Property InstallazioneSolareTermico_Costo As Single
    <XmlAttributeAttribute("i61")> Public Property Colonnine As Boolean
    <XmlAttributeAttribute("i62")> Public Property Colonnine_Costo As Single
    <XmlAttributeAttribute("i63")> Public Property NumeroColonnine As Integer
    ''' <summary>
    ''' BACS is the only work whose NonMite amount is added in CostoComplessivo and written by
    ''' WriteXml.
    ''' </summary>
    <XmlAttributeAttribute("i64")> Public Property BACS As Boolean
    <XmlAttributeAttribute("i65")> Public Property BACS_Costo As Single
    <XmlAttributeAttribute("i66")> Public Property BarriereArchitettoniche As Boolean
    <XmlAttributeAttribute("i67")> Public Property BarriereArchitettoniche_Costo As Single

    ''' <summary>
    ''' Relamping is the last work checked in every computation, and all three of its ReadXml
    ''' attributes are optional.
    ''' </summary>
    <XmlAttributeAttribute("i68")> Public Property Relamping As Boolean
    <XmlAttributeAttribute("i69")> Public Property Relamping_Costo As Single

    ''' <summary>
    ''' There is one _IVA amount per work, except that the two opaque insulation groups share the
    ''' horizontal and vertical entries. Every _IVA enters the private _CostoTotale sums used by
    ''' CheckCosti. CostoComplessivo adds only the IVA of PV, batteries, charging points, BACS,
    ''' barriers and relamping.
    ''' </summary>
    <XmlAttributeAttribute("i100")> Public Property IsolamentoOpacheOrizzontali_IVA As Single
    <XmlAttributeAttribute("i101")> Public Property IsolamentoOpacheVerticali_IVA As Single
    <XmlAttributeAttribute("i120")> Public Property IsolamentoCopertureZNR_IVA As Single
    <XmlAttributeAttribute("i121")> Public Property IsolamentoOpacheZNR_IVA As Single
    <XmlAttributeAttribute("i130")> Public Property Serramenti_IVA As Single
    <XmlAttributeAttribute("i131")> Public Property SchermatureMobili_IVA As Single
    <XmlAttributeAttribute("i140")> Public Property TrasformazioneCentralizzato_IVA As Single
    <XmlAttributeAttribute("i141")> Public Property SostituzioneImpiantoRiscaldamento_IVA As Single
    <XmlAttributeAttribute("i142")> Public Property SostituzioneImpiantoACS_IVA As Single
    <XmlAttributeAttribute("i143")> Public Property SostituzioneImpiantoRaffrescamento_IVA As Single
    <XmlAttributeAttribute("i150")> Public Property InstallazioneFotovoltaico_IVA As Single
    <XmlAttributeAttribute("i151")> Public Property BatterieAccumulo_IVA As Single
    <XmlAttributeAttribute("i152")> Public Property InstallazioneSolareTermico_IVA As Single
    <XmlAttributeAttribute("i160")> Public Property Colonnine_IVA As Single
    <XmlAttributeAttribute("i161")> Public Property BACS_IVA As Single
    <XmlAttributeAttribute("i162")> Public Property BarriereArchitettoniche_IVA As Single
    <XmlAttributeAttribute("i163")> Public Property Relamping_IVA As Single

    ''' <summary>
    ''' The _NonMite amounts use the same per-work layout and the same sharing as the IVA block, and
    ''' each one is the third term of the matching _CostoTotale.
    ''' </summary>
    <XmlAttributeAttribute("i200")> Public Property IsolamentoOpacheOrizzontali_NonMite As Single
    <XmlAttributeAttribute("i201")> Public Property IsolamentoOpacheVerticali_NonMite As Single
    <XmlAttributeAttribute("i220")> Public Property IsolamentoCopertureZNR_NonMite As Single
    <XmlAttributeAttribute("i221")> Public Property IsolamentoOpacheZNR_NonMite As Single
    <XmlAttributeAttribute("i230")> Public Property Serramenti_NonMite As Single
    <XmlAttributeAttribute("i231")> Public Property SchermatureMobili_NonMite As Single
    <XmlAttributeAttribute("i240")> Public Property TrasformazioneCentralizzato_NonMite As Single
    <XmlAttributeAttribute("i241")> Public Property SostituzioneImpiantoRiscaldamento_NonMite As Single
    <XmlAttributeAttribute("i242")> Public Property SostituzioneImpiantoACS_NonMite As Single
    <XmlAttributeAttribute("i243")> Public Property SostituzioneImpiantoRaffrescamento_NonMite As Single
    <XmlAttributeAttribute("i250")> Public Property InstallazioneFotovoltaico_NonMite As Single
    <XmlAttributeAttribute("i251")> Public Property BatterieAccumulo_NonMite As Single
    <XmlAttributeAttribute("i252")> Public Property InstallazioneSolareTermico_NonMite As Single
    <XmlAttributeAttribute("i260")> Public Property Colonnine_NonMite As Single
    <XmlAttributeAttribute("i261")> Public Property BACS_NonMite As Single
    <XmlAttributeAttribute("i262")> Public Property BarriereArchitettoniche_NonMite As Single
    <XmlAttributeAttribute("i263")> Public Property Relamping_NonMite As Single

    ''' <summary>
    ''' No computation in this class reads the _Rimanenza amounts. AzzeraCostiMite zeroes all of
    ''' them, and only the XmlSerializer i3xx attributes persist them.
    ''' </summary>
    <XmlAttributeAttribute("i300")> Public Property IsolamentoOpacheOrizzontali_Rimanenza As Single
    <XmlAttributeAttribute("i301")> Public Property IsolamentoOpacheVerticali_Rimanenza As Single
    <XmlAttributeAttribute("i320")> Public Property IsolamentoCopertureZNR_Rimanenza As Single
    <XmlAttributeAttribute("i321")> Public Property IsolamentoOpacheZNR_Rimanenza As Single
    <XmlAttributeAttribute("i330")> Public Property Serramenti_Rimanenza As Single
    <XmlAttributeAttribute("i331")> Public Property SchermatureMobili_Rimanenza As Single
    <XmlAttributeAttribute("i340")> Public Property TrasformazioneCentralizzato_Rimanenza As Single
    <XmlAttributeAttribute("i341")> Public Property SostituzioneImpiantoRiscaldamento_Rimanenza As Single
    <XmlAttributeAttribute("i342")> Public Property SostituzioneImpiantoACS_Rimanenza As Single
    <XmlAttributeAttribute("i343")> Public Property SostituzioneImpiantoRaffrescamento_Rimanenza As Single
    <XmlAttributeAttribute("i350")> Public Property InstallazioneFotovoltaico_Rimanenza As Single
    <XmlAttributeAttribute("i351")> Public Property BatterieAccumulo_Rimanenza As Single
    <XmlAttributeAttribute("i352")> Public Property InstallazioneSolareTermico_Rimanenza As Single
    <XmlAttributeAttribute("i360")> Public Property Colonnine_Rimanenza As Single
    <XmlAttributeAttribute("i361")> Public Property BACS_Rimanenza As Single
    <XmlAttributeAttribute("i362")> Public Property BarriereArchitettoniche_Rimanenza As Single
    <XmlAttributeAttribute("i363")> Public Property Relamping_Rimanenza As Single

    ''' <summary>
    ''' Returns True as soon as one selected work is found, checking in the same order as
    ''' CheckCosti. A child flag counts only under its parent: IsolamentoOpachePiu25Verticali = True
    ''' with IsolamentoOpachePiu25 = False gives False unless another work is set. Costs are not
    ''' looked at, so a selected work with zero cost still yields True.
    ''' InstallazioneTermoregolazione and the transparent-surface flag are not considered.
    ''' </summary>
    Public ReadOnly Property HaIntervento As Boolean
        Get
            If IsolamentoOpachePiu25 Then
                If IsolamentoOpachePiu25Orizzontali Then Return True
                If IsolamentoOpachePiu25Verticali Then Return True
            End If
            If IsolamentoOpacheMeno25 Then
                If IsolamentoOpacheMeno25Orizzontali Then Return True
                If IsolamentoOpacheMeno25Verticali Then Return True
            End If
            If IsolamentoCopertureZNR Then Return True
            If IsolamentoOpacheZNR Then Return True
            If Serramenti Then Return True
            If SchermatureMobili Then Return True
            If SostituzioneImpianto Then
                If TrasformazioneCentralizzato Then Return True
                If SostituzioneImpiantoRiscaldamento Then Return True
                If SostituzioneImpiantoACS Then Return True
                If SostituzioneImpiantoRaffrescamento Then Return True
            End If
            If InstallazioneFotovoltaico Then Return True
            If BatterieAccumulo Then Return True
            If InstallazioneSolareTermico Then Return True
            If Colonnine Then Return True
            If BACS Then Return True
            If BarriereArchitettoniche Then Return True
            If Relamping Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Sums the bare _Costo values of the selected opaque-envelope works, without IVA or NonMite.
    ''' Example: Piu25 on with Orizzontali cost 1000 and Verticali off, plus ZNR coverings on at
    ''' 500, gives 1500. With Piu25 off, the 1000 is dropped even though Orizzontali is still True.
    ''' </summary>
    Public ReadOnly Property CostoOpache As Single
        Get
            Dim Costo As Single = 0
            If IsolamentoOpachePiu25 Then
                If IsolamentoOpachePiu25Orizzontali Then
                    Costo += IsolamentoOpachePiu25Orizzontali_Costo
                End If
                If IsolamentoOpachePiu25Verticali Then
                    Costo += IsolamentoOpachePiu25Verticali_Costo
                End If
            End If
            If IsolamentoOpacheMeno25 Then
                If IsolamentoOpacheMeno25Orizzontali Then
                    Costo += IsolamentoOpacheMeno25Orizzontali_Costo
                End If
                If IsolamentoOpacheMeno25Verticali Then
                    Costo += IsolamentoOpacheMeno25Verticali_Costo
                End If
            End If
            If IsolamentoCopertureZNR Then
                Costo += IsolamentoCopertureZNR_Costo
            End If
            If IsolamentoOpacheZNR Then
                Costo += IsolamentoOpacheZNR_Costo
            End If
            Return Costo
        End Get
    End Property

    ''' <summary>
    ''' Bare _Costo sum of the four plant works. It returns 0 whenever SostituzioneImpianto is
    ''' False, whatever the child flags hold.
    ''' </summary>
    Public ReadOnly Property CostoGeneratori As Single
        Get
            Dim Costo As Single = 0
            If SostituzioneImpianto Then
                If TrasformazioneCentralizzato Then
                    Costo += TrasformazioneCentralizzato_Costo
                End If
                If SostituzioneImpiantoRiscaldamento Then
                    Costo += SostituzioneImpiantoRiscaldamento_Costo
                End If
                If SostituzioneImpiantoACS Then
                    Costo += SostituzioneImpiantoACS_Costo
                End If
                If SostituzioneImpiantoRaffrescamento Then
                    Costo += SostituzioneImpiantoRaffrescamento_Costo
                End If
            End If
            Return Costo
        End Get
    End Property

    ''' <summary>
    ''' Totals all selected works, with the same parent gating as the two partial sums. Envelope,
    ''' windows, shading, plant and solar thermal contribute only their _Costo. PV, batteries,
    ''' charging points, barriers and relamping add their IVA too, and BACS adds both IVA and
    ''' NonMite. Example: only PV selected, with cost 1000 and IVA 100, gives 1100; only Serramenti
    ''' selected, with cost 1000 and Serramenti_IVA 100, gives 1000.
    ''' </summary>
    Public ReadOnly Property CostoComplessivo As Single
        Get
            Dim Costo As Single = 0
            If IsolamentoOpachePiu25 Then
                If IsolamentoOpachePiu25Orizzontali Then
                    Costo += IsolamentoOpachePiu25Orizzontali_Costo
                End If
                If IsolamentoOpachePiu25Verticali Then
                    Costo += IsolamentoOpachePiu25Verticali_Costo
                End If
            End If
            If IsolamentoOpacheMeno25 Then
                If IsolamentoOpacheMeno25Orizzontali Then
                    Costo += IsolamentoOpacheMeno25Orizzontali_Costo
                End If
                If IsolamentoOpacheMeno25Verticali Then
                    Costo += IsolamentoOpacheMeno25Verticali_Costo
                End If
            End If
            If IsolamentoCopertureZNR Then Costo += IsolamentoCopertureZNR_Costo
            If IsolamentoOpacheZNR Then Costo += IsolamentoOpacheZNR_Costo
            If Serramenti Then Costo += Serramenti_Costo
            If SchermatureMobili Then Costo += SchermatureMobili_Costo
            If SostituzioneImpianto Then
                If TrasformazioneCentralizzato Then
                    Costo += TrasformazioneCentralizzato_Costo
                End If
                If SostituzioneImpiantoRiscaldamento Then
                    Costo += SostituzioneImpiantoRiscaldamento_Costo
                End If
                If SostituzioneImpiantoACS Then
                    Costo += SostituzioneImpiantoACS_Costo
                End If
                If SostituzioneImpiantoRaffrescamento Then
                    Costo += SostituzioneImpiantoRaffrescamento_Costo
                End If
            End If
            If InstallazioneFotovoltaico Then Costo += InstallazioneFotovoltaico_Costo + InstallazioneFotovoltaico_IVA
            If BatterieAccumulo Then Costo += BatterieAccumulo_Costo + BatterieAccumulo_IVA
            If InstallazioneSolareTermico Then Costo += InstallazioneSolareTermico_Costo
            If Colonnine Then Costo += Colonnine_Costo + Colonnine_IVA
            If BACS Then Costo += BACS_Costo + BACS_IVA + BACS_NonMite
            If BarriereArchitettoniche Then Costo += BarriereArchitettoniche_Costo + BarriereArchitettoniche_IVA
            If Relamping Then Costo += Relamping_Costo + Relamping_IVA
            Return Costo
        End Get
    End Property

    ''' <summary>
    ''' These private totals add _Costo, _IVA and _NonMite for one work and ignore the selection
    ''' flags; CheckCosti calls each one only after testing the flag. The Piu25 and Meno25 variants
    ''' add the same shared IVA and NonMite fields. So with IsolamentoOpacheOrizzontali_IVA = 200,
    ''' both orizzontali totals include those 200 even when their _Costo is 0.
    ''' </summary>
    Private ReadOnly Property IsolamentoOpachePiu25Orizzontali_CostoTotale As Single
        Get
            Return IsolamentoOpachePiu25Orizzontali_Costo + IsolamentoOpacheOrizzontali_IVA + IsolamentoOpacheOrizzontali_NonMite
        End Get
    End Property

    Private ReadOnly Property IsolamentoOpachePiu25Verticali_CostoTotale As Single
        Get
            Return IsolamentoOpachePiu25Verticali_Costo + IsolamentoOpacheVerticali_IVA + IsolamentoOpacheVerticali_NonMite
        End Get
    End Property

    Private ReadOnly Property IsolamentoOpacheMeno25Orizzontali_CostoTotale As Single
        Get
            Return IsolamentoOpacheMeno25Orizzontali_Costo + IsolamentoOpacheOrizzontali_IVA + IsolamentoOpacheOrizzontali_NonMite
        End Get
    End Property

    Private ReadOnly Property IsolamentoOpacheMeno25Verticali_CostoTotale As Single
        Get
            Return IsolamentoOpacheMeno25Verticali_Costo + IsolamentoOpacheVerticali_IVA + IsolamentoOpacheVerticali_NonMite
        End Get
    End Property

    Private ReadOnly Property IsolamentoCopertureZNR_CostoTotale As Single
        Get
            Return IsolamentoCopertureZNR_Costo + IsolamentoCopertureZNR_IVA + IsolamentoCopertureZNR_NonMite
        End Get
    End Property

    Private ReadOnly Property IsolamentoOpacheZNR_CostoTotale As Single
        Get
            Return IsolamentoOpacheZNR_Costo + IsolamentoOpacheZNR_IVA + IsolamentoOpacheZNR_NonMite
        End Get
    End Property

    Private ReadOnly Property Serramenti_CostoTotale As Single
        Get
            Return Serramenti_Costo + Serramenti_IVA + Serramenti_NonMite
        End Get
    End Property

    Private ReadOnly Property SchermatureMobili_CostoTotale As Single
        Get
            Return SchermatureMobili_Costo + SchermatureMobili_IVA + SchermatureMobili_NonMite
        End Get
    End Property

    Private ReadOnly Property TrasfCentr_CostoTotale As Single
        Get
            Return TrasformazioneCentralizzato_Costo + TrasformazioneCentralizzato_IVA + TrasformazioneCentralizzato_NonMite
        End Get
    End Property

    Private ReadOnly Property SostImpR_CostoTotale As Single
        Get
            Return SostituzioneImpiantoRiscaldamento_Costo + SostituzioneImpiantoRiscaldamento_IVA + SostituzioneImpiantoRiscaldamento_NonMite
        End Get
    End Property

    Private ReadOnly Property SostImpACS_CostoTotale As Single
        Get
            Return SostituzioneImpiantoACS_Costo + SostituzioneImpiantoACS_IVA + SostituzioneImpiantoACS_NonMite
        End Get
    End Property

    Private ReadOnly Property SostImpRaf_CostoTotale As Single
        Get
            Return SostituzioneImpiantoRaffrescamento_Costo + SostituzioneImpiantoRaffrescamento_IVA + SostituzioneImpiantoRaffrescamento_NonMite
        End Get
    End Property

    Private ReadOnly Property InstallazioneFotovoltaico_CostoTotale As Single
        Get
            Return InstallazioneFotovoltaico_Costo + InstallazioneFotovoltaico_IVA + InstallazioneFotovoltaico_NonMite
        End Get
    End Property

    Private ReadOnly Property BatterieAccumulo_CostoTotale As Single
        Get
            Return BatterieAccumulo_Costo + BatterieAccumulo_IVA + BatterieAccumulo_NonMite
        End Get
    End Property

    Private ReadOnly Property InstallazioneSolareTermico_CostoTotale As Single
        Get
            Return InstallazioneSolareTermico_Costo + InstallazioneSolareTermico_IVA + InstallazioneSolareTermico_NonMite
        End Get
    End Property

    Private ReadOnly Property Colonnine_CostoTotale As Single
        Get
            Return Colonnine_Costo + Colonnine_IVA + Colonnine_NonMite
        End Get
    End Property

    Private ReadOnly Property BACS_CostoTotale As Single
        Get
            Return BACS_Costo + BACS_IVA + BACS_NonMite
        End Get
    End Property

    Private ReadOnly Property BarriereArchitettoniche_CostoTotale As Single
        Get
            Return BarriereArchitettoniche_Costo + BarriereArchitettoniche_IVA + BarriereArchitettoniche_NonMite
        End Get
    End Property

    Private ReadOnly Property Relamping_CostoTotale As Single
        Get
            Return Relamping_Costo + Relamping_IVA + Relamping_NonMite
        End Get
    End Property


    ''' <summary>
    ''' Sets secondary amounts back to 0 and leaves every flag and every _Costo untouched. IVA is
    ''' cleared for envelope, windows, shading, plant and solar thermal; the IVA of PV, batteries,
    ''' charging points, BACS, barriers and relamping is kept. NonMite is cleared for every work
    ''' except BACS, and every Rimanenza is cleared. Afterwards the envelope and plant _CostoTotale
    ''' values equal their bare _Costo, which changes which works CheckCosti reports.
    ''' </summary>
    Public Sub AzzeraCostiMite()
        ' With On Error Resume Next, a failing assignment is skipped and the routine carries on
        ' with the next one, so no error reaches the caller.
        On Error Resume Next
        IsolamentoOpacheOrizzontali_IVA = 0
        IsolamentoOpacheVerticali_IVA = 0
        IsolamentoCopertureZNR_IVA = 0
        IsolamentoOpacheZNR_IVA = 0
        Serramenti_IVA = 0
        SchermatureMobili_IVA = 0
        TrasformazioneCentralizzato_IVA = 0
        SostituzioneImpiantoRiscaldamento_IVA = 0
        SostituzioneImpiantoACS_IVA = 0
        SostituzioneImpiantoRaffrescamento_IVA = 0
        InstallazioneSolareTermico_IVA = 0


        IsolamentoOpacheOrizzontali_NonMite = 0
        IsolamentoOpacheVerticali_NonMite = 0
        IsolamentoCopertureZNR_NonMite = 0
        IsolamentoOpacheZNR_NonMite = 0
        Serramenti_NonMite = 0
        SchermatureMobili_NonMite = 0
        TrasformazioneCentralizzato_NonMite = 0
        SostituzioneImpiantoRiscaldamento_NonMite = 0
        SostituzioneImpiantoACS_NonMite = 0
        SostituzioneImpiantoRaffrescamento_NonMite = 0
        InstallazioneFotovoltaico_NonMite = 0
        BatterieAccumulo_NonMite = 0
        InstallazioneSolareTermico_NonMite = 0
        Colonnine_NonMite = 0
        BarriereArchitettoniche_NonMite = 0
        Relamping_NonMite = 0

        IsolamentoOpacheOrizzontali_Rimanenza = 0
        IsolamentoOpacheVerticali_Rimanenza = 0
        IsolamentoCopertureZNR_Rimanenza = 0
        IsolamentoOpacheZNR_Rimanenza = 0
        Serramenti_Rimanenza = 0
        SchermatureMobili_Rimanenza = 0
        TrasformazioneCentralizzato_Rimanenza = 0
        SostituzioneImpiantoRiscaldamento_Rimanenza = 0
        SostituzioneImpiantoACS_Rimanenza = 0
        SostituzioneImpiantoRaffrescamento_Rimanenza = 0
        InstallazioneFotovoltaico_Rimanenza = 0
        BatterieAccumulo_Rimanenza = 0
        InstallazioneSolareTermico_Rimanenza = 0
        Colonnine_Rimanenza = 0
        BACS_Rimanenza = 0
        BarriereArchitettoniche_Rimanenza = 0
        Relamping_Rimanenza = 0
    End Sub

    ''' <summary>
    ''' Lists a label for each selected work whose _CostoTotale is exactly 0 and raises one ByRef
    ''' flag per category. Envelope, windows and shading set strutturaSenzaCosto; plant works and
    ''' solar thermal set impiantoSenzaCosto; PV, batteries, charging points, BACS, barriers and
    ''' relamping set interventoSenzaCosto. The flags are only ever set to True, never cleared, so
    ''' the caller must pass them in as False. The list is empty when HaIntervento is False or when
    ''' every selected work has a non-zero total.
    ''' </summary>
    Public Function CheckCosti(ByRef interventoSenzaCosto As Boolean, ByRef strutturaSenzaCosto As Boolean, ByRef impiantoSenzaCosto As Boolean) As Generic.List(Of String)
        On Error Resume Next
        Dim Errori As New Generic.List(Of String)
        ' Parent gating matches HaIntervento, so a child flag under a False parent is never
        ' checked.
        If HaIntervento Then
            If IsolamentoOpachePiu25 Then

                If IsolamentoOpachePiu25Orizzontali Then
                    ' Only an exact 0 counts: a cost of 0 with a shared IVA of 200 gives a total
                    ' of 200 and no label. The Meno25 branches add the same texts, so selecting
                    ' both groups with zero totals puts each text in the list twice.
                    If IsolamentoOpachePiu25Orizzontali_CostoTotale = 0 Then
                        strutturaSenzaCosto = True
                        Errori.Add("Isolamento strutture opache orizzontali o inclinate")
                    End If
                End If
                If IsolamentoOpachePiu25Verticali Then
                    If IsolamentoOpachePiu25Verticali_CostoTotale = 0 Then
                        strutturaSenzaCosto = True
                        Errori.Add("Isolamento strutture opache verticali")
                    End If
                End If

            End If
            If IsolamentoOpacheMeno25 Then

                If IsolamentoOpacheMeno25Orizzontali Then
                    If IsolamentoOpacheMeno25Orizzontali_CostoTotale = 0 Then
                        strutturaSenzaCosto = True
                        Errori.Add("Isolamento strutture opache orizzontali o inclinate")
                    End If
                End If
                If IsolamentoOpacheMeno25Verticali Then
                    If IsolamentoOpacheMeno25Verticali_CostoTotale = 0 Then
                        strutturaSenzaCosto = True
                        Errori.Add("Isolamento strutture opache verticali")
                    End If
                End If

            End If
            If IsolamentoCopertureZNR Then
                If IsolamentoCopertureZNR_CostoTotale = 0 Then
                    strutturaSenzaCosto = True
                    Errori.Add("Isolamento copertura di ZNR")
                End If
            End If
            If IsolamentoOpacheZNR Then
                If IsolamentoOpacheZNR_CostoTotale = 0 Then
                    strutturaSenzaCosto = True
                    Errori.Add("Isolamento opache di ZNR")
                End If
            End If
            If Serramenti Then
                If Serramenti_CostoTotale = 0 Then
                    strutturaSenzaCosto = True
                    Errori.Add("Sostituzione serramenti")
                End If
            End If
            If SchermatureMobili Then
                If SchermatureMobili_CostoTotale = 0 Then
                    strutturaSenzaCosto = True
                    Errori.Add("Schermature mobili e chiusure oscuranti")
                End If
            End If
            If SostituzioneImpianto Then

                If TrasformazioneCentralizzato Then
                    If TrasfCentr_CostoTotale = 0 Then
                        impiantoSenzaCosto = True
                        ' ChrW(&H200B) is a zero-width space: it is invisible when displayed but
                        ' is part of the string, so any code comparing this label must include it.
                        Errori.Add("Trasformazione in impianto centralizzato" & ChrW(&H200B))
                    End If
                End If
                If SostituzioneImpiantoRiscaldamento Then
                    If SostImpR_CostoTotale = 0 Then
                        impiantoSenzaCosto = True
                        Errori.Add("Intervento sull'impianto di riscaldamento e/o ACS")
                    End If
                End If
                If SostituzioneImpiantoACS Then
                    If SostImpACS_CostoTotale = 0 Then
                        impiantoSenzaCosto = True
                        Errori.Add("Intervento sull'impianto di sola ACS")
                    End If
                End If
                If SostituzioneImpiantoRaffrescamento Then
                    If SostImpRaf_CostoTotale = 0 Then
                        impiantoSenzaCosto = True
                        Errori.Add("Intervento sull'impianto di solo raffrescamento")
                    End If
                End If

            End If
            If InstallazioneFotovoltaico Then
                If InstallazioneFotovoltaico_CostoTotale = 0 Then
                    interventoSenzaCosto = True
                    Errori.Add("Installazione fotovoltaico")
                End If
            End If
            If BatterieAccumulo Then
                If BatterieAccumulo_CostoTotale = 0 Then
                    interventoSenzaCosto = True
                    Errori.Add("Batterie di accumulo")
                End If
            End If
            ' Solar thermal is classified with the plant works, so it sets impiantoSenzaCosto
            ' rather than interventoSenzaCosto.
            If InstallazioneSolareTermico Then
                If InstallazioneSolareTermico_CostoTotale = 0 Then
                    impiantoSenzaCosto = True
                    Errori.Add("Installazione solare termico")
                End If
            End If
            If Colonnine Then
                If Colonnine_CostoTotale = 0 Then
                    interventoSenzaCosto = True
                    Errori.Add("Colonnine di ricarica dei veicoli elettrici")
                End If
            End If
            If BACS Then
                If BACS_CostoTotale = 0 Then
                    interventoSenzaCosto = True
                    Errori.Add("BACS")
                End If
            End If
            If BarriereArchitettoniche Then
                If BarriereArchitettoniche_CostoTotale = 0 Then
                    interventoSenzaCosto = True
                    Errori.Add("Barriere architettoniche")
                End If
            End If
            If Relamping Then
                If Relamping_CostoTotale = 0 Then
                    interventoSenzaCosto = True
                    Errori.Add("Relamping")
                End If
            End If
        End If
        Return Errori
    End Function

    ''' <summary>
    ''' Loads the properties from the attributes of an InterventiProgetto element, using the names
    ''' WriteXml emits; if the reader is on any other node, nothing is read or consumed. Attributes
    ''' guarded by MoveToAttribute are optional: when one is absent, its property keeps its current
    ''' value, which is the default for a fresh instance.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' A conversion that fails skips just that assignment, and reading continues with the next
        ' attribute.
        On Error Resume Next
        If reader.Name = "InterventiProgetto" Then
            ' CBool accepts the 'True'/'False' strings that WriteXml produces through CStr.
            IsolamentoOpachePiu25 = CBool(reader.GetAttribute("OPiu25"))
            IsolamentoOpachePiu25Orizzontali = CBool(reader.GetAttribute("OPiu25Or"))
            ' Val reads numbers with a period as decimal separator regardless of the current
            ' culture and tolerates the leading space Str writes, so ' 1234.5' reads back as
            ' 1234.5.
            IsolamentoOpachePiu25Orizzontali_Costo = CSng(Val(reader.GetAttribute("OPiu25Or_C")))
            IsolamentoOpachePiu25Verticali = CBool(reader.GetAttribute("OPiu25Ver"))
            IsolamentoOpachePiu25Verticali_Costo = CSng(Val(reader.GetAttribute("OPiu25Ver_C")))
            IsolamentoOpacheMeno25 = CBool(reader.GetAttribute("OMeno25"))
            IsolamentoOpacheMeno25Orizzontali = CBool(reader.GetAttribute("OMeno25Or"))
            IsolamentoOpacheMeno25Orizzontali_Costo = CSng(Val(reader.GetAttribute("OMeno25Or_C")))
            IsolamentoOpacheMeno25Verticali = CBool(reader.GetAttribute("OMeno25Ver"))
            IsolamentoOpacheMeno25Verticali_Costo = CSng(Val(reader.GetAttribute("OMeno25Ver_C")))
            IsolamentoCopertureZNR = CBool(reader.GetAttribute("CZNR"))
            IsolamentoCopertureZNR_Costo = CSng(Val(reader.GetAttribute("CZNR_C")))
            IsolamentoOpacheZNR = CBool(reader.GetAttribute("OZNR"))
            IsolamentoOpacheZNR_Costo = CSng(Val(reader.GetAttribute("OZNR_C")))
            Serramenti = CBool(reader.GetAttribute("Ser"))
            Serramenti_Costo = CSng(Val(reader.GetAttribute("Ser_C")))
            ' SerA is optional, so AreaSerramenti keeps its current value when the attribute is
            ' missing.
            If reader.MoveToAttribute("SerA") = True Then AreaSerramenti = CSng(Val(reader.GetAttribute("SerA")))

            SchermatureMobili = CBool(reader.GetAttribute("Scherm"))
            SchermatureMobili_Costo = CSng(Val(reader.GetAttribute("Scherm_C")))

            SostituzioneImpianto = CBool(reader.GetAttribute("Imp"))
            TrasformazioneCentralizzato = CBool(reader.GetAttribute("Centr"))
            TrasformazioneCentralizzato_Costo = CSng(Val(reader.GetAttribute("Centr_C")))
            SostituzioneImpiantoRiscaldamento = CBool(reader.GetAttribute("ImpH"))
            SostituzioneImpiantoRiscaldamento_Costo = CSng(Val(reader.GetAttribute("ImpH_C")))
            SostituzioneImpiantoACS = CBool(reader.GetAttribute("ImpW"))
            SostituzioneImpiantoACS_Costo = CSng(Val(reader.GetAttribute("ImpW_C")))
            ' The raffrescamento and termoregolazione attributes are optional like SerA, while the
            ' other plant attributes are read unconditionally.
            If reader.MoveToAttribute("ImpC") = True Then SostituzioneImpiantoRaffrescamento = CBool(reader.GetAttribute("ImpC"))
            If reader.MoveToAttribute("ImpC_C") = True Then SostituzioneImpiantoRaffrescamento_Costo = CSng(Val(reader.GetAttribute("ImpC_C")))
            If reader.MoveToAttribute("ImpReg") = True Then InstallazioneTermoregolazione = CBool(reader.GetAttribute("ImpReg"))


            InstallazioneFotovoltaico = CBool(reader.GetAttribute("Foto"))
            InstallazioneFotovoltaico_Costo = CSng(Val(reader.GetAttribute("Foto_C")))
            ' Foto_I, Acc_I, Col_I, BACS_I, BACS_NM and Barr_I are optional and match the amounts
            ' WriteXml emits; no other IVA or NonMite attribute is read.
            If reader.MoveToAttribute("Foto_I") = True Then InstallazioneFotovoltaico_IVA = CSng(Val(reader.GetAttribute("Foto_I")))
            PotenzaFotovoltaico = CSng(Val(reader.GetAttribute("Foto_pot")))

            BatterieAccumulo = CBool(reader.GetAttribute("Acc"))
            BatterieAccumulo_Costo = CSng(Val(reader.GetAttribute("Acc_C")))
            If reader.MoveToAttribute("Acc_I") = True Then BatterieAccumulo_IVA = CSng(Val(reader.GetAttribute("Acc_I")))
            CapacitàBatterie = CSng(Val(reader.GetAttribute("Acc_B")))

            ' Sol_C is read only together with Sol, so if Sol is missing, both solar thermal
            ' values keep their current values.
            If reader.MoveToAttribute("Sol") = True Then
                InstallazioneSolareTermico = CBool(reader.GetAttribute("Sol"))
                InstallazioneSolareTermico_Costo = CSng(Val(reader.GetAttribute("Sol_C")))
            End If

            Colonnine = CBool(reader.GetAttribute("Col"))
            Colonnine_Costo = CSng(Val(reader.GetAttribute("Col_C")))
            If reader.MoveToAttribute("Col_I") = True Then Colonnine_IVA = CSng(Val(reader.GetAttribute("Col_I")))
            NumeroColonnine = CInt(Val(reader.GetAttribute("Col_nr")))

            BACS = CBool(reader.GetAttribute("BACS"))
            BACS_Costo = CSng(Val(reader.GetAttribute("BACS_C")))
            If reader.MoveToAttribute("BACS_I") = True Then BACS_IVA = CSng(Val(reader.GetAttribute("BACS_I")))
            If reader.MoveToAttribute("BACS_NM") = True Then BACS_NonMite = CSng(Val(reader.GetAttribute("BACS_NM")))

            BarriereArchitettoniche = CBool(reader.GetAttribute("Barr"))
            BarriereArchitettoniche_Costo = CSng(Val(reader.GetAttribute("Barr_C")))
            If reader.MoveToAttribute("Barr_I") = True Then BarriereArchitettoniche_IVA = CSng(Val(reader.GetAttribute("Barr_I")))

            If reader.MoveToAttribute("Ill") = True Then Relamping = CBool(reader.GetAttribute("Ill"))
            If reader.MoveToAttribute("Ill_C") = True Then Relamping_Costo = CSng(Val(reader.GetAttribute("Ill_C")))
            If reader.MoveToAttribute("Ill_I") = True Then Relamping_IVA = CSng(Val(reader.GetAttribute("Ill_I")))

            ' After MoveToAttribute the reader sits on an attribute. ReadStartElement first moves
            ' back to the owning element, then consumes its start tag, or the whole element if it
            ' is empty.
            reader.ReadStartElement("InterventiProgetto")
            ' For a non-empty element with no child content, the next node is the matching end
            ' tag. Consuming it here leaves the reader after the element, just as for an empty
            ' element.
            If reader.Name = "InterventiProgetto" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes one InterventiProgetto element holding all values as attributes, under the names
    ''' ReadXml expects. Booleans go through CStr as 'True'/'False'. Numbers go through Str, which
    ''' always uses a period and puts a space before non-negative values, so the file does not
    ''' depend on the culture. Only PV, batteries, charging points, BACS, barriers and relamping get
    ''' an IVA attribute, and only BACS a NonMite one; the other IVA and NonMite amounts, all
    ''' Rimanenza amounts and the transparent-surface pair are not written here.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        ' Attributes must be written after WriteStartElement and before any content or
        ' WriteEndElement.
        writer.WriteStartElement("InterventiProgetto")
        writer.WriteAttributeString("OPiu25", CStr(IsolamentoOpachePiu25))
        writer.WriteAttributeString("OPiu25Or", CStr(IsolamentoOpachePiu25Orizzontali))
        writer.WriteAttributeString("OPiu25Or_C", Str(IsolamentoOpachePiu25Orizzontali_Costo))
        writer.WriteAttributeString("OPiu25Ver", CStr(IsolamentoOpachePiu25Verticali))
        writer.WriteAttributeString("OPiu25Ver_C", Str(IsolamentoOpachePiu25Verticali_Costo))

        writer.WriteAttributeString("OMeno25", CStr(IsolamentoOpacheMeno25))
        writer.WriteAttributeString("OMeno25Or", CStr(IsolamentoOpacheMeno25Orizzontali))
        writer.WriteAttributeString("OMeno25Or_C", Str(IsolamentoOpacheMeno25Orizzontali_Costo))
        writer.WriteAttributeString("OMeno25Ver", CStr(IsolamentoOpacheMeno25Verticali))
        writer.WriteAttributeString("OMeno25Ver_C", Str(IsolamentoOpacheMeno25Verticali_Costo))

        writer.WriteAttributeString("CZNR", CStr(IsolamentoCopertureZNR))
        writer.WriteAttributeString("CZNR_C", Str(IsolamentoCopertureZNR_Costo))
        writer.WriteAttributeString("OZNR", CStr(IsolamentoOpacheZNR))
        writer.WriteAttributeString("OZNR_C", Str(IsolamentoOpacheZNR_Costo))
        writer.WriteAttributeString("Ser", CStr(Serramenti))
        writer.WriteAttributeString("Ser_C", Str(Serramenti_Costo))
        ' SerA is always written, even though ReadXml treats it as optional.
        writer.WriteAttributeString("SerA", Str(AreaSerramenti))
        writer.WriteAttributeString("Scherm", CStr(SchermatureMobili))
        writer.WriteAttributeString("Scherm_C", Str(SchermatureMobili_Costo))

        writer.WriteAttributeString("Imp", CStr(SostituzioneImpianto))
        writer.WriteAttributeString("Centr", CStr(TrasformazioneCentralizzato))
        writer.WriteAttributeString("Centr_C", Str(TrasformazioneCentralizzato_Costo))
        writer.WriteAttributeString("ImpH", CStr(SostituzioneImpiantoRiscaldamento))
        writer.WriteAttributeString("ImpH_C", Str(SostituzioneImpiantoRiscaldamento_Costo))
        writer.WriteAttributeString("ImpW", CStr(SostituzioneImpiantoACS))
        writer.WriteAttributeString("ImpW_C", Str(SostituzioneImpiantoACS_Costo))
        writer.WriteAttributeString("ImpC", CStr(SostituzioneImpiantoRaffrescamento))
        writer.WriteAttributeString("ImpC_C", Str(SostituzioneImpiantoRaffrescamento_Costo))
        writer.WriteAttributeString("ImpReg", CStr(InstallazioneTermoregolazione))

        writer.WriteAttributeString("Foto", CStr(InstallazioneFotovoltaico))
        writer.WriteAttributeString("Foto_C", Str(InstallazioneFotovoltaico_Costo))
        writer.WriteAttributeString("Foto_I", Str(InstallazioneFotovoltaico_IVA))
        writer.WriteAttributeString("Foto_pot", Str(PotenzaFotovoltaico))

        writer.WriteAttributeString("Acc", CStr(BatterieAccumulo))
        writer.WriteAttributeString("Acc_C", Str(BatterieAccumulo_Costo))
        writer.WriteAttributeString("Acc_I", Str(BatterieAccumulo_IVA))
        writer.WriteAttributeString("Acc_B", Str(CapacitàBatterie))
        writer.WriteAttributeString("Sol", CStr(InstallazioneSolareTermico))
        writer.WriteAttributeString("Sol_C", Str(InstallazioneSolareTermico_Costo))
        writer.WriteAttributeString("Col", CStr(Colonnine))
        writer.WriteAttributeString("Col_C", Str(Colonnine_Costo))
        writer.WriteAttributeString("Col_I", Str(Colonnine_IVA))
        ' Str of the count gives, for example, ' 3', which ReadXml turns back into 3 through Val
        ' and CInt.
        writer.WriteAttributeString("Col_nr", Str(NumeroColonnine))
        writer.WriteAttributeString("BACS", CStr(BACS))
        writer.WriteAttributeString("BACS_C", Str(BACS_Costo))
        writer.WriteAttributeString("BACS_I", Str(BACS_IVA))
        writer.WriteAttributeString("BACS_NM", Str(BACS_NonMite))
        writer.WriteAttributeString("Barr", CStr(BarriereArchitettoniche))
        writer.WriteAttributeString("Barr_C", Str(BarriereArchitettoniche_Costo))
        writer.WriteAttributeString("Barr_I", Str(BarriereArchitettoniche_IVA))
        writer.WriteAttributeString("Ill", CStr(Relamping))
        writer.WriteAttributeString("Ill_C", Str(Relamping_Costo))
        writer.WriteAttributeString("Ill_I", Str(Relamping_IVA))

        ' No content is written, so the element is closed as an empty element, which ReadXml's
        ' ReadStartElement consumes whole.
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Delegates to the Serializzatore.Clone helper, passing this class's type. The result is typed
    ''' Object, so callers must cast it back to clInterventi.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Clone = RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clInterventi))
    End Function
End Class
