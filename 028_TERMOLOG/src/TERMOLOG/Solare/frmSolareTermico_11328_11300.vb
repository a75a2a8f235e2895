' Declares, for one part of a partial ribbon form, a set of DotNetBar button items held in
' WithEvents fields, so that methods of the class can attach to their events through Handles
' clauses.
Imports Microsoft.Win32

Imports _3D = devDept.Eyeshot

Imports System.Data.SqlServerCe

Imports TERMOLOG.Solare.Funzioni




Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Web.Services

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm








    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new ButtonItem moves any Handles
    ''' subscriptions to the new object. Setting a field to Nothing detaches them, so its handlers
    ''' stop firing.
    ''' </summary>
    Private WithEvents btnHelp_Proxy As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Manuale As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_AssistenzaRemota As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_PrintScreen As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_ReportABug As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_HaspLog As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Java As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_ZIPArchivio As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_UpLoad As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_Esempi As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnHelp_News As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Unlike the btnHelp_ fields above, this one is named for a SuperTab, yet it is still a
    ''' ButtonItem declared the same way.
    ''' </summary>
    Private WithEvents btnSuperTab_Condividi As DevComponents.DotNetBar.ButtonItem
End Class
End Namespace
