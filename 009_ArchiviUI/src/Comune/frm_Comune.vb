' Holds the state of a form derived from LogicalForm: the current project, a municipality record,
' a diagnosis and hourly-calculation data, all kept in private fields that start as Nothing.
Option Explicit On
Imports System.ComponentModel
Imports System.Environment
Imports RensaTra.CLogicalGlobal
Imports LOGICAL.ArchivioBase
Imports LOGICAL.ArchivioBase.CArchivioBase
Imports LOGICAL.ArchivioBase.CPopolaComboAnagrafica
Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Elementi

Namespace Comune
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class frm_Comune
        Inherits RensaTra.LogicalForm

        'Richiesto da Progettazione Windows Form
        Private components As System.ComponentModel.IContainer

#Region "Variables"
        ''' <summary>
        ''' Dim at class level makes these fields Private, and each stays Nothing until it is
        ''' assigned, so any use has to check or set it first.
        ''' </summary>
        Dim progettoCorrente As clProgetto
        Dim comune As TERMOLOG.Archivi.Elementi.Comune
        Dim diagnosi As clDiagnosi

#End Region

#Region "Variabile del salvataggio dei dati Climatici"

        ' Dati Climatici 2013

        ' Aggiornamento automatico del Motore Orario

#End Region

#Region "MOTORE ORARIO"

        ''' <summary>
        ''' Hourly-calculation data, which is likewise Nothing until it is assigned.
        ''' </summary>
        Private p_DatiCalcoloOrario As ComuneCalcoloDatiOrari

#End Region

#Region "Background worker"

#End Region

    End Class
End Namespace
