' Stand-in for the STR cloud client's session (got by clCPM.Login): each member asks the cloud for the logged user.
' A call the cloud refuses or cannot answer gives Nothing and sets HaErrore.
Imports LOGICAL_STR_TeamSystem.CPM.JSON

Namespace LOGICAL_STR_TeamSystem.CPM
    Public Class Token
        Public ReadOnly Property Sessione As String
        Public Property HaErrore As Boolean
        Public ReadOnly Property LanguageId As String = "it"

        Public Sub New(ByVal sessione As String)
            Me.Sessione = sessione
        End Sub

        Friend Function Chiama(Of T)(ByVal operazione As String, ParamArray argomenti() As Object) As T
            Try
                Return VisionCPM.Chiama(Of T)(Sessione, operazione, argomenti)
            Catch ex As Net.WebException
                HaErrore = True
                Return Nothing
            End Try
        End Function

        Public Function GetUserInfo() As UserInfo
            Return Chiama(Of UserInfo)("GetUserInfo")
        End Function
        Public Function GetAziende() As CompanysJSON
            Return Chiama(Of CompanysJSON)("GetAziende")
        End Function
        Public Function GetProgetti() As ProjectsJSON
            Return Chiama(Of ProjectsJSON)("GetProgetti")
        End Function
        Public Function GetPreventivi(ByVal projectId As String) As EstimatesJSON
            Return Chiama(Of EstimatesJSON)("GetPreventivi", projectId)
        End Function
        Public Function GetEstimateProduct(ByVal projectId As String, ByVal estimateId As String) As EstimatesProductJSON
            Return Chiama(Of EstimatesProductJSON)("GetEstimateProduct", projectId, estimateId)
        End Function
        Public Function GetEstimateMeasure(ByVal estimateMeasurementId As String) As EstimatesMeasureJSON
            Return Chiama(Of EstimatesMeasureJSON)("GetEstimateMeasure", estimateMeasurementId)
        End Function
        Public Function GetTotalePreventivo(ByVal estimateId As String) As EstimateMeasurementAmount
            Return Chiama(Of EstimateMeasurementAmount)("GetTotalePreventivo", estimateId)
        End Function
        Public Function GetRaggruppatori(ByVal projectId As String) As ProjectGroups
            Return Chiama(Of ProjectGroups)("GetRaggruppatori", projectId)
        End Function
        Public Function GetItemsRaggruppatore(ByVal groupId As String) As CustomPropertiesJSON
            Return Chiama(Of CustomPropertiesJSON)("GetItemsRaggruppatore", groupId)
        End Function
        Public Function CreateItemRaggruppatoreOneShot(ByVal groupId As String, ByVal mnemonicId As String, ByVal descrizione As String) As CustomPropertiesJSON
            Return Chiama(Of CustomPropertiesJSON)("CreateItemRaggruppatoreOneShot", groupId, mnemonicId, descrizione)
        End Function
        Public Function RenameRaggruppatore(ByVal groupId As String, ByVal descrizione As String) As Boolean
            Return Chiama(Of Boolean)("RenameRaggruppatore", groupId, descrizione)
        End Function
        Public Function getWBSdiProgetto(ByVal projectId As String) As WBSProgetto
            Return Chiama(Of WBSProgetto)("getWBSdiProgetto", projectId)
        End Function
        Public Function SendPreventivo(ByVal job As Job) As JobState
            Return Chiama(Of JobState)("SendPreventivo", job)
        End Function
        Public Function CheckJobState(ByVal jobId As String) As JobState
            Return Chiama(Of JobState)("CheckJobState", jobId)
        End Function
        Public Function istantiateDocument(ByVal estimateId As String, ByVal documentId As String, ByVal requestId As String) As DocumentJSON
            Return Chiama(Of DocumentJSON)("istantiateDocument", estimateId, documentId, requestId)
        End Function
        Public Function EstimateCustomPropertiesSummaryReport(ByVal documento As String) As JobState
            Return Chiama(Of JobState)("EstimateCustomPropertiesSummaryReport", documento)
        End Function
    End Class
End Namespace
