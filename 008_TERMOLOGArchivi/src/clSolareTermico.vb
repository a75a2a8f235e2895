' Models a solar thermal installation that can serve space heating, hot water or both, and holds
' its monthly results for each of those services. A cl_SolareTermico points by GUID to the heating
' and hot-water subsystems it feeds and, optionally, to a storage tank. XML attributes drive
' XmlSerializer, and hand-written ReadXml/WriteXml methods give a second, element-based format.
' cl_CollezioneSolareTermico holds the installations of a building. It finds them by own GUID or
' by subsystem GUIDs, filters them by plant state, and deletes one together with its data file and
' linked storage.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Serializzatore
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.BonusFiscali

''' <summary>
''' Results for one service, heating or hot water. Each array has twelve slots indexed 0 to 11, and
''' every loop here treats that index as the month.
''' </summary>
<Serializable(), XmlRoot("SolT_Out")> Public Class cl_SolareTermico_OUTPUT_PerServizio
    Implements ICloneable

    <XmlElement("o1")> Public Qgn_out(11) As Double
    <XmlElement("o2")> Public Q_sol_out(11) As Double
    <XmlElement("o3")> Public Q_sol_st_out(11) As Double
    <XmlElement("o4")> Public Q_sol_aux(11) As Double
    ''' <summary>
    ''' Saved as attribute "o5" by XmlSerializer but as element "csi" by WriteXml.
    ''' </summary>
    <XmlAttribute("o5")> Public Property FattoreDiCaricoSI As Single

    Sub New()
    End Sub
    ''' <summary>
    ''' Zeroes all twelve months of the four arrays but leaves FattoreDiCaricoSI unchanged.
    ''' </summary>
    Sub Azzero()
        On Error Resume Next
        Array.Clear(Qgn_out, 0, 12)
        Array.Clear(Q_sol_out, 0, 12)
        Array.Clear(Q_sol_st_out, 0, 12)
        Array.Clear(Q_sol_aux, 0, 12)
    End Sub
    ''' <summary>
    ''' Each seasonal total sums all twelve slots, so months left at zero simply add nothing.
    ''' </summary>
    ReadOnly Property Qgn_out_Stagionale As Double
        Get
            Dim s As Double = 0
            For m As Integer = 0 To 11
                s += Qgn_out(m)
            Next
            Return s
        End Get
    End Property
    ReadOnly Property Q_sol_out_Stagionale As Double
        Get
            Dim s As Double = 0
            For m As Integer = 0 To 11
                s += Q_sol_out(m)
            Next
            Return s
        End Get
    End Property
    ReadOnly Property Q_sol_st_out_Stagionale As Double
        Get
            Dim s As Double = 0
            For m As Integer = 0 To 11
                s += Q_sol_st_out(m)
            Next
            Return s
        End Get
    End Property
    ReadOnly Property Q_sol_aux_Stagionale As Double
        Get
            Dim s As Double = 0
            For m As Integer = 0 To 11
                s += Q_sol_aux(m)
            Next
            Return s
        End Get
    End Property

#Region "IO"
    ''' <summary>
    ''' Reads only when the reader sits on this element's start tag; otherwise nothing is consumed.
    ''' Each pass of the loop takes at most one element of each name in WriteXml's interleaved
    ''' order. A missing element leaves its slot unchanged, and Val turns non-numeric text into 0.
    ''' Because of On Error Resume Next, a failed read skips to the next statement rather than
    ''' stopping the load.
    ''' </summary>
    Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "cl_SolareTermico_OUTPUT_PerServizio" Then
            reader.ReadStartElement("cl_SolareTermico_OUTPUT_PerServizio")
            For i = 0 To 11
                If reader.Name = "Qgn_out" Then Qgn_out(i) = Val(reader.ReadElementString("Qgn_out"))
                If reader.Name = "Q_sol_out" Then Q_sol_out(i) = Val(reader.ReadElementString("Q_sol_out"))
                If reader.Name = "Q_sol_st_out" Then Q_sol_st_out(i) = Val(reader.ReadElementString("Q_sol_st_out"))
                If reader.Name = "Q_sol_aux" Then Q_sol_aux(i) = Val(reader.ReadElementString("Q_sol_aux"))
            Next
            If reader.Name = "csi" Then FattoreDiCaricoSI = Val(reader.ReadElementString("csi"))
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes the months as twelve groups of four elements rather than four arrays in turn; ReadXml
    ''' depends on this order. Str always uses a dot separator and puts a leading space before
    ''' non-negative numbers, so 1.5 becomes " 1.5", which Val reads back.
    ''' </summary>
    Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("cl_SolareTermico_OUTPUT_PerServizio")
        For i = 0 To 11
            writer.WriteElementString("Qgn_out", Str(Qgn_out(i)))
            writer.WriteElementString("Q_sol_out", Str(Q_sol_out(i)))
            writer.WriteElementString("Q_sol_st_out", Str(Q_sol_st_out(i)))
            writer.WriteElementString("Q_sol_aux", Str(Q_sol_aux(i)))
        Next
        writer.WriteElementString("csi", Str(FattoreDiCaricoSI))

        writer.WriteEndElement()
    End Sub
#End Region

    ''' <summary>
    ''' Copies through Serializzatore.Clone with the concrete type, so the copy holds only what that
    ''' round trip carries.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim o As cl_SolareTermico_OUTPUT_PerServizio
        o = Serializzatore.Clone(Me, GetType(cl_SolareTermico_OUTPUT_PerServizio))
        Return o
    End Function

End Class

''' <summary>
''' One solar thermal installation, with its links to the served subsystems, storage, incentive
''' costs and results.
''' </summary>
<Serializable(), XmlRoot("SolareTermico")> Public Class cl_SolareTermico
    Implements ICloneable

    <XmlAttribute("x1")> Public Property Nome As String = ""
    <XmlAttribute("x2")> Public Property GUID As String = ""

    ''' <summary>
    ''' New installations serve only hot water until changed.
    ''' </summary>
    <XmlAttribute("x3")> Public Property boolServoH As Boolean = False
    <XmlAttribute("x4")> Public Property boolServoW As Boolean = True

    ''' <summary>
    ''' GUIDs of the heating and hot-water subsystems served; they are checked only when the
    ''' matching boolServo flag is set.
    ''' </summary>
    <XmlAttribute("x5")> Public Property GUID_SI_H As String = ""
    <XmlAttribute("x6")> Public Property GUID_SI_W As String = ""

    <XmlAttribute("x7")> Public Property boolHoAccumulo As Boolean = False
    <XmlAttribute("x8")> Public Property GUID_ACCUMULO As String = ""

    ''' <summary>
    ''' Part of the data file name built by nomeFileSlrX.
    ''' </summary>
    <XmlAttribute("x9")> Public Property Stato As String = "STATODIFATTO"

    <XmlAttribute("x10")> Public Property Grafico As Boolean
    <XmlAttribute("x11")> Public Property CategoriaMiTE As MiTE.E_CATEGORIA_MITE = MiTE.E_CATEGORIA_MITE.NC
    <XmlAttribute("x12")> Public Property CostoMiTE As Single
    <XmlAttribute("x13")> Public Property CostoNonMiTE As Single
    <XmlAttribute("x14")> Public Property IVA As Single
    ''' <summary>
    ''' Not saved, because it derives from three saved values; for example 1000 + 200 + 264 gives
    ''' 1464.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property Costo As Single
        Get
            Return CostoMiTE + CostoNonMiTE + IVA
        End Get
    End Property
    <XmlAttribute("x15")> Public Property StatoImpianto As cl_SolareFotovoltaico.E_STATO_IMPIANTO = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo

#Region "IO"
    ''' <summary>
    ''' Every element is optional but must appear in the order WriteXml uses. "boolAttivo" is read
    ''' and discarded so the older element is skipped. When "graf", "CatMiTE" or "s" is missing, the
    ''' property is reset to False, NC or NC. Note that the "s" default is NC, not the constructor's
    ''' Nuovo. Missing cost elements keep whatever value the object already had.
    ''' </summary>
    Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "SolareTermico" Then
            reader.ReadStartElement("SolareTermico")
            If reader.Name = "Nome" Then Me.Nome = reader.ReadElementString("Nome")
            If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
            If reader.Name = "boolServoH" Then boolServoH = reader.ReadElementString("boolServoH")
            If reader.Name = "boolServoW" Then boolServoW = reader.ReadElementString("boolServoW")
            If reader.Name = "GUID_SI_H" Then GUID_SI_H = reader.ReadElementString("GUID_SI_H")
            If reader.Name = "GUID_SI_W" Then GUID_SI_W = reader.ReadElementString("GUID_SI_W")
            If reader.Name = "boolHoAccumulo" Then boolHoAccumulo = reader.ReadElementString("boolHoAccumulo")
            If reader.Name = "GUID_ACCUMULO" Then GUID_ACCUMULO = reader.ReadElementString("GUID_ACCUMULO")
            If reader.Name = "Stato" Then Stato = reader.ReadElementString("Stato")
            If reader.Name = "boolAttivo" Then reader.ReadElementString("boolAttivo")

            If reader.Name = "graf" Then
                Grafico = reader.ReadElementString("graf")
            Else
                Grafico = False
            End If

            If reader.Name = "CatMiTE" Then
                Me.CategoriaMiTE = reader.ReadElementString("CatMiTE")
            Else
                Me.CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC
            End If
            If reader.Name = "CostoMiTE" Then Me.CostoMiTE = Val(reader.ReadElementString("CostoMiTE"))
            If reader.Name = "CostoNonMiTE" Then Me.CostoNonMiTE = Val(reader.ReadElementString("CostoNonMiTE"))
            If reader.Name = "IVA" Then Me.IVA = Val(reader.ReadElementString("IVA"))

            If reader.Name = "s" Then
                Me.StatoImpianto = reader.ReadElementString("s")
            Else
                Me.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.NC
            End If
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Omits "graf" when False and costs that are not above zero; ReadXml's defaults restore those
    ''' cases. Enum values go through VB's implicit string conversion and come back the same way on
    ''' reading.
    ''' </summary>
    Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("SolareTermico")
        writer.WriteElementString("Nome", Me.Nome)
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("boolServoH", Str(boolServoH))
        writer.WriteElementString("boolServoW", Str(boolServoW))
        writer.WriteElementString("GUID_SI_H", GUID_SI_H)
        writer.WriteElementString("GUID_SI_W", GUID_SI_W)
        writer.WriteElementString("boolHoAccumulo", Str(boolHoAccumulo))
        writer.WriteElementString("GUID_ACCUMULO", GUID_ACCUMULO)
        writer.WriteElementString("Stato", Stato)
        If Grafico = True Then writer.WriteElementString("graf", Grafico)

        writer.WriteElementString("CatMiTE", CategoriaMiTE)
        If CostoMiTE > 0 Then writer.WriteElementString("CostoMiTE", Str(CostoMiTE))
        If CostoNonMiTE > 0 Then writer.WriteElementString("CostoNonMiTE", Str(CostoNonMiTE))
        If IVA > 0 Then writer.WriteElementString("IVA", Str(IVA))
        writer.WriteElementString("s", StatoImpianto)

        writer.WriteEndElement()
    End Sub
#End Region

    ''' <summary>
    ''' Each new instance gets a fresh GUID, which names its data file and lets the collection find
    ''' it.
    ''' </summary>
    Sub New()
        GUID = System.Guid.NewGuid.ToString()
        Me.Nome = "Solare Termico1"
        Me.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo
    End Sub

    ''' <summary>
    ''' Builds the next default name from the current count; for example, 2 existing installations
    ''' give "Solare Termico3".
    ''' </summary>
    Shared Function CreaNome_Default(nSolariTermici As Integer) As String
        On Error Resume Next
        Return "Solare Termico" & (nSolariTermici + 1).ToString
    End Function

    ''' <summary>
    ''' For GUID "abc" in state "STATODIFATTO" this gives
    ''' folderTemp\DatiPannelloTermico_abc_STATODIFATTO.xml.
    ''' </summary>
    Function nomeFileSlrX(folderTemp As String) As String
        Return Path.Combine(folderTemp, "DatiPannelloTermico_" & GUID & "_" & Stato & ".xml")
    End Function
    ''' <summary>
    ''' Same name pattern with a caller-given state, used to locate this installation's file for
    ''' another state.
    ''' </summary>
    Function nomeFileSlrX_Confronta(folderTemp As String, _STATO_ As String) As String
        Return Path.Combine(folderTemp, "DatiPannelloTermico_" & GUID & "_" & _STATO_ & ".xml")
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim o As cl_SolareTermico
        o = Serializzatore.Clone(Me, GetType(cl_SolareTermico))
        Return o
    End Function

#Region "IMPIANTO TERMICO AIUTA IMPIANTO ALTRUI"
    ''' <summary>
    ''' True when the unit uses either subsystem this installation serves. Each subsystem counts
    ''' only if its boolServo flag is set, and the check always uses the "STATODIFATTO" state
    ''' whatever this object's own Stato is.
    ''' </summary>
    Function ServeUI(UI As UnitàImmobiliare, ZoneRiscaldate As clCollezione_ZoneRiscaldate) As Boolean
        On Error Resume Next
        If boolServoH Then
            If UI.Get_Utilizza_Un_SI_H(ZoneRiscaldate, GUID_SI_H, "STATODIFATTO") Then
                Return True
            End If
        End If

        If boolServoW Then
            If UI.Get_Utilizza_Un_SI_W(ZoneRiscaldate, GUID_SI_W, "STATODIFATTO") Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Resolves the unit by GUID in the global building before running the check above.
    ''' </summary>
    Function ServeUI(guidUI As String, ZoneRiscaldate As clCollezione_ZoneRiscaldate) As Boolean
        Return ServeUI(ClGlobal.edificio.UnitàImmobiliari.Find(guidUI), ZoneRiscaldate)
    End Function

#End Region

#Region "OUT"
    ''' <summary>
    ''' Monthly results per service, kept out of XML so they are recomputed rather than saved.
    ''' </summary>
    <XmlIgnore()> Public Property outH As New cl_SolareTermico_OUTPUT_PerServizio
    <XmlIgnore()> Public Property outW As New cl_SolareTermico_OUTPUT_PerServizio
#End Region

    ''' <summary>
    ''' Select Case True picks the first matching case: both flags give "Risc + ACS", heating alone
    ''' gives "Riscaldamento", and any other combination, including neither flag set, gives "ACS".
    ''' </summary>
    <XmlIgnore()> ReadOnly Property ServizioStr As String
        Get
            Dim tipoServ As Boolean = True
            Select Case tipoServ
                Case Me.boolServoH AndAlso Me.boolServoW
                    Return "Risc + ACS"
                Case Me.boolServoH
                    Return "Riscaldamento"
                Case Else
                    Return "ACS"
            End Select
        End Get
    End Property

    <XmlIgnore()> Public Property Tag As String = ""

End Class

''' <summary>
''' List of installations whose Find and Remove overloads work by GUID and index.
''' </summary>
<Serializable(), XmlRoot("SolariTermici")> Public Class cl_CollezioneSolareTermico
    Inherits List(Of cl_SolareTermico)
    Implements ICloneable

    Public Shadows Sub Add(item As cl_SolareTermico)
        MyBase.Add(item)
    End Sub

    Public Shadows Property Item(index As Integer) As cl_SolareTermico
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As cl_SolareTermico)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Shadows Function Remove(item As cl_SolareTermico) As Boolean
        Return MyBase.Remove(item)
    End Function
    ''' <summary>
    ''' Linear scan that returns the first installation with this GUID, or Nothing if none matches.
    ''' </summary>
    Public Shadows Function Find(GUID As String) As cl_SolareTermico
        For i = 0 To Me.Count - 1
            If Me(i).GUID = GUID Then
                Return Me(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Removes the item at that index through the item overload; an index out of range is silently
    ''' ignored.
    ''' </summary>
    Public Shadows Sub Remove(indice As Integer)
        On Error Resume Next
        Me.Remove(Me(indice))
    End Sub
    ''' <summary>
    ''' Walks backwards so RemoveAt does not shift items not yet visited, and keeps only plants in
    ''' state Nuovo or Conservato.
    ''' </summary>
    Public Sub SoloNuoviConservati()
        On Error Resume Next
        For i = Me.Count - 1 To 0 Step -1
            With Me(i)
                Select Case .StatoImpianto
                    Case cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo, cl_SolareFotovoltaico.E_STATO_IMPIANTO.Conservato
                        Continue For
                End Select
                Me.RemoveAt(i)
            End With
        Next
    End Sub
    ''' <summary>
    ''' An empty stato matches every state. An installation matches when the services it has
    ''' switched on carry exactly the requested GUIDs and an empty requested GUID means that service
    ''' is off. For example, ("h1", "") finds a heating-only installation with GUID_SI_H "h1" but
    ''' not one that also serves hot water. The first match in list order is returned, or Nothing if
    ''' none.
    ''' </summary>
    Function Find_By_GUID_SI(GUID_SI_H As String, GUID_SI_W As String, stato As String) As cl_SolareTermico
        On Error Resume Next
        For indice As Integer = 0 To Me.Count - 1
            If stato <> "" Then
                If Me.Item(indice).Stato <> stato Then
                    Continue For
                End If
            End If

            If Me.Item(indice).GUID_SI_H = GUID_SI_H And Me.Item(indice).boolServoH = True Then
                If Me.Item(indice).GUID_SI_W = GUID_SI_W And Me.Item(indice).boolServoW = True Then
                    Return Me.Item(indice)
                End If
            End If
            If Me.Item(indice).GUID_SI_H = GUID_SI_H And Me.Item(indice).boolServoH = True Then
                If GUID_SI_W = "" And Me.Item(indice).boolServoW = False Then
                    Return Me.Item(indice)
                End If
            End If
            If GUID_SI_H = "" And Me.Item(indice).boolServoH = False Then
                If Me.Item(indice).GUID_SI_W = GUID_SI_W And Me.Item(indice).boolServoW = True Then
                    Return Me.Item(indice)
                End If
            End If
        Next
        Return Nothing

    End Function

    Public Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' Deep copy: every installation is cloned on its own, so changes to the copy leave the source
    ''' untouched.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim o As New cl_CollezioneSolareTermico
        For Each sc As cl_SolareTermico In Me
            o.Add(sc.Clone)
        Next
        Return o
    End Function

#Region "Edificio"
    ''' <summary>
    ''' The GUID must exist in the building's list, since the file name is taken from Find's result
    ''' without checking it. The data file is deleted only for installations not placed in the
    ''' graphical input.
    ''' </summary>
    Public Shared Sub EliminaCentrale(GUID_Solare As String, pEdificio As Edificio.Edificio, folderTemp As String)
        Dim fileName As String = pEdificio.SolariTermici.Find(GUID_Solare).nomeFileSlrX(folderTemp)
        If File.Exists(fileName) AndAlso Not pEdificio.SolariTermici.Find(GUID_Solare).Grafico Then File.Delete(fileName)
        For i = pEdificio.SolariTermici.Count - 1 To 0 Step -1
            With pEdificio.SolariTermici(i)
                If .GUID = GUID_Solare Then
                    ' Graphical installations are left in place, and the loop stops after telling
                    ' the user to delete them from the graphical input.
                    If .Grafico = True Then
                        MsgBox("Devi eliminare il pannello dall'input grafico", vbInformation, My.Resources.Attenzione)
                        Exit For
                    End If
                    ' Removes the first storage with the linked GUID before the panel itself; Exit
                    ' For stops at once, so RemoveAt's index shift never matters.
                    If .GUID_ACCUMULO <> "" Then
                        For k = 0 To pEdificio.Accumuli.Count - 1
                            If pEdificio.Accumuli(k).GUID = pEdificio.SolariTermici(i).GUID_ACCUMULO Then
                                pEdificio.Accumuli.RemoveAt(k)
                                Exit For
                            End If
                        Next
                    End If
                    pEdificio.SolariTermici.RemoveAt(i)
                End If
            End With
        Next
    End Sub

#End Region

End Class
