Imports System.Reflection
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports Xunit

' The report wizard's structures step and the fee form.
Public Class WizardRelazioneStruttureTests

    Private Const Tutti As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Campo(o As Object, nome As String) As Object
        Dim p = o.GetType().GetProperty(nome, Tutti)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(nome, Tutti).GetValue(o))
    End Function

    ''' <summary>A project whose report wizard has the outside ceiling and the stairwell walls.</summary>
    Private Shared Function StruttureDelWizard() As Termolog.ctrRelazione_Wizard_Strutture
        ClGlobal.prog = New clProgetto With {.Wizard = New Wizard}
        ClGlobal.prog.Wizard.Sof_Esterno = True
        ClGlobal.prog.Wizard.Pareti_Vano1 = True
        Dim c As New Termolog.ctrRelazione_Wizard_Strutture
        c.New_Load()
        CType(Campo(c, "txtPareti_U_Esterno"), Control).Text = "0,8"
        CType(Campo(c, "txtPareti_U_Vano1"), Control).Text = "1,1"
        CType(Campo(c, "txtSoffitto_U_Esterno"), Control).Text = "1,4"
        Return c
    End Function

    ''' <summary>Structures step: the outside ceiling stores its own U and Y, not its Y and the stairwell wall's Y.</summary>
    <Fact> Sub Soffitto_esterno_registra_la_sua_U_e_la_sua_Y()
        Using c = StruttureDelWizard()
            Assert.True(c.Registra(True))
            Assert.Equal(1.4, ClGlobal.prog.Wizard.U_Struttura(2), 3)
            Assert.Equal(0.7, ClGlobal.prog.Wizard.Y_Struttura(2), 3)
        End Using
    End Sub

    ''' <summary>Structures step: the stairwell wall's U emptied after a valid outside wall is refused (the message closed as the user closes it).</summary>
    <Fact> Sub U_del_vano_scala_vuota_non_passa_il_controllo()
        Dim messaggi As New Timer With {.Interval = 100}
        AddHandler messaggi.Tick, Sub()
                                      For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                          d.Close()
                                      Next
                                  End Sub
        messaggi.Start()
        Try
            Using c = StruttureDelWizard()
                CType(Campo(c, "txtPareti_U_Vano1"), Control).Text = ""
                Assert.False(c.Registra(False))
            End Using
        Finally
            messaggi.Stop()
        End Try
    End Sub

    ''' <summary>Fee form: an area typed with the decimal comma reaches the fee whole.</summary>
    <Fact> Sub Compenso_con_la_superficie_decimale()
        Using c As New Termolog.ctrPreformCompensi
            Dim superficie, costo As Single
            AddHandler c.avviaCompensi, Sub(s, m, sel, salva, nome)
                                            superficie = s
                                            costo = m
                                        End Sub
            CType(Campo(c, "txtSupLorda"), Control).Text = "120,5"
            CType(Campo(c, "txtValoreMQ"), Control).Text = "1500"
            GetType(Control).GetMethod("OnClick", Tutti).Invoke(Campo(c, "Button1"), {EventArgs.Empty})
            Assert.Equal(120.5F, superficie)
            Assert.Equal(1500.0F, costo)
        End Using
    End Sub
End Class
