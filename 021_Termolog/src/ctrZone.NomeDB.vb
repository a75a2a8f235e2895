' Declares part of the ctrZone user control: the check boxes, combo boxes, link label and chart
' controls it works with, and a read-only property that resolves the database name from
' FolderTemp.
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports TERMOLOG.Termografia
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Syncfusion.Documents

Partial Public Class ctrZone
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events with Handles clauses.
    ''' </summary>
    Private WithEvents chkDatiClimatici As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents chkH52016 As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents cmbDa As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbA As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents cmbCambiaT As DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents chkHQhr As DevComponents.DotNetBar.Controls.CheckBoxX
    Private WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

    Private WithEvents ChartJS_Risc As Strumenti.Chart.ctrChartJS
    Private WithEvents ChartJS_Raff As Strumenti.Chart.ctrChartJS

    Private WithEvents ChartLetture As Strumenti.Chart.ctrChartJS


    ''' <summary>
    ''' Not cached: each read calls Nome_dbRelazioneCorrente again with the current FolderTemp, so
    ''' any change to FolderTemp shows on the next read.
    ''' </summary>
    Private ReadOnly Property nomeDB() As String
        Get
            Return Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp)
        End Get
    End Property



End Class
