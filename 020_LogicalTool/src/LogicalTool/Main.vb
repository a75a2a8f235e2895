' Entry point that requires a tool number as the first command-line argument, sets a Metro style
' with a dark green base and white canvas, then opens the matching tool form as a modal dialog.
' The style setup must run before any form is shown, so the form picks up these colors.
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar

Namespace LogicalTool
Public Module Main
    ''' <summary>
    ''' main function
    ''' </summary>
    <STAThread()> _
    Public Sub main()
        Dim Args As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs ' inserire qui i nuovi tool
        ' With no arguments it writes a message and exits with code -1 before any UI setup runs.
        If Args.Count = 0 Then
            Console.WriteLine("LogicalTool: Numero di argomenti non corretto")
            Environment.ExitCode = -1
            Exit Sub
        End If

        Dim stileMetro = New StyleManager
        stileMetro.ManagerStyle = eStyle.Metro
        Dim colorParam As New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters
        colorParam.BaseColor = CostantiColori.VERDE_SCURO
        colorParam.CanvasColor = Color.White
        stileMetro.MetroColorParameters = colorParam

        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(Nothing)
        Application.EnableVisualStyles()

        ' The enum starts at zero, so argument "0" selects Camino; non-numeric text makes CInt
        ' throw.
        Dim x As ToolType = CInt(Args(0))

        Select Case x
            Case ToolType.Camino
                Dim frmMain As New LogicalTool.Camino.frmPotenzaCamino
                frmMain.ShowDialog()

            ' Any other number matches no tool, so main returns without opening a form.
            Case Else

        End Select

    End Sub

    Public Enum ToolType
        Camino
    End Enum
End Module
End Namespace
