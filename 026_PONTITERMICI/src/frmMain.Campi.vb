' Holds part of the main ribbon form's state: three ribbon buttons, a few private properties and a
' print control, with no logic of its own.
#Region " Imports "

Imports TERMOLOG.Archivi
Imports BRALEREX.ArchiviUI
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Printing
Imports BRALEREX.ArchiviUI.clLayoutUI

#End Region

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Being WithEvents lets Handles clauses attach handlers to these buttons.
    ''' </summary>
    Private WithEvents btnSuperTab_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Note As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem

#Region " Variabili "


    Private Property pLastModoCalcolo As ctrCalcolo.E_COSA_VISUALIZZO


    Private Property pnumProve As Integer
    Private Property pProvaSb As Boolean

    Private Property pEsci As Boolean
#End Region

#Region "Proprieta"


    ''' <summary>
    ''' WithEvents, so its events can be handled through Handles clauses.
    ''' </summary>
    Private WithEvents ctrStampa1 As ctrStampa

#End Region

End Class
