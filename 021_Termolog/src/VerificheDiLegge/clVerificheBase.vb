Namespace VerificheDiLegge

    ''' <summary>
    ''' The base of every set of law-check results: the certification and scenario it belongs to,
    ''' the overall result that the sets below narrow down, and the name of the XML file each set is
    ''' saved in (name of the set, certification, scenario: "VerificheLegge90_&lt;cert&gt;_&lt;scen&gt;.xml").
    ''' </summary>
    <Serializable>
    Public MustInherit Class clVerificheBase

        Protected Sub New()
        End Sub

        Public Property GUID_Certificazione As String = String.Empty
        Public Property GUID_SCENARIO As String = String.Empty

        ''' <summary>
        ''' Nothing is checked at this level: the sets that inherit add their own checks.
        ''' </summary>
        Public Overridable ReadOnly Property Verificato As Boolean
            Get
                Return True
            End Get
        End Property

        Public Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal GUID_Certificazione As String, ByVal GUID_SCENARIO As String, ByVal NomeEntita As String) As String
            On Error Resume Next
            Dim nome As String = NomeEntita
            If Not String.IsNullOrEmpty(GUID_Certificazione) Then nome &= "_" & GUID_Certificazione
            If Not String.IsNullOrEmpty(GUID_SCENARIO) Then nome &= "_" & GUID_SCENARIO
            Return IO.Path.Combine(FolderTemp, nome & ".xml")
        End Function

    End Class

End Namespace
