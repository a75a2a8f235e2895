' Adds a public nested enumeration with two values to the main form's partial class, naming the
' modes the form tells apart.
Imports System
Imports System.Drawing.Printing
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti
Imports System.Net.Mail
Imports Syncfusion.Windows.Forms
Imports Syncfusion.XlsIO
Imports TXTextControl.Windows.Forms
Imports TXTextControl
Imports System.Windows.Forms
Imports RensaTra

Partial Public Class frmMAIN
    Inherits LogicalForm


    ' ==========>>> ENUMERAZIONI <<<==========

    Public Enum E_MODO
        ''' <summary>
        ''' Being first and unassigned, this value is 0, the default held by any E_MODO variable not
        ''' yet set.
        ''' </summary>
        E_SHOW_LASTFILES
        E_PROGETTO_APERTO
    End Enum


    ' --- CONTROLLI ---


End Class
