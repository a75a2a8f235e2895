' Part of frmMain that holds its user-control fields; each is declared WithEvents, so any Handles
' clause in frmMain binds to whichever instance the field currently holds.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Tools.Windows

Imports System.Drawing.Drawing2D
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.GeometryBase
Imports devDept.Geometry
Imports DevComponents.DotNetBar.Controls

Imports DevComponents.DotNetBar.Rendering

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    ''' <summary>
    ''' Holds Nothing until an instance is assigned, and Handles-bound methods run only after that.
    ''' </summary>
    Private WithEvents ctrAiuto1 As ctrAiuto



    ''' <summary>
    ''' Assigning a new control to one of these fields moves its Handles bindings from the old
    ''' instance to the new one.
    ''' </summary>
    Private WithEvents ctrProgetto As ctrDatiGenerali
    Private WithEvents ctrEdificio As ctrDatiEdificio
    Private WithEvents ctrEdificioAltriDati As ctrDatiEdificio_AltriDati
    Private WithEvents ctrSelezionaProgetti As ctrProgettiNew


    ''' <summary>
    ''' These five fields follow the same WithEvents rules.
    ''' </summary>
    Private WithEvents ctrInvLocale As ctrInvolucro_Locale
    Private WithEvents ctrInvParete As ctrInvolucro_Parete
    Private WithEvents ctrInvCopertura As ctrInvolucro_Copertura
    Private WithEvents ctrInvPavimento As ctrInvolucro_Pavimento
    Private WithEvents ctrInvSoffitto As ctrInvolucro_Soffitto

End Class
