Namespace Edificio

    Partial Public Class clCollezione_ZoneRiscaldate

        ''' <summary>
        ''' Written from the caller (021's ctrImpianto_Wizard_W_New; the older wizard keeps the same test as
        ''' a private function): True when at least one zone of the real-estate unit GUID_UI has hot water.
        ''' </summary>
        Public Function UI_Ha_Almeno_una_ZR_con_ACS(ByVal GUID_UI As String) As Boolean
            For Each zr As clZonaRiscaldata_11300 In Me
                If zr.GUID_UI = GUID_UI AndAlso Not zr.boolACSassente Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
