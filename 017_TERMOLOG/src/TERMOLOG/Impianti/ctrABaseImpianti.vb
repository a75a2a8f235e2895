' Declares a class in the TERMOLOG.Impianti namespace that inherits LogicalTable and adds no
' fields or methods of its own.
Imports System.Data.SqlServerCe

Imports TERMOLOG.ArchiviUI

Imports TERMOLOG.Archivi.frmDialogoArchivio
Imports DevComponents.DotNetBar.Controls
Imports RensaTra

Namespace TERMOLOG.Impianti
Public Class ctrABaseImpianti
    Inherits LogicalTable

#Region "Variabili"

#End Region

#Region "Public/Friend Methods"

#End Region

#Region "Private Methods"

#End Region

End Class
End Namespace
