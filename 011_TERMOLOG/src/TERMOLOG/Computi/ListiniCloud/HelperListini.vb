' Shows the catalog selection form for cat and returns True only when the form closes with OK; an
' error during the call yields False.
Imports DevComponents.DotNetBar2.Command
Imports LOGICAL.ControlliBase
Imports LOGICAL_Controlli.STR
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi

Namespace TERMOLOG.Computi.ListiniCloud
    Public Module HelperListini

        Public Function SelezionaListino(ByRef cat As Catalogo) As Boolean
            On Error Resume Next
            Return ctrListini.MostraInForm(cat) = DialogResult.OK
        End Function

    End Module
End Namespace
