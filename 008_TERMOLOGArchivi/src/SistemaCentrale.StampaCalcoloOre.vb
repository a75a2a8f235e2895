' Prints the hours calculation of a Computo. It builds a dsStruttura dataset holding one
' ComputoCommenti row keyed by IDComputo, loads it into a TextoBlocchiStruttura, and returns that
' object's print result.
Imports System.Xml.Serialization
Imports System.Data.Linq.Mapping

Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Controls
Imports logical.www
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math
Imports Syncfusion.XlsIO
Imports TERMOLOG.Strumenti

Partial Public Module SistemaCentrale
    Partial Public Class Offerta
        Partial Public Class Computo

            Public Function StampaCalcoloOre() As Boolean
                Dim dStruttura As New dsStruttura
                dStruttura.ComputoCommenti.AddComputoCommentiRow(Me.IDComputo, "")
                ' Returns False without printing when the row was not added.
                If dStruttura.ComputoCommenti.Count = 0 Then Return False
                Dim t As New TextoBlocchiStruttura
                t.Load(dStruttura)
                Return t.Stampa()
            End Function

        End Class
    End Class
End Module
