Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MyExtensions
        
        <Global.System.Runtime.CompilerServices.Extension()>  _
        Friend Function [GetForm](ByVal value As Global.TERMOLOG.My.MyComputer, ByVal title As String) As System.Windows.Forms.Form
            Dim frm As System.Windows.Forms.Form
            For Each frm In System.Windows.Forms.Application.OpenForms
                If (frm.Name = title) Then
                    Return frm
                End If
            Next
            Return Nothing
        End Function
    End Module
End Namespace
